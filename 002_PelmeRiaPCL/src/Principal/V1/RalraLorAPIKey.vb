' Maps one API key record, with its account, document and member details, to and from the MySQL
' table broscoapikey. Guardar writes the object: it inserts a row when ID is 0 and otherwise
' updates the row with that ID. BuscarTodos reads the active rows, optionally filtered, back into
' new objects. In both, the sync flag picks blocking ADO.NET calls over their async forms. ID,
' RStatus and the timestamps come from BaseModel and are shared by both paths.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient

Namespace Principal.V1
<DataContract> Public Class RalraLorAPIKey
    Inherits BaseModel

    <DataMember> Public Property Nombre As String
    <DataMember> Public Property Key As String

    <DataMember, Display(Name:="Nro. Cuenta RalraLor")> Public Property NumeroCuentaRalraLor As String
    <DataMember, Display(Name:="Cooperativa RalraLor")> Public Property CooperativaRalraLor As Nullable(Of PrincipalEnums.RalraLorServiceCooperativas)
    <DataMember, Display(Name:="Nro. Documento RalraLor")> Public Property NumeroDocumentoRalraLor As String
    <DataMember, Display(Name:="Tipo Documento RalraLor")> Public Property TipoDocumentoRalraLor As String
    <DataMember, Display(Name:="Nombre Miembro RalraLor")> Public Property NombreMiembroRalraLor As String
    ''' <summary>
    ''' It has no DataMember, so DataContract serialization leaves it out. AutoGenerateField:=False
    ''' keeps it out of UI fields generated from the Display attributes.
    ''' </summary>
    <Display(AutoGenerateField:=False)> Public Property APIKeyRalraLor As String
    <DataMember, Display(Name:="Ambiente Pruebas RalraLor")> Public Property AmbientePruebasRalraLor As Boolean

    ''' <summary>
    ''' Returns Nothing when Key has not been set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Key
    End Function

    ''' <summary>
    ''' Builds a request that asks for just this record by its current ID.
    ''' </summary>
    Public Function ObtenerSolicitud() As ObtenerRalraLorAPIKeysSolicitud
        Dim sol As New ObtenerRalraLorAPIKeysSolicitud
        sol.IDs = {Me.ID}.ToList()
        Return sol
    End Function

    Public Function GuardarSolicitud() As GuardarRalraLorAPIKeySolicitud
        Return New GuardarRalraLorAPIKeySolicitud(Me)
    End Function

    ''' <summary>
    ''' The parameters added before the branch serve both the INSERT and the UPDATE, so their order
    ''' sets the column order in either statement.
    ''' </summary>
    Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
        Dim cmd = cn.CreateCommand()
        cmd.Parameters.AddWithValue("Nombre", Me.Nombre)
        cmd.Parameters.AddWithValue("Key", Me.Key)
        cmd.Parameters.AddWithValue("NumeroCuentaRalraLor", Me.NumeroCuentaRalraLor)
        cmd.Parameters.AddWithValue("CooperativaRalraLor", Me.CooperativaRalraLor)
        cmd.Parameters.AddWithValue("NumeroDocumentoRalraLor", Me.NumeroDocumentoRalraLor)
        cmd.Parameters.AddWithValue("TipoDocumentoRalraLor", Me.TipoDocumentoRalraLor)
        cmd.Parameters.AddWithValue("NombreMiembroRalraLor", Me.NombreMiembroRalraLor)
        cmd.Parameters.AddWithValue("APIKeyRalraLor", Me.APIKeyRalraLor)
        ' The Boolean is stored as a 1 or 0 Short, and BuscarTodos reads any nonzero value back as
        ' True.
        cmd.Parameters.AddWithValue("AmbientePruebasRalraLor", If(Me.AmbientePruebasRalraLor, 1S, 0S))
        cmd.Parameters.AddWithValue("RStatus", Me.RStatus)
        If Me.ID = 0 Then
            Me.FHCreacion = FechaHora(System.DateTime.Now)
            cmd.Parameters.AddWithValue("FH_Creacion", Me.FHCreacion)
            For i = 1 To cmd.Parameters.Count
                ' Column names come from the parameter names, quoted because Key is a reserved
                ' word, so each parameter name must match its column exactly. FH_Creacion is added just above so that it is part of both
                ' lists.
                cmd.CommandText &= If(i = 1, "INSERT INTO broscoapikey (", ", ") & $"`{cmd.Parameters(i - 1).ParameterName}`" & If(i <> cmd.Parameters.Count, "", ")")
            Next
            ' Builds the placeholders in the same order as the column list, for example "VALUES
            ' (?Nombre, ..., ?FH_Creacion)".
            For i = 1 To cmd.Parameters.Count
                cmd.CommandText &= If(i = 1, " VALUES (", ",") & $"?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
            Next
        Else
            Me.FHModificacion = FechaHora(System.DateTime.Now)
            cmd.Parameters.AddWithValue("FH_Modificacion", Me.FHModificacion)
            For i = 1 To cmd.Parameters.Count
                ' Builds "UPDATE broscoapikey SET `Nombre` = ?Nombre, ..., `FH_Modificacion` =
                ' ?FH_Modificacion WHERE ID = ?ID".
                cmd.CommandText &= If(i = 1, "UPDATE broscoapikey SET ", ", ") & $"`{cmd.Parameters(i - 1).ParameterName}` = ?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
            Next
            ' ID is added only after the loop, so it stays out of the SET list and only fills the
            ' ?ID in the WHERE clause.
            cmd.Parameters.AddWithValue("ID", Me.ID)
        End If
        If sync Then
            cmd.ExecuteNonQuery()
        Else
            Await cmd.ExecuteNonQueryAsync
        End If
        ' After an insert, the generated key is copied into ID, so a second Guardar call updates
        ' that row instead of inserting again. CInt throws if the key exceeds Int32.
        If Me.ID = 0 Then Me.ID = CInt(cmd.LastInsertedId)
    End Function

    ''' <summary>
    ''' Returns only rows with RStatus = 1, and each filter given is joined with AND.
    ''' </summary>
    Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean,
                                             Optional pIDs As IEnumerable(Of Integer) = Nothing,
                                             Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                                             Optional pKey As String = Nothing) As Task(Of List(Of RalraLorAPIKey))
        Dim cmd = cn.CreateCommand()
        cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, Nombre, `Key`, NumeroCuentaRalraLor, CooperativaRalraLor, " &
            "NumeroDocumentoRalraLor, TipoDocumentoRalraLor, NombreMiembroRalraLor, APIKeyRalraLor, AmbientePruebasRalraLor FROM broscoapikey WHERE RStatus = 1"
        ' A Nothing pIDs adds no filter. An empty pIDs returns an empty list without querying,
        ' whereas an empty pIDDiferentes below is simply ignored.
        If pIDs IsNot Nothing Then
            If pIDs.Any() Then
                ' For pIDs {4, 9} this appends " AND ID IN (?ID1,?ID2)" and binds ?ID1 = 4 and
                ' ?ID2 = 9.
                For i = 1 To pIDs.Count
                    cmd.CommandText &= If(i = 1, " AND ID IN (", ",") & $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            Else
                Return New List(Of RalraLorAPIKey)
            End If
        End If
        If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any() Then
            For i = 1 To pIDDiferentes.Count
                cmd.CommandText &= If(i = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
            Next
        End If
        ' Any non-Nothing pKey, even an empty one, adds an exact-match filter on the quoted Key
        ' column.
        If pKey IsNot Nothing Then
            cmd.CommandText &= " AND `Key` = ?Key"
            cmd.Parameters.AddWithValue("?Key", pKey)
        End If
        Dim res As New List(Of RalraLorAPIKey)
        Dim dr As DbDataReader
        If sync Then
            dr = cmd.ExecuteReader
        Else
            dr = Await cmd.ExecuteReaderAsync
        End If
        Using dr
            ' VB's If operator evaluates only the chosen branch, so each loop step runs either
            ' Read or ReadAsync.
            While If(sync, dr.Read, Await dr.ReadAsync)
                Dim cam As New RalraLorAPIKey
                ' i walks the columns in SELECT order, so a change to the SELECT list must be
                ' matched here. Columns that are NULL leave the property at its default.
                Dim i = 0
                cam.ID = dr.GetInt32(i) : i += 1
                If Not dr.IsDBNull(i) Then cam.FHCreacion = dr.GetDateTime(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.FHModificacion = dr.GetDateTime(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.Nombre = dr.GetString(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.Key = dr.GetString(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.NumeroCuentaRalraLor = dr.GetString(i)
                i += 1
                ' The stored Short is cast to the enum, and a NULL leaves the Nullable empty.
                If Not dr.IsDBNull(i) Then cam.CooperativaRalraLor = CType(dr.GetInt16(i), PrincipalEnums.RalraLorServiceCooperativas)
                i += 1
                If Not dr.IsDBNull(i) Then cam.NumeroDocumentoRalraLor = dr.GetString(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.TipoDocumentoRalraLor = dr.GetString(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.NombreMiembroRalraLor = dr.GetString(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.APIKeyRalraLor = dr.GetString(i)
                i += 1
                If Not dr.IsDBNull(i) Then cam.AmbientePruebasRalraLor = dr.GetInt16(i) <> 0
                ' RStatus is not selected; it is set to 1 because the WHERE clause only lets such
                ' rows through.
                cam.RStatus = 1
                res.Add(cam)
            End While
        End Using
        Return res
    End Function

End Class
End Namespace
