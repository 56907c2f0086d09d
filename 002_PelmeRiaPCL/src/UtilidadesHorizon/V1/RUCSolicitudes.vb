' Defines request and response pairs for reading RUC records by number and for bulk-saving them.
' Each request's Ejecutar sends itself over a service channel when the configured connection is a
' web address. Otherwise it runs Procesar locally, passing the same connection value as a MySQL
' connection string. Reading goes through RUC.BuscarTodos, while saving writes a temporary
' pipe-delimited file and loads it with LOAD DATA LOCAL INFILE. Any exception goes to a handler
' whose answer either re-runs Ejecutar or returns an empty or failed response.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports MySql.Data.MySqlClient
Imports PelmeRia.PCL.Principal.V1
Imports System.IO

Namespace UtilidadesHorizon.V1

    <DataContract>
    Public Class ObtenerRUCsSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)>
        Public Property Numero As Integer?

        Sub New(numero As Integer?)
            Me.Numero = numero
        End Sub

        Private Async Function Procesar(sync As Boolean, pConnectionString As String) As Task(Of ObtenerRUCsRespuesta)
            ' A missing number throws inside Ejecutar's Try, so the exception handler sees it like
            ' any other error.
            If Not Me.Numero.HasValue Then Throw New FaultException(New FaultReason("Numero no definido"), Nothing, "")

            Dim RUCs As List(Of RUC)

            Using conn As New MySqlConnection(pConnectionString)
                conn.Open()

                Try
                    ' The single requested number is passed as a one-element list.
                    RUCs = Await RUC.BuscarTodos(conn, sync, Nothing, Nothing, {Me.Numero.Value}.ToList)
                Catch ex As Exception
                    Throw ex
                Finally
                    conn.Close()
                End Try
            End Using

            Return New ObtenerRUCsRespuesta(RUCs)
        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerRUCsRespuesta)
            Dim excepcion As Exception

            Try
                If Configuracion.Conexion.EsDireccionWeb Then
                    ' The sync flag picks the blocking channel or the awaited one; both use the
                    ' request's SegundosTimeout.
                    If sync Then Return Configuracion.Conexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerRUCs(Me))
                    Return Await Configuracion.Conexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerRUCs(Me))
                End If

                Return Await Procesar(sync, Configuracion.Conexion)
            Catch ex As Exception
                excepcion = ex
            End Try

            ' The handler gets the request, the caught exception and the mode. True re-enters
            ' Ejecutar from the top, routing check included.
            Dim reintentar As Boolean = Await Me.ObtenerExcepcionHandler().Invoke(Me, excepcion, sync)

            If reintentar Then
                Return Await Ejecutar(sync)
            Else
                ' Giving up yields an empty list rather than Nothing.
                Return New ObtenerRUCsRespuesta(New List(Of RUC))
            End If
        End Function
    End Class

    <DataContract>
    Public Class ObtenerRUCsRespuesta
        Inherits RespuestaServicio

        Public Sub New(Rucs As List(Of RUC))
            Me.RUCs = Rucs
        End Sub

        <DataMember(Order:=100)>
        Public Property RUCs As List(Of RUC)

    End Class


    <DataContract>
    Public Class GuardarRUCsSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)>
        Public Property RUCs As List(Of RUC)

        Sub New(rUCs As List(Of RUC))
            Me.RUCs = rUCs
        End Sub

        Private Async Function Procesar(sync As Boolean, pConnectionString As String) As Task(Of GuardarRUCsRespuesta)
            ' A GUID file name keeps concurrent saves from sharing one temp file.
            Dim filename = Guid.NewGuid.ToString
            Dim pathFile As String = $"{Path.Combine(Path.GetTempPath, filename)}.txt"

            ' Every row gets this one timestamp, formatted as a MySQL datetime literal.
            Dim fechaSQL = $"{Date.Now:yyyy-MM-dd HH:mm:ss}"

            Dim cantidad = 0

            Try
            Using writer As New StreamWriter(pathFile)
                For Each registro In RUCs
                    cantidad += 1

                    If sync Then
                        ' Field order here must match the column list in the LOAD DATA statement.
                        writer.WriteLine($"{EscaparCampo(registro.Nombre)}|{registro.Numero}|{registro.DV}|{fechaSQL}")
                    Else
                        Await writer.WriteLineAsync($"{EscaparCampo(registro.Nombre)}|{registro.Numero}|{registro.DV}|{fechaSQL}")
                    End If
                Next
            End Using

            Using conn As New MySqlConnection(pConnectionString)
                conn.Open()

                Try
                    ' Backslashes in the path become forward slashes so the SQL string literal
                    ' doesn't read them as escapes. LOAD DATA's default escape character is
                    ' backslash, which matches EscaparCampo.
                    Dim cmd As New MySqlCommand($"LOAD DATA LOCAL INFILE '{pathFile.Replace("\", "/")}' INTO TABLE ruc FIELDS TERMINATED BY '|' (nombre, numero, dv, fh_creacion)", conn)

                    If sync Then
                        cmd.ExecuteNonQuery()
                    Else
                        Await cmd.ExecuteNonQueryAsync()
                    End If

                    ' True is returned as soon as the statement completes.
                    Return New GuardarRUCsRespuesta(True)
                Catch ex As Exception
                    Throw ex
                Finally
                    conn.Close()
                End Try
            End Using
            Finally
                ' The outer Finally removes the temp file whether writing, loading or returning
                ' succeeded or threw.
                If File.Exists(pathFile) Then File.Delete(pathFile)
            End Try
        End Function

        Private Shared Function EscaparCampo(valor As String) As String
            ' Nothing is returned unchanged, and the interpolated row then holds an empty field.
            If valor Is Nothing Then Return valor
            ' Backslash is replaced first so the escapes added afterwards aren't doubled. For
            ' example, a\b|c becomes a\\b\|c.
            Return valor.Replace("\", "\\").Replace("|", "\|").Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarRUCsRespuesta)
            Dim excepcion As Exception

            Try
                If Configuracion.Conexion.EsDireccionWeb Then
                    If sync Then Return Configuracion.Conexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarRUCs(Me))
                    Return Await Configuracion.Conexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarRUCs(Me))
                End If

                ' Logging happens only on the local path, not when forwarding to the service.
                Await LogDetalle(sync, "Procesando solicitud")

                Return Await Procesar(sync, Configuracion.Conexion)

            Catch ex As Exception
                excepcion = ex
            End Try

            ' This uses Aplicacion.ExcepcionHandler directly, unlike the read request's
            ' ObtenerExcepcionHandler.
            Dim reintentar As Boolean = Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync)

            If reintentar Then
                Return Await Ejecutar(sync)
            Else
                ' False tells the caller nothing was saved.
                Return New GuardarRUCsRespuesta(False)
            End If
        End Function
    End Class

End Namespace
