' Defines the data-contract messages for confirming a transaction and for resending its approval
' code, plus an account type. The resend request has two paths. When the connection setting is a
' web address, it sends itself to a remote service. Otherwise it processes locally: it checks the
' API key, opens a MySQL connection, looks up the transaction for that key, asks the external
' client to retry delivery, and logs before and after. Failures pass to an exception handler that
' may run the whole request again.
Imports System.IdentityModel.Tokens.Jwt
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.Principal.V1.PrincipalEnums
Imports MySql.Data.MySqlClient

Namespace RalraLor.V1

#Region "Confirmar transaccion"

    ''' <summary>
    ''' Response for a confirmed transaction; the transaction travels back to the caller through the
    ''' serialized Transaccion member.
    ''' </summary>
    <DataContract()> _
    Public Class ConfirmarRalraLorServiceTransaccionRespuesta
        Inherits RalraLorServiceRespuesta

        Public Sub New(ByVal transaccion As RalraLorServiceTransaccion)
            Me.Transaccion = transaccion
        End Sub

        <DataMember()> _
        Public Property Transaccion As RalraLorServiceTransaccion

    End Class

#End Region


#Region "Reenviar codigo de aprobacion de transaccion"

    <DataContract()> _
    Partial Public Class ReenviarCodigoAprobacionRalraLorServiceTransaccionSolicitud
        Inherits RalraLorServiceSolicitud

        Public Sub New(ByVal iDTransaccion As Integer)
            Me.IDTransaccion = iDTransaccion
        End Sub

        <DataMember()> _
        Public Property IDTransaccion As Integer

        ''' <summary>
        ''' On success the response is returned from inside the inner Try. Any exception is stored,
        ''' the connection is closed and disposed, and only then is the exception rethrown.
        ''' </summary>
        Private Async Function Procesar() As Task(Of ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta)
            Dim excepcion As Exception = Nothing
            ' The API key is prevalidated before any database connection is opened.
            Await PrevalidarAPIKey(False).ConfigureAwait(False)
            Dim conexion As MySqlConnection = New MySqlConnection(ObtenerConexion())
            Try
                conexion.Open()
                Try
                    Dim key As RalraLorAPIKey = Await AutenticarAPIKeyRalraLorService(conexion, False).ConfigureAwait(False)
                    ' The search is limited to the requested ID and to the authenticated key's ID,
                    ' so a transaction that belongs to another key comes back as not found.
                    Dim transaccion As RalraLorServiceTransaccion = (Await RalraLorServiceTransaccion.BuscarTodos(conexion, False, {Me.IDTransaccion}, Nothing, key.ID, Nothing, Nothing).ConfigureAwait(False)).FirstOrDefault
                    If transaccion Is Nothing Then Throw New FaultException(New FaultReason("Transacción no encontrada"), Nothing, "")

                    Await LogDetalle(False, $"Solicitando reenvio del código de aprobación de transacción '{transaccion}'").ConfigureAwait(False)
                    Try
                        ' Combines the key's API key and test-environment flag with the tokens and
                        ' operation ID stored on the transaction.
                        Dim resultado As RalraLorRetryDeliveryResponse = Await RalraLorClient.Instance.RetryDeliveryAsync(key.APIKeyRalraLor, key.AmbientePruebasRalraLor, transaccion.ApprovalToken, transaccion.OperationID, transaccion.SFAToken).ConfigureAwait(False)
                    Catch ex As FaultException
                        ' A FaultException already carries a caller-facing message, so it is
                        ' logged and passed on. Any other error is logged in full and replaced by
                        ' a generic fault.
                        LogDetalle(True, ex.Message).GetAwaiter().GetResult()
                        Throw ex
                    Catch ex As Exception
                        LogExcepcion(True, ex, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter().GetResult()
                        Throw New FaultException(New FaultReason("Ocurrió un error inesperado al llamar el servicio de cobros"), Nothing, "")
                    End Try
                    Await LogDetalle(False, $"Se ha solicitado el reenvio del código de aprobación de transacción '{transaccion}'").ConfigureAwait(False)

                    Return New ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta(transaccion)
                Catch ex As Exception
                    ' Kept instead of rethrown here so that Close and Dispose run first; it is
                    ' thrown once cleanup ends.
                    excepcion = ex
                Finally
                    conexion.Close()
                End Try
            Finally
                DirectCast(conexion, IDisposable).Dispose()
            End Try
            Throw excepcion
        End Function

        ''' <summary>
        ''' Entry point for the request. The sync flag picks between a blocking channel call and an
        ''' awaited one on the remote path, and it is passed on to the exception handler.
        ''' </summary>
        Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta)
            Dim excepcion As Exception = Nothing
            Try
                ' With a web address the request is serialized and sent to the remote service, and
                ' no local database is used.
                If PelmeRiaPCLExtensions.EsDireccionWeb(ObtenerConexion()) Then
                    If sync Then
                        Return RalraLorServiceExtensions.ObtenerChannel(ObtenerConexion(), SegundosTimeout).Llamar(Function(canal) canal.ReenviarCodigoAprobacionRalraLorServiceTransaccion(Me))
                    End If
                    Return Await RalraLorServiceExtensions.ObtenerAsyncChannel(ObtenerConexion(), SegundosTimeout).LlamarAsync(Function(canal) canal.ReenviarCodigoAprobacionRalraLorServiceTransaccion(Me))
                End If
                Return Await Procesar().ConfigureAwait(False)
            Catch ex As Exception
                excepcion = ex
            End Try
            ' If the handler returns True, Ejecutar is called again recursively with the same sync
            ' flag. If it returns False, the response has Transaccion set to Nothing, so callers
            ' must check for it.
            If Await ObtenerExcepcionHandler().Invoke(Me, excepcion, sync) Then
                Return Await Ejecutar(sync)
            End If
            Return New ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta(Nothing)
        End Function

    End Class

#End Region


#Region "Respuesta de reenvio de codigo de aprobacion"

    ''' <summary>
    ''' Response for the resend request, carrying the transaction that was looked up.
    ''' </summary>
    <DataContract()> _
    Public Class ReenviarCodigoAprobacionRalraLorServiceTransaccionRespuesta
        Inherits RalraLorServiceRespuesta

        Public Sub New(ByVal transaccion As RalraLorServiceTransaccion)
            Me.Transaccion = transaccion
        End Sub

        <DataMember()> _
        Public Property Transaccion As RalraLorServiceTransaccion

    End Class


#End Region


    <DataContract()>
    Public Class CuentaRalraLor

        <DataMember()>
        Public Property Cooperativa As RalraLorServiceCooperativas

        <DataMember()>
        Public Property Numero As String

        ''' <summary>
        ''' Joins the cooperative and the number with a single space.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return $"{Cooperativa} {Numero}"
        End Function

    End Class

End Namespace
