' Represents stored file records as Archivo objects, saves and loads them in a MySQL table named
' archivo, and offers extension helpers that open channels to an IArchivosService endpoint.
' Guardar decides between INSERT and UPDATE by whether ID is zero, and after an insert it takes
' the generated key back into ID. BuscarTodos builds one SELECT from optional filters joined with
' AND, then maps each row into an Archivo by column position. Both methods take the caller's
' MySqlConnection, which must already be open, and a sync flag that picks blocking or awaited
' ADO.NET calls. ArchivosDescargador and ArchivosPrograma split a file list by one fixed set of
' four names.
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports System.ServiceModel
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text.Json
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common

Namespace Archivos.V2
    ''' <summary>
    ''' Shared property, so the whole process sees a single value.
    ''' </summary>
    Public Class Configuracion
        Public Shared Property Conexion As String
    End Class

    Public Module Extensions
        <DebuggerStepThrough()>
        <Runtime.CompilerServices.Extension()>
        Public Function ObtenerChannel(ByVal pDireccion As String, ByVal pSegundosTimeout As Decimal?) As IArchivosService
            ' A new ChannelFactory is built on every call, and the same address is passed both to
            ' ObtenerBinding and to the EndpointAddress.
            Return New ChannelFactory(Of IArchivosService)(ObtenerBinding(pDireccion, pSegundosTimeout), New EndpointAddress(pDireccion)).CrearCanal
        End Function
        <DebuggerStepThrough()>
        <Runtime.CompilerServices.Extension()>
        Public Function ObtenerAsyncChannel(ByVal pDireccion As String, ByVal pSegundosTimeout As Decimal?) As IArchivosServiceAsync
            ' Same construction as ObtenerChannel, but for the asynchronous contract.
            Return New ChannelFactory(Of IArchivosServiceAsync)(ObtenerBinding(pDireccion, pSegundosTimeout), New EndpointAddress(pDireccion)).CrearCanal
        End Function

        ''' <summary>
        ''' Keeps, in input order, the items whose Nombre exactly matches one of the four names,
        ''' with case counting. For example, {"a.dll", "PelmeRiaDescargador.exe"} gives only the
        ''' exe. A Nothing list throws when For Each reaches it.
        ''' </summary>
        Public Function ArchivosDescargador(ByVal pArchivos As List(Of Archivo)) As List(Of Archivo)
            Dim lista As New List(Of Archivo)
            For Each item As Archivo In pArchivos
                If (New String() {"PelmeRiaDescargador.exe", "PelmeRiaDescargador.exe.config", "PelmeRiaDescargador.pdb", "PelmeRiaDescargador.xml"}).Contains(item.Nombre) Then
                    lista.Add(item)
                End If
            Next
            Return lista
        End Function

        ''' <summary>
        ''' This is the complement of ArchivosDescargador, so the two results never overlap and
        ''' together they cover the input. The name array must stay identical in both functions.
        ''' </summary>
        Public Function ArchivosPrograma(ByVal pArchivos As List(Of Archivo)) As List(Of Archivo)
            Dim lista As New List(Of Archivo)
            For Each item As Archivo In pArchivos
                If Not (New String() {"PelmeRiaDescargador.exe", "PelmeRiaDescargador.exe.config", "PelmeRiaDescargador.pdb", "PelmeRiaDescargador.xml"}).Contains(item.Nombre) Then
                    lista.Add(item)
                End If
            Next
            Return lista
        End Function
    End Module

    ''' <summary>
    ''' DataMember orders start at 100.
    ''' </summary>
    <DataContract>
    Public Class Archivo
        Inherits Principal.V1.BaseModel

        <DataMember(Order:=100)>
        Public Property Nombre As String

        <Display(Name:="Checksum", Order:=-1)>
        <DataMember(Order:=101)>
        Public Property Checksum As String

        <Display(Name:="Es Completo", Order:=-1)>
        <DataMember(Order:=102)>
        Public Property EsCompleto As Boolean

        ''' <summary>
        ''' For example, Nombre "app.exe" with ID 5 gives "app.exe (ID 5)".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return $"{Nombre} (ID {ID})"
        End Function

        ''' <summary>
        ''' The request carries only this record's ID, as a one-element list.
        ''' </summary>
        Public Function ObtenerSolicitud() As ObtenerArchivosSolicitud
            Dim q As New ObtenerArchivosSolicitud
            q.IDs = ({ID}).ToList
            Return q
        End Function

        Public Function GuardarSolicitud() As GuardarArchivoSolicitud
            Return New GuardarArchivoSolicitud(Me)
        End Function

        ''' <summary>
        ''' The sync flag only decides whether execution blocks or is awaited. The SQL built is the
        ''' same in both cases.
        ''' </summary>
        Public Async Function Guardar(ByVal cn As MySqlConnection, ByVal sync As Boolean) As Task
            Dim cmd As MySqlCommand = cn.CreateCommand
            cmd.Parameters.AddWithValue("Nombre", Me.Nombre)
            cmd.Parameters.AddWithValue("Checksum", Me.Checksum)
            cmd.Parameters.AddWithValue("EsCompleto", Me.EsCompleto)
            cmd.Parameters.AddWithValue("RStatus", Me.RStatus)
            ' ID 0 marks a record not yet in the table, and only this branch sets FH_Creacion.
            If ID = 0 Then
                Me.FHCreacion = FechaHora(Date.Now)
                cmd.Parameters.AddWithValue("FH_Creacion", Me.FHCreacion)
                ' Parameter order fixes the column order, so every parameter must be added before
                ' these loops. With the five above this builds "INSERT INTO archivo (Nombre,
                ' Checksum, EsCompleto, RStatus, FH_Creacion) VALUES
                ' (?Nombre,?Checksum,?EsCompleto,?RStatus,?FH_Creacion)".
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "INSERT INTO archivo (", ", ") & $"{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
                Next
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, " VALUES (", ",") & $"?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
                Next
            Else
                Me.FHModificacion = FechaHora(Date.Now)
                cmd.Parameters.AddWithValue("FH_Modificacion", Me.FHModificacion)
                ' With the five parameters present this builds "UPDATE archivo SET Nombre =
                ' ?Nombre, Checksum = ?Checksum, EsCompleto = ?EsCompleto, RStatus = ?RStatus,
                ' FH_Modificacion = ?FH_Modificacion WHERE ID = ?ID". FH_Creacion is left
                ' unchanged.
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "UPDATE archivo SET ", ", ") & $"{cmd.Parameters(i - 1).ParameterName} = ?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
                Next
                ' ID is added after the loop so that it appears only in the WHERE clause and not
                ' in the SET list.
                cmd.Parameters.AddWithValue("ID", ID)
            End If
            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync
            End If
            If ID = 0 Then
                ' ID is still 0 only on the insert path, so an update keeps its ID and only an
                ' insert takes the key the server generated.
                ID = cmd.LastInsertedId
            End If
        End Function

        ''' <summary>
        ''' Rows with RStatus other than 1 are always excluded. A Nothing filter is skipped. An
        ''' empty pIDs, pNombres or pChecksums returns an empty list without querying, but an empty
        ''' pIDDiferentes is ignored.
        ''' </summary>
        Public Shared Async Function BuscarTodos(ByVal cn As MySqlConnection, ByVal sync As Boolean, Optional ByVal pIDs As IEnumerable(Of Integer) = Nothing, Optional ByVal pIDDiferentes As IEnumerable(Of Integer) = Nothing, Optional ByVal pNombres As IEnumerable(Of String) = Nothing, Optional ByVal pChecksums As IEnumerable(Of String) = Nothing, Optional ByVal pIncluirIncompletos As Boolean = False) As Task(Of List(Of Archivo))
            Dim cmd As MySqlCommand = cn.CreateCommand
            cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, Nombre, Checksum, EsCompleto FROM archivo WHERE RStatus = 1"
            ' A file whose parts are still being saved stays out unless asked for.
            If Not pIncluirIncompletos Then cmd.CommandText &= " AND EsCompleto = 1"
            If pIDs IsNot Nothing Then
                If Not pIDs.Any Then
                    Return New List(Of Archivo)
                End If
                For i = 1 To pIDs.Count
                    ' For example, pIDs {7, 9} adds " AND ID IN (?ID1,?ID2)", with one parameter
                    ' bound per value.
                    cmd.CommandText &= If(i = 1, " AND ID IN (", ",") & $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            End If
            ' An empty exclusion list is simply skipped, because "NOT IN ()" would not be valid
            ' SQL.
            If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
                For i = 1 To pIDDiferentes.Count
                    cmd.CommandText &= If(i = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
                Next
            End If
            If pNombres IsNot Nothing Then
                If Not pNombres.Any Then
                    Return New List(Of Archivo)
                End If
                For i = 1 To pNombres.Count
                    ' Same pattern as the ID filter, with parameters ?nombre1, ?nombre2 and so on.
                    cmd.CommandText &= If(i = 1, " and nombre in (", ",") & $"?nombre{i}" & If(i <> pNombres.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?nombre{i}", pNombres(i - 1))
                Next
            End If

            If pChecksums IsNot Nothing Then
                If Not pChecksums.Any Then
                    Return New List(Of Archivo)
                End If
                For i = 1 To pChecksums.Count
                    ' Combined with the other filters, a row must match every non-Nothing list.
                    cmd.CommandText &= If(i = 1, " and checksum in (", ",") & $"?checksum{i}" & If(i <> pChecksums.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?checksum{i}", pChecksums(i - 1))
                Next
            End If

            Dim lista As New List(Of Archivo)
            Dim dr As DbDataReader
            ' The reader is chosen here and then disposed by the Using block in both modes.
            If sync Then
                dr = cmd.ExecuteReader()
            Else
                dr = Await cmd.ExecuteReaderAsync()
            End If
            Using dr
                ' VB's If operator evaluates only the chosen branch, so Read is called when sync
                ' is true and ReadAsync is awaited otherwise.
                While If(sync, dr.Read(), Await dr.ReadAsync())
                    Dim o As New Archivo
                    ' Columns are read by position, so i must follow the SELECT column order: ID,
                    ' FH_Creacion, FH_Modificacion, Nombre, Checksum, EsCompleto.
                    Dim i As Integer = 0
                    o.ID = dr.GetInt32(i) : i += 1
                    If Not dr.IsDBNull(i) Then
                        o.FHCreacion = dr.GetDateTime(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        o.FHModificacion = dr.GetDateTime(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        o.Nombre = dr.GetString(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        o.Checksum = dr.GetString(i)
                    End If
                    i += 1
                    ' EsCompleto has no null check, unlike the columns before it.
                    o.EsCompleto = dr.GetBoolean(i)
                    ' The WHERE clause returns only rows with RStatus = 1, so the value is set
                    ' instead of read.
                    o.RStatus = 1
                    lista.Add(o)
                End While
            End Using
            Return lista
        End Function

    End Class

End Namespace
