' Fetches clients, filtered by the IDs to include and the IDs to exclude. When the configured
' connection is a web address, Ejecutar forwards this request over a service channel. Otherwise it
' queries MySQL locally after authenticating an administrator. Any exception is passed to the
' application's exception handler, which can request a retry; if it does not, an empty client list
' comes back.
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient

Namespace Principal.V1

<DataContract()>
Partial Public Class ObtenerClientesSolicitud
    Inherits SolicitudServicio

    <DataMember(Order:=100)>
    Public Property IDs As List(Of Integer)
    <DataMember(Order:=101)>
    Public Property IDDiferentes As List(Of Integer)

    ''' <summary>
    ''' Opens its own connection and authenticates before querying; Finally closes the connection
    ''' even when the lookup throws.
    ''' </summary>
    Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerClientesRespuesta)
        Using conexion As MySqlConnection = New MySqlConnection(PrincipalConfiguracion.Conexion)
            conexion.Open()
            Try

                Await AutenticarAdministrador(conexion, sync)

                Dim Resultado As List(Of Cliente)

                Resultado = Await Cliente.BuscarTodosAsync(conexion, sync, IDs, IDDiferentes, Nothing)

                Return New ObtenerClientesRespuesta(Resultado)
            Catch ex As Exception
                Throw ex
            Finally
                conexion.Close()
            End Try
        End Using
    End Function

    Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerClientesRespuesta)

        Dim excepcion As Exception

        Try
            If PrincipalConfiguracion.Conexion.EsDireccionWeb Then

                If sync Then
                    Return PrincipalConfiguracion.Conexion.ObtenerChannel(SegundosTimeout).Llamar(Function(canal) canal.ObtenerClientes(Me))
                Else
                    Return Await PrincipalConfiguracion.Conexion.ObtenerAsyncChannel(SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerClientes(Me))
                End If

            End If

            Return Await Procesar(sync)
        Catch ex As Exception
            excepcion = ex
        End Try

        ' A True result reruns the whole call recursively, including the remote-or-local choice,
        ' and no retry limit is kept here.
        If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
            Return Await Ejecutar(sync)
        End If

        ' After a failure that is not retried, callers get an empty list rather than Nothing.
        Return New ObtenerClientesRespuesta(New List(Of Cliente))

    End Function

End Class

<DataContract()>
Public Class ObtenerClientesRespuesta
    Inherits RespuestaServicio

    Public Sub New(Clientes As List(Of Cliente))
        Me.Clientes = Clientes
    End Sub

    <DataMember(Order:=100)>
    Public Property Clientes As List(Of Cliente)

End Class

End Namespace
