' Saves and loads API key records in a MySQL table using parameterized SQL that the code assembles
' itself. Guardar inserts when ID is zero and updates by ID otherwise. It builds both the column
' list and the placeholders from the parameters it adds, so each parameter name must match a
' column. BuscarTodos reads only rows whose RStatus is 1 and maps them back by column position.
' Both methods use a connection supplied by the caller and a sync flag that chooses blocking or
' awaited execution.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common
Imports System.Runtime.Serialization
Imports System.Threading.Tasks

Imports MySql.Data.MySqlClient

Namespace RalraLor.V1

    <DataContract()>
    Public Class RalraLorServiceAPIKey
        Inherits RalraLorServiceBaseModel

        ''' <summary>
        ''' Returns only Key, so the result is Nothing until a key is assigned.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Key
        End Function

#Region "Campos"

        <DataMember()>
        Public Property Nombre As String
        <DataMember()>
        Public Property Key As String

#End Region

        <DataMember()>
        Public Property NumeroCuenta As String

        <DataMember()>
        Public Property CooperativaCuenta As RalraLorServiceEnums.RalraLorServiceCooperativas

        ''' <summary>
        ''' Hidden from generated UI fields. Like AmbientePruebasRalraLor, it has no DataMember, so
        ''' the data contract serializer leaves it out.
        ''' </summary>
        <Display(AutoGenerateField:=False)>
        Public Property APIKeyRalraLor As String

        Public Property AmbientePruebasRalraLor As Boolean

#Region "Guardar"

        ''' <summary>
        ''' After an insert, ID holds the generated key, so calling this again on the same object
        ''' updates that row instead of inserting another.
        ''' </summary>
        Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
            Dim cmd = cn.CreateCommand()
            cmd.Parameters.AddWithValue("Nombre", Nombre)
            cmd.Parameters.AddWithValue("Key", Key)
            cmd.Parameters.AddWithValue("NumeroCuenta", NumeroCuenta)
            cmd.Parameters.AddWithValue("CooperativaCuenta", CooperativaCuenta)
            cmd.Parameters.AddWithValue("APIKeyRalraLor", APIKeyRalraLor)
            ' Written as a 16-bit 1 or 0, which is the form BuscarTodos reads back with GetInt16.
            cmd.Parameters.AddWithValue("AmbientePruebasRalraLor", If(AmbientePruebasRalraLor, 1S, 0S))
            cmd.Parameters.AddWithValue("RStatus", RStatus)
            If ID = 0 Then
                FHCreacion = Date.Now.FechaHora
                cmd.Parameters.AddWithValue("FH_Creacion", FHCreacion)
                ' Backticks quote every column because Key is a MySQL reserved word. With the
                ' eight parameters here, the text becomes INSERT INTO broscoservice_apikey
                ' (`Nombre`, ..., `FH_Creacion`) VALUES (?Nombre, ..., ?FH_Creacion).
                For i As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "INSERT INTO broscoservice_apikey (", ", ") &
                    $"`{cmd.Parameters.Item(i - 1).ParameterName}`" &
                    If(i <> cmd.Parameters.Count, "", ")")
                Next
                For i As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, " VALUES (", ",") &
                    $"?{cmd.Parameters.Item(i - 1).ParameterName}" &
                    If(i <> cmd.Parameters.Count, "", ")")
                Next
            Else
                FHModificacion = Date.Now.FechaHora
                cmd.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
                ' Each parameter produces `name` = ?name, and the last one appends the WHERE
                ' clause, ending in `FH_Modificacion` = ?FH_Modificacion WHERE ID = ?ID.
                For i As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "UPDATE broscoservice_apikey SET ", ", ") &
                        $"`{cmd.Parameters.Item(i - 1).ParameterName}` = ?{cmd.Parameters(i - 1).ParameterName}" &
                        If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
                Next
                ' ID is added after the loop so that it is bound for WHERE but never appears in
                ' the SET list.
                cmd.Parameters.AddWithValue("ID", ID)
            End If
            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync()
            End If
            If ID = 0 Then
                ID = CInt(cmd.LastInsertedId)
            End If
        End Function

#End Region

#Region "Buscar"

        ''' <summary>
        ''' Returns active records, filtered by whichever optional filters are given, combined with
        ''' AND.
        ''' </summary>
        Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing, Optional pKey As String = Nothing) As Task(Of List(Of RalraLorServiceAPIKey))
            Dim cmd = cn.CreateCommand()
            cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, Nombre, `Key`, NumeroCuenta, CooperativaCuenta, APIKeyRalraLor, AmbientePruebasRalraLor FROM broscoservice_apikey WHERE RStatus = 1"
            If pIDs IsNot Nothing Then
                ' A non-null but empty ID list can match nothing, so the method returns at once,
                ' while a null list applies no filter. For IDs 4 and 9, the query gains AND ID IN
                ' (?ID1,?ID2).
                If Not pIDs.Any() Then Return New List(Of RalraLorServiceAPIKey)
                For i As Integer = 1 To pIDs.Count
                    cmd.CommandText &= If(i = 1, " AND ID IN (", ",") & $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            End If
            ' Unlike pIDs, an empty exclusion list is treated the same as no list.
            If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any() Then
                For i As Integer = 1 To pIDDiferentes.Count
                    cmd.CommandText &= If(i = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
                Next
            End If
            If pKey IsNot Nothing Then
                cmd.CommandText &= " AND `Key` = ?Key"
                cmd.Parameters.AddWithValue("?Key", pKey)
            End If
            Dim res As New List(Of RalraLorServiceAPIKey)
            Dim dr As DbDataReader
            If sync Then
                dr = cmd.ExecuteReader()
            Else
                dr = Await cmd.ExecuteReaderAsync()
            End If
            Using dr
                ' Columns are read by ordinal, so their order must follow the SELECT list. A null
                ' column leaves its property at the default value.
                While If(sync, dr.Read(), Await dr.ReadAsync())
                    Dim ent As New RalraLorServiceAPIKey
                    ent.ID = dr.GetInt32(0)
                    If Not dr.IsDBNull(1) Then ent.FHCreacion = dr.GetDateTime(1)
                    If Not dr.IsDBNull(2) Then ent.FHModificacion = dr.GetDateTime(2)
                    If Not dr.IsDBNull(3) Then ent.Nombre = dr.GetString(3)
                    If Not dr.IsDBNull(4) Then ent.Key = dr.GetString(4)
                    If Not dr.IsDBNull(5) Then ent.NumeroCuenta = dr.GetString(5)
                    If Not dr.IsDBNull(6) Then ent.CooperativaCuenta = CType(dr.GetInt16(6), RalraLorServiceEnums.RalraLorServiceCooperativas)
                    If Not dr.IsDBNull(7) Then ent.APIKeyRalraLor = dr.GetString(7)
                    If Not dr.IsDBNull(8) Then ent.AmbientePruebasRalraLor = dr.GetInt16(8) <> 0
                    ' RStatus is not selected, but every row returned matched RStatus = 1.
                    ent.RStatus = 1
                    res.Add(ent)
                End While
            End Using
            Return res
        End Function

#End Region

    End Class

End Namespace
