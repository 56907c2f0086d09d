' Represents one entry of the ziphistorico MySQL table, exposed through data-contract
' serialization and display annotations. BuscarTodos builds a parameterized SELECT from optional
' filter collections and maps each row back by column position, while Guardar inserts or updates
' the current instance depending on whether ID is still zero. Both database methods take a sync
' flag that picks either the blocking or the awaitable ADO.NET call on the same command. The three
' request methods wrap the instance, or its ID, in request objects.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace Backups.V2

<DataContract>
Public Class ZipHistorico
    Inherits BaseModel

    <DataMember(Order:=100)>
    Public Property Nombre As String
    <DataMember(Order:=101)>
    <DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss", ApplyFormatInEditMode:=True)>
    Public Property FechaHora As DateTime
    <DataMember(Order:=102)>
    <Display(Order:=-1)>
    Public Property Checksum As String
    <DataMember(Order:=103)>
    <Display(Name:="Completo")>
    Public Property EsCompleto As Short
    <DataMember(Order:=104)>
    <Display(Name:="Tamaño")>
    Public Property TamanioKB As Integer

    ''' <summary>
    ''' The Unbound properties carry no DataMember attribute, so they are left out of contract
    ''' serialization, and neither BuscarTodos nor Guardar reads or writes them.
    ''' </summary>
    <Display(Name:="Existe")>
    Public Property UnboundExiste As Boolean
    <Display(Order:=-1)>
    Public Property UnboundDireccion As String

    Public Overrides Function ToString() As String
        Return Nombre
    End Function

    Public Function ObtenerSolicitud() As ObtenerZipHistoricosSolicitud
        Dim o As New ObtenerZipHistoricosSolicitud
        ' The request carries a one-element list holding only this instance's ID.
        o.IDs = {ID}.ToList
        Return o
    End Function
    Public Function GuardarSolicitud() As GuardarZipHistoricoSolicitud
        Return New GuardarZipHistoricoSolicitud(Me)
    End Function
    Public Function EliminarSolicitud() As EliminarZipHistoricoSolicitud
        Return New EliminarZipHistoricoSolicitud(Me)
    End Function

    ''' <summary>
    ''' Only rows with RStatus = 1 are returned. A filter left as Nothing adds no condition. An
    ''' empty pIDs, pNombres, pChecksums or pFechaHoras returns an empty list without querying, but
    ''' an empty pIDDiferentes is simply ignored.
    ''' </summary>
    Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean,
                                             Optional pIDs As IEnumerable(Of Integer) = Nothing,
                                             Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                                             Optional pNombres As IEnumerable(Of String) = Nothing,
                                             Optional pChecksums As IEnumerable(Of String) = Nothing,
                                             Optional pFechaHoras As IEnumerable(Of Date) = Nothing) As Task(Of List(Of ZipHistorico))
        Dim cmd = cn.CreateCommand
        cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, Nombre, FechaHora, Checksum, EsCompleto, TamanioKB " +
                          "FROM ziphistorico WHERE RStatus = 1"

        If pIDs IsNot Nothing Then
            If pIDs.Any Then
                For i = 1 To pIDs.Count
                    ' The opening text is written only when i = 1, and the closing parenthesis
                    ' only when i reaches Count; for three IDs this appends " AND ID IN
                    ' (?ID1,?ID2,?ID3)" with one parameter per placeholder.
                    cmd.CommandText &= If(i = 1, " AND ID IN (", ",") & $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            Else
                Return New List(Of ZipHistorico)
            End If
        End If

        If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
            For i = 1 To pIDDiferentes.Count
                ' Uses the same pattern as the ID filter, but with NOT IN, so these IDs are
                ' excluded.
                cmd.CommandText &= If(i = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
            Next
        End If

        If pNombres IsNot Nothing Then
            If pNombres.Any Then
                For i = 1 To pNombres.Count
                    cmd.CommandText &= If(i = 1, " AND Nombre IN (", ",") & $"?Nombre{i}" & If(i <> pNombres.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?Nombre{i}", pNombres(i - 1))
                Next
            Else
                Return New List(Of ZipHistorico)
            End If

        End If

        If pChecksums IsNot Nothing Then
            If pChecksums.Any Then
                For i = 1 To pChecksums.Count
                    cmd.CommandText &= If(i = 1, " AND Checksum IN (", ",") & $"?Checksum{i}" & If(i <> pChecksums.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?Checksum{i}", pChecksums(i - 1))
                Next
            Else
                Return New List(Of ZipHistorico)
            End If

        End If

        If pFechaHoras IsNot Nothing Then
            If pFechaHoras.Any Then
                For i = 1 To pFechaHoras.Count
                    cmd.CommandText &= If(i = 1, " AND FechaHora IN (", ",") & $"?FechaHora{i}" & If(i <> pFechaHoras.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?FechaHora{i}", pFechaHoras(i - 1))
                Next
            Else
                Return New List(Of ZipHistorico)
            End If

        End If

        Dim l As New List(Of ZipHistorico)

        ' The reader is created before the Using block so that sync can choose between
        ' ExecuteReader and ExecuteReaderAsync; Using still disposes it once reading ends.
        Dim r = If(sync, cmd.ExecuteReader, Await cmd.ExecuteReaderAsync)
        Using r
            Do While If(sync, r.Read, Await r.ReadAsync)
                Dim o As New ZipHistorico
                ' The index advances in the same order as the SELECT column list, so reordering or
                ' adding columns there requires the same change here. Null columns leave the
                ' property at its default.
                Dim i As Integer = 0
                o.ID = r.GetInt32(i)
                i += 1
                If Not r.IsDBNull(i) Then o.FHCreacion = r.GetDateTime(i)
                i += 1
                If Not r.IsDBNull(i) Then o.FHModificacion = r.GetDateTime(i)
                i += 1
                If Not r.IsDBNull(i) Then o.Nombre = r.GetString(i)
                i += 1
                If Not r.IsDBNull(i) Then o.FechaHora = r.GetDateTime(i)
                i += 1
                If Not r.IsDBNull(i) Then o.Checksum = r.GetString(i)
                i += 1
                If Not r.IsDBNull(i) Then o.EsCompleto = r.GetInt16(i)
                i += 1
                If Not r.IsDBNull(i) Then o.TamanioKB = r.GetInt32(i)
                ' Set directly because the WHERE clause only matches rows whose RStatus is 1.
                o.RStatus = 1
                l.Add(o)
            Loop
        End Using

        Return l

    End Function

    Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
        Dim cmd = cn.CreateCommand

        ' Each parameter name doubles as the column name, because the loops below build the column
        ' list from ParameterName, so adding a parameter here also adds a column to the statement.
        cmd.Parameters.AddWithValue("Nombre", Nombre)
        cmd.Parameters.AddWithValue("FechaHora", FechaHora)
        cmd.Parameters.AddWithValue("Checksum", Checksum)
        cmd.Parameters.AddWithValue("EsCompleto", EsCompleto)
        cmd.Parameters.AddWithValue("TamanioKB", TamanioKB)
        cmd.Parameters.AddWithValue("RStatus", RStatus)

        ' An ID of 0 marks an instance that has not been stored yet.
        If ID = 0 Then 'Insert
            FHCreacion = PelmeRiaPCLExtensions.FechaHora(Date.Now)
            cmd.Parameters.AddWithValue("FH_Creacion", FHCreacion)
            For i = 1 To cmd.Parameters.Count
                ' With the seven parameters this yields "INSERT INTO ziphistorico (Nombre,
                ' FechaHora, Checksum, EsCompleto, TamanioKB, RStatus, FH_Creacion) VALUES
                ' (?Nombre,...,?FH_Creacion)".
                cmd.CommandText &= If(i = 1, "INSERT INTO ziphistorico (", ", ") & $"{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
            Next
            For i = 1 To cmd.Parameters.Count
                cmd.CommandText &= If(i = 1, " VALUES (", ",") & $"?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
            Next
        Else 'Update
            FHModificacion = PelmeRiaPCLExtensions.FechaHora(Date.Now)
            cmd.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
            For i = 1 To cmd.Parameters.Count
                ' The WHERE clause is appended on the last iteration. ID is added only after the
                ' loop, so it stays out of the SET list but still fills ?ID.
                cmd.CommandText &= If(i = 1, "UPDATE ziphistorico SET ", ", ") & $"{cmd.Parameters(i - 1).ParameterName} = ?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
            Next i
            cmd.Parameters.AddWithValue("ID", ID)
        End If

        If sync Then cmd.ExecuteNonQuery() Else Await cmd.ExecuteNonQueryAsync()

        ' Storing the generated key makes the next call to Guardar on this instance take the
        ' update branch.
        If ID = 0 Then ID = CInt(cmd.LastInsertedId)

    End Function

End Class

End Namespace
