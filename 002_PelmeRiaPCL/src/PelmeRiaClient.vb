' Calls a SOAP service over HTTP or HTTPS through a WCF ClientBase channel.
' ObtenerCuentasRalraLorV1 is offered in three forms: a blocking call, a Begin/End pair, and an
' event-based Async method. The Async path hands InvokeAsync three delegates that are created once
' per instance. OnBegin unpacks the argument array and calls Begin; OnEnd calls End and wraps the
' reply in an array; OnCompleted turns that array, any error and the user state into the typed
' Completed event. The connection string chooses the binding's security and is also the endpoint
' address.
Imports System.ComponentModel
Imports System.ServiceModel

Partial Public Class PelmeRiaClient
    Inherits ServiceModel.ClientBase(Of IPelmeRiaClient)
    Implements IPelmeRiaClient

    ''' <summary>
    ''' Each operation name has three delegate fields: a begin delegate, an end delegate and a
    ''' completion callback. They stay Nothing until the matching Async method first runs, and are
    ''' then reused for every later call on this instance.
    ''' </summary>
    Private onBeginObtenerCuentasRalraLorV1Delegate As BeginOperationDelegate
    Private onEndObtenerCuentasRalraLorV1Delegate As EndOperationDelegate
    ''' <summary>
    ''' The completion callback has the SendOrPostCallback shape because InvokeAsync posts it back
    ''' to the synchronization context that was current when the Async method was called.
    ''' </summary>
    Private onObtenerCuentasRalraLorV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginRecargarTransaccionRalraLorV1Delegate As BeginOperationDelegate
    Private onEndRecargarTransaccionRalraLorV1Delegate As EndOperationDelegate
    Private onRecargarTransaccionRalraLorV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerMetodosAprobacionRalraLorV1Delegate As BeginOperationDelegate
    Private onEndObtenerMetodosAprobacionRalraLorV1Delegate As EndOperationDelegate
    Private onObtenerMetodosAprobacionRalraLorV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginCrearTransaccionRalraLorV1Delegate As BeginOperationDelegate
    Private onEndCrearTransaccionRalraLorV1Delegate As EndOperationDelegate
    Private onCrearTransaccionRalraLorV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginReenviarCodigoAprobacionRalraLorV1Delegate As BeginOperationDelegate
    Private onEndReenviarCodigoAprobacionRalraLorV1Delegate As EndOperationDelegate
    Private onReenviarCodigoAprobacionRalraLorV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginConfirmarTransaccionRalraLorV1Delegate As BeginOperationDelegate
    Private onEndConfirmarTransaccionRalraLorV1Delegate As EndOperationDelegate
    Private onConfirmarTransaccionRalraLorV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerTransaccionesRalraLorV1Delegate As BeginOperationDelegate
    Private onEndObtenerTransaccionesRalraLorV1Delegate As EndOperationDelegate
    Private onObtenerTransaccionesRalraLorV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerChangelogsV1Delegate As BeginOperationDelegate
    Private onEndObtenerChangelogsV1Delegate As EndOperationDelegate
    Private onObtenerChangelogsV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginNuevoChangelogV1Delegate As BeginOperationDelegate
    Private onEndNuevoChangelogV1Delegate As EndOperationDelegate
    Private onNuevoChangelogV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginModificarChangelogV1Delegate As BeginOperationDelegate
    Private onEndModificarChangelogV1Delegate As EndOperationDelegate
    Private onModificarChangelogV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginEliminarChangelogV1Delegate As BeginOperationDelegate
    Private onEndEliminarChangelogV1Delegate As EndOperationDelegate
    Private onEliminarChangelogV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerClientesEnClientesViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerClientesEnClientesViewV1Delegate As EndOperationDelegate
    Private onObtenerClientesEnClientesViewV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerClientesEnAdministrarClientesViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerClientesEnAdministrarClientesViewV1Delegate As EndOperationDelegate
    Private onObtenerClientesEnAdministrarClientesViewV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerClientesV1Delegate As BeginOperationDelegate
    Private onEndObtenerClientesV1Delegate As EndOperationDelegate
    Private onObtenerClientesV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerClienteEnActualizarViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerClienteEnActualizarViewV1Delegate As EndOperationDelegate
    Private onObtenerClienteEnActualizarViewV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginNuevoClienteV1Delegate As BeginOperationDelegate
    Private onEndNuevoClienteV1Delegate As EndOperationDelegate
    Private onNuevoClienteV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginModificarClienteV1Delegate As BeginOperationDelegate
    Private onEndModificarClienteV1Delegate As EndOperationDelegate
    Private onModificarClienteV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginEliminarClienteV1Delegate As BeginOperationDelegate
    Private onEndEliminarClienteV1Delegate As EndOperationDelegate
    Private onEliminarClienteV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginNuevoClienteProgramaV1Delegate As BeginOperationDelegate
    Private onEndNuevoClienteProgramaV1Delegate As EndOperationDelegate
    Private onNuevoClienteProgramaV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginModificarClienteProgramaV1Delegate As BeginOperationDelegate
    Private onEndModificarClienteProgramaV1Delegate As EndOperationDelegate
    Private onModificarClienteProgramaV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginEliminarClienteProgramaV1Delegate As BeginOperationDelegate
    Private onEndEliminarClienteProgramaV1Delegate As EndOperationDelegate
    Private onEliminarClienteProgramaV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginLoginV1Delegate As BeginOperationDelegate
    Private onEndLoginV1Delegate As EndOperationDelegate
    Private onLoginV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerContraseniaRedV1Delegate As BeginOperationDelegate
    Private onEndObtenerContraseniaRedV1Delegate As EndOperationDelegate
    Private onObtenerContraseniaRedV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerInformacionesActualizarViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerInformacionesActualizarViewV1Delegate As EndOperationDelegate
    Private onObtenerInformacionesActualizarViewV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerLogsEnLogViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerLogsEnLogViewV1Delegate As EndOperationDelegate
    Private onObtenerLogsEnLogViewV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginLogearV1Delegate As BeginOperationDelegate
    Private onEndLogearV1Delegate As EndOperationDelegate
    Private onLogearV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerNumerosRUCsV1Delegate As BeginOperationDelegate
    Private onEndObtenerNumerosRUCsV1Delegate As EndOperationDelegate
    Private onObtenerNumerosRUCsV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerRUCV1Delegate As BeginOperationDelegate
    Private onEndObtenerRUCV1Delegate As EndOperationDelegate
    Private onObtenerRUCV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerRUCV2Delegate As BeginOperationDelegate
    Private onEndObtenerRUCV2Delegate As EndOperationDelegate
    Private onObtenerRUCV2CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerDocumentosElectronicosV1Delegate As BeginOperationDelegate
    Private onEndObtenerDocumentosElectronicosV1Delegate As EndOperationDelegate
    Private onObtenerDocumentosElectronicosV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginGuardarRUCsV1Delegate As BeginOperationDelegate
    Private onEndGuardarRUCsV1Delegate As EndOperationDelegate
    Private onGuardarRUCsV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginValidarRUCListV1Delegate As BeginOperationDelegate
    Private onEndValidarRUCListV1Delegate As EndOperationDelegate
    Private onValidarRUCListV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginImportarRUCsV1Delegate As BeginOperationDelegate
    Private onEndImportarRUCsV1Delegate As EndOperationDelegate
    Private onImportarRUCsV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerTipoCambioV1Delegate As BeginOperationDelegate
    Private onEndObtenerTipoCambioV1Delegate As EndOperationDelegate
    Private onObtenerTipoCambioV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerTipoCambioV2Delegate As BeginOperationDelegate
    Private onEndObtenerTipoCambioV2Delegate As EndOperationDelegate
    Private onObtenerTipoCambioV2CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginNuevaVersionHorizonV1Delegate As BeginOperationDelegate
    Private onEndNuevaVersionHorizonV1Delegate As EndOperationDelegate
    Private onNuevaVersionHorizonV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginEliminarVersionHorizonV1Delegate As BeginOperationDelegate
    Private onEndEliminarVersionHorizonV1Delegate As EndOperationDelegate
    Private onEliminarVersionHorizonV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerVersionesHorizonEnVersionesViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerVersionesHorizonEnVersionesViewV1Delegate As EndOperationDelegate
    Private onObtenerVersionesHorizonEnVersionesViewV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerVersionesHorizonEnActualizarViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerVersionesHorizonEnActualizarViewV1Delegate As EndOperationDelegate
    Private onObtenerVersionesHorizonEnActualizarViewV1CompletedDelegate As Threading.SendOrPostCallback
    Private onBeginObtenerVersionHorizonArchivosEnActualizarViewV1Delegate As BeginOperationDelegate
    Private onEndObtenerVersionHorizonArchivosEnActualizarViewV1Delegate As EndOperationDelegate
    Private onObtenerVersionHorizonArchivosEnActualizarViewV1CompletedDelegate As Threading.SendOrPostCallback

    ''' <summary>
    ''' Builds a BasicHttpBinding whose transport security depends only on the text of the
    ''' connection string. The Shared modifier lets the constructor call it before the base class
    ''' exists.
    ''' </summary>
    Friend Shared Function ObtenerBinding(pConexion As String, pTimeoutEnSegundos As Integer) As Channels.Binding
        Dim vBinding As BasicHttpBinding

        If pConexion.Contains("https") Then
            ' Transport mode encrypts the traffic with TLS. A ClientCredentialType of None means
            ' the client sends no HTTP credentials and relies only on the server certificate.
            vBinding = New BasicHttpBinding With {
                .Security = New BasicHttpSecurity With {
                    .Mode = BasicHttpSecurityMode.Transport,
                    .Transport = New HttpTransportSecurity With {
                        .ClientCredentialType = HttpClientCredentialType.None
                    }
                }
            }
        Else
            ' The default BasicHttpBinding has no security, so messages go as plain HTTP.
            vBinding = New BasicHttpBinding()
        End If

        ' This is 1000 times the WCF default of 65536 bytes, or 65,536,000 bytes (62.5 MiB). A
        ' reply larger than this fails on receipt instead of being returned.
        vBinding.MaxReceivedMessageSize = 65536000
        ' On the client, SendTimeout bounds the whole request and reply. For example,
        ' pTimeoutEnSegundos = 30 lets each call run 30 seconds before it fails with a timeout.
        vBinding.SendTimeout = TimeSpan.FromSeconds(pTimeoutEnSegundos)
        Return vBinding
    End Function

    ''' <summary>
    ''' The same string is used twice: once to pick the binding and once as the endpoint address.
    ''' EndpointAddress needs an absolute URI, so a relative or malformed string throws during
    ''' construction.
    ''' </summary>
    Public Sub New(pConexion As String, pTimeoutEnSegundos As Integer)
        MyBase.New(ObtenerBinding(pConexion, pTimeoutEnSegundos), New EndpointAddress(pConexion))
    End Sub

    ''' <summary>
    ''' This event is the only way the Async overloads report a result or an error. It is raised
    ''' through the completion callback, on the context captured when the Async method was called.
    ''' </summary>
    Public Event ObtenerCuentasRalraLorV1Completed As EventHandler(Of ObtenerCuentasRalraLorV1CompletedEventArgs)

    ''' <summary>
    ''' Blocks the calling thread until the reply arrives or the binding's SendTimeout expires.
    ''' Channel opens the underlying channel on first use, so the first call also pays the
    ''' connection setup cost.
    ''' </summary>
    Public Function ObtenerCuentasRalraLorV1(solicitud As SolicitudObtenerCuentasRalraLorV1) As RespuestaObtenerCuentasRalraLorV1 Implements IPelmeRiaClient.ObtenerCuentasRalraLorV1
        Return Channel.ObtenerCuentasRalraLorV1(solicitud)
    End Function

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Function BeginObtenerCuentasRalraLorV1(solicitud As SolicitudObtenerCuentasRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginObtenerCuentasRalraLorV1
        ' This is the standard Begin/End pattern. The callback runs when the reply is ready, and
        ' the IAsyncResult returned here must be passed to EndObtenerCuentasRalraLorV1 to get the
        ' reply.
        Return Channel.BeginObtenerCuentasRalraLorV1(solicitud, callback, asyncState)
    End Function

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Function EndObtenerCuentasRalraLorV1(result As IAsyncResult) As RespuestaObtenerCuentasRalraLorV1 Implements IPelmeRiaClient.EndObtenerCuentasRalraLorV1
        ' Rethrows any fault or communication error from the call, so a failure surfaces here
        ' rather than in Begin.
        Return Channel.EndObtenerCuentasRalraLorV1(result)
    End Function

    ''' <summary>
    ''' Matches the BeginOperationDelegate shape that InvokeAsync needs. inValues is the one-element
    ''' array built in ObtenerCuentasRalraLorV1Async, so index 0 is the request.
    ''' </summary>
    Private Function OnBeginObtenerCuentasRalraLorV1(inValues As Object(), callback As AsyncCallback, asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudObtenerCuentasRalraLorV1 = CType(inValues(0), SolicitudObtenerCuentasRalraLorV1)
        Return BeginObtenerCuentasRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Wrapping the reply in a one-element array is what InvokeAsync expects. That array later
    ''' becomes e.Results, which the typed event args are built from.
    ''' </summary>
    Private Function OnEndObtenerCuentasRalraLorV1(result As IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerCuentasRalraLorV1 = EndObtenerCuentasRalraLorV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' InvokeAsync calls this on the captured synchronization context. When it was started from a
    ''' UI thread, handlers can therefore touch the UI directly.
    ''' </summary>
    Private Sub OnObtenerCuentasRalraLorV1Completed(state As Object)
        ' ObtenerCuentasRalraLorV1CompletedEvent is the backing field VB generates for the event.
        ' With no handler attached, the reply and any error are dropped without notice.
        If ObtenerCuentasRalraLorV1CompletedEvent IsNot Nothing Then
            ' state is the InvokeAsyncCompletedEventArgs that InvokeAsync passes in. If End threw,
            ' Error holds the exception and Results has no reply.
            Dim e = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerCuentasRalraLorV1Completed(Me, New ObtenerCuentasRalraLorV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Passes Nothing as userState, so handlers cannot tell overlapping calls apart by their state.
    ''' </summary>
    Public Overloads Sub ObtenerCuentasRalraLorV1Async(solicitud As SolicitudObtenerCuentasRalraLorV1)
        ObtenerCuentasRalraLorV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' userState is returned unchanged in the event args. Distinct values let one handler match
    ''' replies to requests when several calls overlap.
    ''' </summary>
    Public Overloads Sub ObtenerCuentasRalraLorV1Async(solicitud As SolicitudObtenerCuentasRalraLorV1, userState As Object)
        ' The delegates are built lazily and reused. If two threads race here, the worst outcome
        ' is creating an equivalent delegate twice.
        If onBeginObtenerCuentasRalraLorV1Delegate Is Nothing Then
            onBeginObtenerCuentasRalraLorV1Delegate = AddressOf OnBeginObtenerCuentasRalraLorV1
        End If

        If onEndObtenerCuentasRalraLorV1Delegate Is Nothing Then
            onEndObtenerCuentasRalraLorV1Delegate = AddressOf OnEndObtenerCuentasRalraLorV1
        End If

        If onObtenerCuentasRalraLorV1CompletedDelegate Is Nothing Then
            onObtenerCuentasRalraLorV1CompletedDelegate = AddressOf OnObtenerCuentasRalraLorV1Completed
        End If

        ' This returns at once. The reply or error arrives only through
        ' ObtenerCuentasRalraLorV1Completed, with userState passed back unchanged.
        InvokeAsync(onBeginObtenerCuentasRalraLorV1Delegate,
                    New Object() {solicitud},
                    onEndObtenerCuentasRalraLorV1Delegate,
                    onObtenerCuentasRalraLorV1CompletedDelegate, userState)
    End Sub

End Class
