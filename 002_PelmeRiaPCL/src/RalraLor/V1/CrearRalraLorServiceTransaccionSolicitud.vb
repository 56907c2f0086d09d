' Creates a payment operation at RalraLor for one debit account and records it, and also defines a
' response type that carries a single transaction back to the caller. Ejecutar decides where the
' work runs: when the connection is a web address, the request object is sent through a channel;
' otherwise Procesar runs it locally. Procesar prevalidates the API key, then opens a MySQL
' connection and authenticates the key. It builds the transaction row, calls RalraLor, copies the
' returned tokens into the row and saves it over that same connection. Every failure ends up in
' Ejecutar, where an exception handler chooses between a full retry and an empty response.
Imports System.ServiceModel
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace RalraLor.V1

''' <summary>
''' With DataContract, only members marked DataMember are serialized, which here means Transaccion
''' plus whatever the base class marks.
''' </summary>
<DataContract>
Public Class RecargarTransaccionRespuesta
    Inherits RalraLorServiceRespuesta

    <DataMember>
    Public Property Transaccion As RalraLorServiceTransaccion

    Public Sub New(ByVal transaccion As RalraLorServiceTransaccion)
        MyBase.New()
        Me.Transaccion = transaccion
    End Sub

End Class

''' <summary>
''' The same instance is passed unchanged to the remote channel in Ejecutar, so the four DataMember
''' properties are all the server receives from the client.
''' </summary>
<DataContract>
Public Class CrearRalraLorServiceTransaccionSolicitud
    Inherits RalraLorServiceSolicitud

    <DataMember>
    Public Property Cooperativa As PrincipalEnums.RalraLorServiceCooperativas
    <DataMember>
    Public Property NumeroCuenta As String
    <DataMember>
    Public Property Importe As Decimal
    ''' <summary>
    ''' Supplies the payer's name, document type and number, approval address and approval type,
    ''' used both in the stored row and in the RalraLor call.
    ''' </summary>
    <DataMember>
    Public Property MetodoAprobacion As MetodoAprobacionRalraLor

    Public Sub New(ByVal cooperativa As PrincipalEnums.RalraLorServiceCooperativas, ByVal numeroCuenta As String, ByVal importe As Decimal, ByVal metodoAprobacion As MetodoAprobacionRalraLor)
        MyBase.New()
        Me.Cooperativa = cooperativa
        Me.NumeroCuenta = numeroCuenta
        Me.Importe = importe
        Me.MetodoAprobacion = metodoAprobacion
    End Sub

    ''' <summary>
    ''' The order is fixed: the key is prevalidated before any connection opens, and it is
    ''' authenticated against the database before RalraLor is called. Any exception is parked in
    ''' Excepcion and rethrown after the Using block, so the connection is closed and disposed
    ''' before the caller sees the error.
    ''' </summary>
    Private Async Function Procesar() As Task(Of CrearRalraLorServiceTransaccionRespuesta)
        Await Me.PrevalidarAPIKey(False).ConfigureAwait(False)
        Dim Excepcion As Exception = Nothing
        Using Connection As New MySqlConnection(ObtenerConexion())
            Connection.Open()
            Try
                Dim RalraLorAPIKey As RalraLorAPIKey = Await Me.AutenticarAPIKeyRalraLorService(Connection, False).ConfigureAwait(False)
                ' The GUID and FechaCreacion are sent to RalraLor as well as stored, linking the
                ' external operation to this row.
                Dim Transaccion As New RalraLorServiceTransaccion With {
                    .IDAPIKey = RalraLorAPIKey.ID,
                    .GUID = Guid.NewGuid.ToString,
                    .FechaCreacion = DateTime.Now,
                    .Importe = Me.Importe,
                    .CooperativaDebito = Me.Cooperativa,
                    .CuentaDebito = Me.NumeroCuenta,
                    .NombreDebito = Me.MetodoAprobacion.NombrePropietario,
                    .DireccionAprobacion = Me.MetodoAprobacion.DireccionMetodoAprobacion
                }
                Await Me.LogDetalle(False, $"Solicitando transacción RalraLor '{Transaccion}'").ConfigureAwait(False)
                Dim Respuesta As RalraLorRequestOperationResponse
                Try
                    ' The debit side (entity and account) comes from MetodoAprobacion and this
                    ' request's Cooperativa and NumeroCuenta. The credit side comes entirely from
                    ' the authenticated API key record, so the key alone decides who receives the
                    ' amount.
                    Respuesta = Await RalraLorClient.Instance.RequestOperationAsync(RalraLorAPIKey.APIKeyRalraLor,
                                                                                  RalraLorAPIKey.AmbientePruebasRalraLor,
                                                                                  Transaccion.GUID,
                                                                                  Me.MetodoAprobacion.TipoMetodoAprobacion,
                                                                                  New RalraLorEntidad(RalraLorServiceExtensions.ObtenerDocumentTypeRalraLor(Me.MetodoAprobacion.TipoDocumentoPropietario), Me.MetodoAprobacion.NumeroDocumentoPropietario, Transaccion.NombreDebito),
                                                                                  Transaccion.DireccionAprobacion,
                                                                                  New RalraLorAccount(RalraLorServiceExtensions.ObtenerCooperativaRalraLor(Me.Cooperativa), Transaccion.CuentaDebito),
                                                                                  New RalraLorEntidad(RalraLorServiceExtensions.ObtenerDocumentTypeRalraLor(RalraLorAPIKey.TipoDocumentoRalraLor), RalraLorAPIKey.NumeroDocumentoRalraLor, RalraLorAPIKey.NombreMiembroRalraLor),
                                                                                  New RalraLorAccount(RalraLorServiceExtensions.ObtenerCooperativaRalraLor(RalraLorAPIKey.CooperativaRalraLor.Value), RalraLorAPIKey.NumeroCuentaRalraLor),
                                                                                  Transaccion.FechaCreacion,
                                                                                  Transaccion.Importe).ConfigureAwait(False)
                Catch ex As ServiceModel.FaultException
                    ' Visual Basic does not allow Await inside a Catch block, so the log call is
                    ' completed by blocking on it.
                    Me.LogDetalle(True, ex.Message).GetAwaiter.GetResult()
                    ' The fault is rethrown as is, so its message reaches the caller; the outer
                    ' Catch below stores it like any other error.
                    Throw ex
                Catch ex As Exception
                    Me.LogExcepcion(True, ex, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter.GetResult()
                    ' The full exception goes only to the log, and the caller receives a generic
                    ' fault message instead.
                    Throw New FaultException("Ocurrió un error al llamar el servicio de cobros")
                End Try
                Await Me.TryLogDetalle(False, $"Se ha solicitado a RalraLor la transacción '{Transaccion}'").ConfigureAwait(False)
                Await Me.TryLogDetalle(False, $"Guardando transacción solicitada '{Transaccion}'").ConfigureAwait(False)
                ' This runs only after RalraLor has accepted the operation. A failure here leaves an
                ' operation requested at RalraLor with no saved row.
                Try
                    ' The tokens are copied onto the row before Guardar so they are stored with
                    ' it. A response with no SFAEntry fails here and is reported as the same save
                    ' fault.
                    Transaccion.ApprovalToken = Respuesta.ApprovalToken
                    Transaccion.OperationID = Respuesta.OperationID
                    Transaccion.SFAToken = Respuesta.SFAEntry.Token
                    Transaccion.SFAType = Respuesta.SFAEntry.Type
                    Await Transaccion.Guardar(Connection, False).ConfigureAwait(False)
                Catch ex As Exception
                    Me.LogExcepcion(True, ex, $"Ocurrió un error inesperado al guardar la transacción solicitada '{Transaccion}'").GetAwaiter.GetResult()
                    Throw New FaultException("Ocurrió un error al guardar la transacción solicitada")
                End Try
                Await Me.TryLogDetalle(False, $"Se ha guardado la transacción solicitada '{Transaccion}'").ConfigureAwait(False)
                ' Returning from inside the Try still runs Finally and disposes the connection
                ' before the caller gets the result.
                Return New CrearRalraLorServiceTransaccionRespuesta(Transaccion)
            Catch ex As Exception
                ' This catches the faults thrown above as well as failures in authentication or
                ' opening the connection.
                Excepcion = ex
            Finally
                Connection.Close()
            End Try
        End Using
        ' This line is reached only on failure, because the one successful path returns inside the
        ' Try.
        Throw Excepcion
    End Function

    ''' <summary>
    ''' The sync flag chooses between a blocking and an asynchronous channel call on the remote path
    ''' only; the local path always awaits Procesar.
    ''' </summary>
    Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of CrearRalraLorServiceTransaccionRespuesta)
        Dim Excepcion As Exception = Nothing
        Try
            If Me.ObtenerConexion.EsDireccionWeb Then
                If sync Then
                    Return Me.ObtenerConexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.CrearRalraLorServiceTransaccion(Me))
                Else
                    Return Await Me.ObtenerConexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.CrearRalraLorServiceTransaccion(Me))
                End If
            Else
                Return Await Me.Procesar().ConfigureAwait(False)
            End If
        Catch ex As Exception
            Excepcion = ex
        End Try
        ' This is reached only after a failure, since every success path returns inside the Try,
        ' so the handler always receives a non-null exception along with the request and the sync
        ' flag.
        If Await Me.ObtenerExcepcionHandler()(Me, Excepcion, sync) Then
            ' A retry reruns the whole request, including a new call to RalraLor with a new GUID.
            ' How many attempts happen is decided only by the handler.
            Return Await Me.Ejecutar(sync)
        End If
        ' When the handler declines to retry, no exception propagates; the caller instead gets a
        ' response constructed with Nothing.
        Return New CrearRalraLorServiceTransaccionRespuesta(Nothing)
    End Function

End Class

End Namespace
