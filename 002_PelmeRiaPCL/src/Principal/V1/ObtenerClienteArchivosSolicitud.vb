Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient

Namespace Principal.V1

    <DataContract>
    Public Class ObtenerClienteArchivosSolicitud
        Inherits SolicitudServicio

        ''' <summary>
        ''' Si se ha especificado, buscará en base a IDs de objetos Cliente. Si no, se retornarán todos
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property IDs As List(Of Integer)

        ''' <summary>
        ''' Si se ha especificado, se buscarán por ID de ClienteArchivo diferentes a los especificados
        ''' </summary>
        <DataMember(Order:=101)>
        Public Property IDDiferentes As List(Of Integer)

        ''' <summary>
        ''' Si se ha especificado, se buscarán por ID de Cliente
        ''' </summary>
        <DataMember(Order:=102)>
        Public Property IDClientes As List(Of Integer)

        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerClienteArchivosRespuesta)

            Using cn As New MySqlConnection(PrincipalConfiguracion.Conexion)
                cn.Open()
                Try

                    Dim q As List(Of ClienteArchivo) = Await ClienteArchivo.BuscarTodos(cn, sync, Me.IDs, Me.IDDiferentes, IDClientes, Nothing)

                    Dim ret = New ObtenerClienteArchivosRespuesta(q)

                    Return ret
                Catch ex As Exception
                    Throw ex
                Finally
                    cn.Close()
                End Try
            End Using

        End Function

        ''' <summary>
        ''' Obtiene los archivos de un cliente
        ''' </summary>
        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerClienteArchivosRespuesta)

            Dim excepcion As Exception = Nothing

            Try

                ' If the connection setting is a web address, this request object is sent to the
                ' remote service. Otherwise the database is queried directly.
                If PrincipalConfiguracion.Conexion.EsDireccionWeb Then

                    If sync Then
                        Return PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerClienteArchivos(Me))
                    Else
                        Return Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerClienteArchivos(Me))
                    End If


                Else
                    Return Await Me.Procesar(sync)
                End If

            Catch ex As Exception

                excepcion = ex

            End Try

            ' Reached only after an exception, since every path in the Try returns. The shared
            ' handler decides from the request and the error whether to retry.
            Dim handler = Await Aplicacion.ExcepcionHandler(Me, excepcion, sync)

            If handler Then
                ' A retry reruns the whole request, including the choice between web service and
                ' database. Nothing here counts retries, so they continue while the handler
                ' returns True.
                Return Await Me.Ejecutar(sync)
            End If

            ' Failures that are not retried give an empty list rather than Nothing, so callers can
            ' iterate the result without a null check.
            Return New ObtenerClienteArchivosRespuesta(New List(Of ClienteArchivo)())

        End Function

    End Class

    <DataContract>
    Public Class ObtenerClienteArchivosRespuesta
        Inherits RespuestaServicio

        ''' <summary>
        ''' Lista de objetos ClienteArchivo resultantes
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property ClienteArchivos As List(Of ClienteArchivo)

        Public Sub New(ClienteArchivos As List(Of ClienteArchivo))

            Me.ClienteArchivos = ClienteArchivos

        End Sub

    End Class

End Namespace
