' Wraps a remote service contract in a client with three calling styles for each of five
' operations. Each operation can be called synchronously, through a Begin/End pair, or through an
' Async method that reports back via a Completed event. The event-based path runs XAsync, then
' ClientBase.InvokeAsync, then OnBeginX, then BeginX on the channel; after that it runs OnEndX,
' then EndX, then OnXCompleted, then XCompleted. The request and the response each travel in a
' one-element Object array between these steps. Each operation keeps its three callback delegates
' in per-instance fields, filled on first use and reused afterwards.
Imports System.ServiceModel
Imports System.Threading

Partial Public Class PelmeRiaClient
    Inherits ClientBase(Of IPelmeRiaClient)
    Implements IPelmeRiaClient

    ''' <summary>
    ''' Blocks the calling thread until the channel returns the reply. Service faults, timeouts and
    ''' communication errors surface here as exceptions from the channel call rather than as a
    ''' return value.
    ''' </summary>
    Public Function RecargarTransaccionRalraLorV1(ByVal solicitud As SolicitudRecargarTransaccionRalraLorV1) As RespuestaRecargarTransaccionRalraLorV1 Implements IPelmeRiaClient.RecargarTransaccionRalraLorV1
        Return Me.Channel.RecargarTransaccionRalraLorV1(solicitud)
    End Function

    ''' <summary>
    ''' Hidden from the default editor listing because the Async method with its Completed event is
    ''' the usual entry point. The IAsyncResult returned here must be passed once to
    ''' EndRecargarTransaccionRalraLorV1.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginRecargarTransaccionRalraLorV1(ByVal solicitud As SolicitudRecargarTransaccionRalraLorV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginRecargarTransaccionRalraLorV1
        ' The callback and asyncState go to the channel unchanged, so the callback fires when the
        ' channel finishes. The callback gets an IAsyncResult whose AsyncState is the asyncState
        ' passed in here.
        Return Me.Channel.BeginRecargarTransaccionRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Ends a Begin call on the channel and returns the typed reply. Any error from the remote call
    ''' is thrown here, not in Begin.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndRecargarTransaccionRalraLorV1(ByVal result As System.IAsyncResult) As RespuestaRecargarTransaccionRalraLorV1 Implements IPelmeRiaClient.EndRecargarTransaccionRalraLorV1
        Return Me.Channel.EndRecargarTransaccionRalraLorV1(result)
    End Function

    ''' <summary>
    ''' InvokeAsync calls this as the begin step of the event-based path; the callback passed in is
    ''' InvokeAsync's own completion hook, not the caller's.
    ''' </summary>
    Private Function OnBeginRecargarTransaccionRalraLorV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' inValues is the array built in RecargarTransaccionRalraLorV1Async, so index 0 is always
        ' the request. The array built there and the cast here must change together.
        Dim solicitud As SolicitudRecargarTransaccionRalraLorV1 = CType(inValues(0), SolicitudRecargarTransaccionRalraLorV1)
        ' Routes through the public Begin method rather than the channel directly, so the
        ' Begin/End pair and the event-based path share one code path.
        Return Me.BeginRecargarTransaccionRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' InvokeAsync calls this once the begin step completes; any exception thrown by End propagates
    ''' out of here to InvokeAsync.
    ''' </summary>
    Private Function OnEndRecargarTransaccionRalraLorV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaRecargarTransaccionRalraLorV1 = Me.EndRecargarTransaccionRalraLorV1(result)
        ' The one-element array becomes e.Results in OnRecargarTransaccionRalraLorV1Completed. The
        ' typed event args read the reply from index 0, so this shape must stay in step with them.
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' InvokeAsync calls this with an InvokeAsyncCompletedEventArgs as state after the End step. If
    ''' End threw, that args object carries the exception in Error instead of a result.
    ''' </summary>
    Private Sub OnRecargarTransaccionRalraLorV1Completed(ByVal state As Object)
        ' RecargarTransaccionRalraLorV1CompletedEvent is the backing field VB creates for the
        ' event below. When no handler is attached at completion time, the reply or error is
        ' dropped without notice, so handlers must be attached before the call finishes.
        If (Not (Me.RecargarTransaccionRalraLorV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            ' Copies Results, Error, Cancelled and UserState across unchanged. Handlers should
            ' check Error before reading the reply from the typed args.
            RaiseEvent RecargarTransaccionRalraLorV1Completed(Me, New RecargarTransaccionRalraLorV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Passes Nothing as user state, so handlers see e.UserState as Nothing and cannot tell
    ''' overlapping calls apart by it.
    ''' </summary>
    Public Sub RecargarTransaccionRalraLorV1Async(ByVal solicitud As SolicitudRecargarTransaccionRalraLorV1)
        Me.RecargarTransaccionRalraLorV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' Returns at once; the outcome arrives only through RecargarTransaccionRalraLorV1Completed.
    ''' The userState value comes back as e.UserState, which lets one handler match replies to calls
    ''' when several are in flight.
    ''' </summary>
    Public Sub RecargarTransaccionRalraLorV1Async(ByVal solicitud As SolicitudRecargarTransaccionRalraLorV1, ByVal userState As Object)
        ' Each delegate is built only on the first call and reused later, so repeated calls do not
        ' allocate new delegate instances.
        If (Me.onBeginRecargarTransaccionRalraLorV1Delegate Is Nothing) Then
            Me.onBeginRecargarTransaccionRalraLorV1Delegate = AddressOf Me.OnBeginRecargarTransaccionRalraLorV1
        End If
        If (Me.onEndRecargarTransaccionRalraLorV1Delegate Is Nothing) Then
            Me.onEndRecargarTransaccionRalraLorV1Delegate = AddressOf Me.OnEndRecargarTransaccionRalraLorV1
        End If
        If (Me.onRecargarTransaccionRalraLorV1CompletedDelegate Is Nothing) Then
            Me.onRecargarTransaccionRalraLorV1CompletedDelegate = AddressOf Me.OnRecargarTransaccionRalraLorV1Completed
        End If
        ' The request is packed at index 0 because OnBeginRecargarTransaccionRalraLorV1 reads it
        ' from there. ClientBase.InvokeAsync posts the completion callback through the
        ' synchronization context captured at this call, so on a UI thread the Completed event
        ' comes back on that thread.
        MyBase.InvokeAsync(Me.onBeginRecargarTransaccionRalraLorV1Delegate, New Object() {solicitud}, Me.onEndRecargarTransaccionRalraLorV1Delegate, Me.onRecargarTransaccionRalraLorV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Raised once per RecargarTransaccionRalraLorV1Async call that completes while at least one
    ''' handler is attached.
    ''' </summary>
    Public Event RecargarTransaccionRalraLorV1Completed As EventHandler(Of RecargarTransaccionRalraLorV1CompletedEventArgs)

    ''' <summary>
    ''' Synchronous form: it blocks until the reply arrives and throws on channel or service errors.
    ''' </summary>
    Public Function ObtenerMetodosAprobacionRalraLorV1(ByVal solicitud As SolicitudObtenerMetodosAprobacionRalraLorV1) As RespuestaObtenerMetodosAprobacionRalraLorV1 Implements IPelmeRiaClient.ObtenerMetodosAprobacionRalraLorV1
        Return Me.Channel.ObtenerMetodosAprobacionRalraLorV1(solicitud)
    End Function

    ''' <summary>
    ''' The returned IAsyncResult must later be passed to EndObtenerMetodosAprobacionRalraLorV1 to
    ''' get the reply or its error.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginObtenerMetodosAprobacionRalraLorV1(ByVal solicitud As SolicitudObtenerMetodosAprobacionRalraLorV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerMetodosAprobacionRalraLorV1
        Return Me.Channel.BeginObtenerMetodosAprobacionRalraLorV1(solicitud, callback, asyncState)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndObtenerMetodosAprobacionRalraLorV1(ByVal result As System.IAsyncResult) As RespuestaObtenerMetodosAprobacionRalraLorV1 Implements IPelmeRiaClient.EndObtenerMetodosAprobacionRalraLorV1
        Return Me.Channel.EndObtenerMetodosAprobacionRalraLorV1(result)
    End Function

    Private Function OnBeginObtenerMetodosAprobacionRalraLorV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Index 0 matches the one-element array built in ObtenerMetodosAprobacionRalraLorV1Async.
        Dim solicitud As SolicitudObtenerMetodosAprobacionRalraLorV1 = CType(inValues(0), SolicitudObtenerMetodosAprobacionRalraLorV1)
        Return Me.BeginObtenerMetodosAprobacionRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Wraps the reply as a one-element array so it reaches the completed event args as e.Results
    ''' with the reply at index 0.
    ''' </summary>
    Private Function OnEndObtenerMetodosAprobacionRalraLorV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerMetodosAprobacionRalraLorV1 = Me.EndObtenerMetodosAprobacionRalraLorV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' The event is raised only when a handler is attached at completion; otherwise the result is
    ''' discarded.
    ''' </summary>
    Private Sub OnObtenerMetodosAprobacionRalraLorV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerMetodosAprobacionRalraLorV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerMetodosAprobacionRalraLorV1Completed(Me, New ObtenerMetodosAprobacionRalraLorV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Uses Nothing as user state, so e.UserState is Nothing in the handler.
    ''' </summary>
    Public Sub ObtenerMetodosAprobacionRalraLorV1Async(ByVal solicitud As SolicitudObtenerMetodosAprobacionRalraLorV1)
        Me.ObtenerMetodosAprobacionRalraLorV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' The three delegate fields are filled lazily. The request is packed at index 0 to match
    ''' OnBeginObtenerMetodosAprobacionRalraLorV1, and the outcome is delivered only through
    ''' ObtenerMetodosAprobacionRalraLorV1Completed.
    ''' </summary>
    Public Sub ObtenerMetodosAprobacionRalraLorV1Async(ByVal solicitud As SolicitudObtenerMetodosAprobacionRalraLorV1, ByVal userState As Object)
        If (Me.onBeginObtenerMetodosAprobacionRalraLorV1Delegate Is Nothing) Then
            Me.onBeginObtenerMetodosAprobacionRalraLorV1Delegate = AddressOf Me.OnBeginObtenerMetodosAprobacionRalraLorV1
        End If
        If (Me.onEndObtenerMetodosAprobacionRalraLorV1Delegate Is Nothing) Then
            Me.onEndObtenerMetodosAprobacionRalraLorV1Delegate = AddressOf Me.OnEndObtenerMetodosAprobacionRalraLorV1
        End If
        If (Me.onObtenerMetodosAprobacionRalraLorV1CompletedDelegate Is Nothing) Then
            Me.onObtenerMetodosAprobacionRalraLorV1CompletedDelegate = AddressOf Me.OnObtenerMetodosAprobacionRalraLorV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerMetodosAprobacionRalraLorV1Delegate, New Object() {solicitud}, Me.onEndObtenerMetodosAprobacionRalraLorV1Delegate, Me.onObtenerMetodosAprobacionRalraLorV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Handlers get the reply, or the error in Error, along with the userState from the Async call.
    ''' </summary>
    Public Event ObtenerMetodosAprobacionRalraLorV1Completed As EventHandler(Of ObtenerMetodosAprobacionRalraLorV1CompletedEventArgs)

    ''' <summary>
    ''' Blocks until the channel replies; errors from the remote call are thrown from here.
    ''' </summary>
    Public Function CrearTransaccionRalraLorV1(ByVal solicitud As SolicitudCrearTransaccionRalraLorV1) As RespuestaCrearTransaccionRalraLorV1 Implements IPelmeRiaClient.CrearTransaccionRalraLorV1
        Return Me.Channel.CrearTransaccionRalraLorV1(solicitud)
    End Function

    ''' <summary>
    ''' The callback and asyncState go straight to the channel. Pair every call with one
    ''' EndCrearTransaccionRalraLorV1 call on the returned IAsyncResult.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginCrearTransaccionRalraLorV1(ByVal solicitud As SolicitudCrearTransaccionRalraLorV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginCrearTransaccionRalraLorV1
        Return Me.Channel.BeginCrearTransaccionRalraLorV1(solicitud, callback, asyncState)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndCrearTransaccionRalraLorV1(ByVal result As System.IAsyncResult) As RespuestaCrearTransaccionRalraLorV1 Implements IPelmeRiaClient.EndCrearTransaccionRalraLorV1
        Return Me.Channel.EndCrearTransaccionRalraLorV1(result)
    End Function

    Private Function OnBeginCrearTransaccionRalraLorV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Index 0 matches the one-element array built in CrearTransaccionRalraLorV1Async.
        Dim solicitud As SolicitudCrearTransaccionRalraLorV1 = CType(inValues(0), SolicitudCrearTransaccionRalraLorV1)
        Return Me.BeginCrearTransaccionRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Any exception from the End call leaves this method, and InvokeAsync then reports it through
    ''' Error instead of Results.
    ''' </summary>
    Private Function OnEndCrearTransaccionRalraLorV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaCrearTransaccionRalraLorV1 = Me.EndCrearTransaccionRalraLorV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' The cast holds because InvokeAsync supplies an InvokeAsyncCompletedEventArgs as the state;
    ''' nothing is raised when no handler is attached.
    ''' </summary>
    Private Sub OnCrearTransaccionRalraLorV1Completed(ByVal state As Object)
        If (Not (Me.CrearTransaccionRalraLorV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent CrearTransaccionRalraLorV1Completed(Me, New CrearTransaccionRalraLorV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    Public Sub CrearTransaccionRalraLorV1Async(ByVal solicitud As SolicitudCrearTransaccionRalraLorV1)
        Me.CrearTransaccionRalraLorV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' Follows the same steps as the other Async methods: cache the three delegates once, pack the
    ''' request at index 0, and let InvokeAsync drive begin, end and completion. The userState comes
    ''' back unchanged in the event args.
    ''' </summary>
    Public Sub CrearTransaccionRalraLorV1Async(ByVal solicitud As SolicitudCrearTransaccionRalraLorV1, ByVal userState As Object)
        If (Me.onBeginCrearTransaccionRalraLorV1Delegate Is Nothing) Then
            Me.onBeginCrearTransaccionRalraLorV1Delegate = AddressOf Me.OnBeginCrearTransaccionRalraLorV1
        End If
        If (Me.onEndCrearTransaccionRalraLorV1Delegate Is Nothing) Then
            Me.onEndCrearTransaccionRalraLorV1Delegate = AddressOf Me.OnEndCrearTransaccionRalraLorV1
        End If
        If (Me.onCrearTransaccionRalraLorV1CompletedDelegate Is Nothing) Then
            Me.onCrearTransaccionRalraLorV1CompletedDelegate = AddressOf Me.OnCrearTransaccionRalraLorV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginCrearTransaccionRalraLorV1Delegate, New Object() {solicitud}, Me.onEndCrearTransaccionRalraLorV1Delegate, Me.onCrearTransaccionRalraLorV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Raised once per completed CrearTransaccionRalraLorV1Async call that still has a handler
    ''' attached.
    ''' </summary>
    Public Event CrearTransaccionRalraLorV1Completed As EventHandler(Of CrearTransaccionRalraLorV1CompletedEventArgs)

    ''' <summary>
    ''' Synchronous form that waits for the reply and throws on failure.
    ''' </summary>
    Public Function ReenviarCodigoAprobacionRalraLorV1(ByVal solicitud As SolicitudReenviarCodigoAprobacionRalraLorV1) As RespuestaReenviarCodigoAprobacionRalraLorV1 Implements IPelmeRiaClient.ReenviarCodigoAprobacionRalraLorV1
        Return Me.Channel.ReenviarCodigoAprobacionRalraLorV1(solicitud)
    End Function

    ''' <summary>
    ''' Forwards to the channel; the result must be ended with
    ''' EndReenviarCodigoAprobacionRalraLorV1.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginReenviarCodigoAprobacionRalraLorV1(ByVal solicitud As SolicitudReenviarCodigoAprobacionRalraLorV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginReenviarCodigoAprobacionRalraLorV1
        Return Me.Channel.BeginReenviarCodigoAprobacionRalraLorV1(solicitud, callback, asyncState)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndReenviarCodigoAprobacionRalraLorV1(ByVal result As System.IAsyncResult) As RespuestaReenviarCodigoAprobacionRalraLorV1 Implements IPelmeRiaClient.EndReenviarCodigoAprobacionRalraLorV1
        Return Me.Channel.EndReenviarCodigoAprobacionRalraLorV1(result)
    End Function

    Private Function OnBeginReenviarCodigoAprobacionRalraLorV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' Index 0 matches the one-element array built in ReenviarCodigoAprobacionRalraLorV1Async.
        Dim solicitud As SolicitudReenviarCodigoAprobacionRalraLorV1 = CType(inValues(0), SolicitudReenviarCodigoAprobacionRalraLorV1)
        Return Me.BeginReenviarCodigoAprobacionRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' The one-element array shape must match what
    ''' ReenviarCodigoAprobacionRalraLorV1CompletedEventArgs reads from Results.
    ''' </summary>
    Private Function OnEndReenviarCodigoAprobacionRalraLorV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaReenviarCodigoAprobacionRalraLorV1 = Me.EndReenviarCodigoAprobacionRalraLorV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' If no handler is attached when the call completes, the reply or error is lost.
    ''' </summary>
    Private Sub OnReenviarCodigoAprobacionRalraLorV1Completed(ByVal state As Object)
        If (Not (Me.ReenviarCodigoAprobacionRalraLorV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent ReenviarCodigoAprobacionRalraLorV1Completed(Me, New ReenviarCodigoAprobacionRalraLorV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    Public Sub ReenviarCodigoAprobacionRalraLorV1Async(ByVal solicitud As SolicitudReenviarCodigoAprobacionRalraLorV1)
        Me.ReenviarCodigoAprobacionRalraLorV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' The request goes at index 0 for OnBeginReenviarCodigoAprobacionRalraLorV1, and the callbacks
    ''' are cached on the first call. The method returns before the service replies.
    ''' </summary>
    Public Sub ReenviarCodigoAprobacionRalraLorV1Async(ByVal solicitud As SolicitudReenviarCodigoAprobacionRalraLorV1, ByVal userState As Object)
        If (Me.onBeginReenviarCodigoAprobacionRalraLorV1Delegate Is Nothing) Then
            Me.onBeginReenviarCodigoAprobacionRalraLorV1Delegate = AddressOf Me.OnBeginReenviarCodigoAprobacionRalraLorV1
        End If
        If (Me.onEndReenviarCodigoAprobacionRalraLorV1Delegate Is Nothing) Then
            Me.onEndReenviarCodigoAprobacionRalraLorV1Delegate = AddressOf Me.OnEndReenviarCodigoAprobacionRalraLorV1
        End If
        If (Me.onReenviarCodigoAprobacionRalraLorV1CompletedDelegate Is Nothing) Then
            Me.onReenviarCodigoAprobacionRalraLorV1CompletedDelegate = AddressOf Me.OnReenviarCodigoAprobacionRalraLorV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginReenviarCodigoAprobacionRalraLorV1Delegate, New Object() {solicitud}, Me.onEndReenviarCodigoAprobacionRalraLorV1Delegate, Me.onReenviarCodigoAprobacionRalraLorV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Handlers receive Results, Error, Cancelled and UserState copied from InvokeAsync's
    ''' completion state.
    ''' </summary>
    Public Event ReenviarCodigoAprobacionRalraLorV1Completed As EventHandler(Of ReenviarCodigoAprobacionRalraLorV1CompletedEventArgs)

    ''' <summary>
    ''' Blocks the caller until the channel replies; channel and service errors are thrown.
    ''' </summary>
    Public Function ConfirmarTransaccionRalraLorV1(ByVal solicitud As SolicitudConfirmarTransaccionRalraLorV1) As RespuestaConfirmarTransaccionRalraLorV1 Implements IPelmeRiaClient.ConfirmarTransaccionRalraLorV1
        Return Me.Channel.ConfirmarTransaccionRalraLorV1(solicitud)
    End Function

    ''' <summary>
    ''' The IAsyncResult returned here must be passed once to EndConfirmarTransaccionRalraLorV1.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginConfirmarTransaccionRalraLorV1(ByVal solicitud As SolicitudConfirmarTransaccionRalraLorV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginConfirmarTransaccionRalraLorV1
        Return Me.Channel.BeginConfirmarTransaccionRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Returns the typed reply for a Begin call, or throws the error the remote call produced.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndConfirmarTransaccionRalraLorV1(ByVal result As System.IAsyncResult) As RespuestaConfirmarTransaccionRalraLorV1 Implements IPelmeRiaClient.EndConfirmarTransaccionRalraLorV1
        Return Me.Channel.EndConfirmarTransaccionRalraLorV1(result)
    End Function

    ''' <summary>
    ''' The request is read from index 0 of inValues, the same layout every other operation here
    ''' uses for its single request argument.
    ''' </summary>
    Private Function OnBeginConfirmarTransaccionRalraLorV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudConfirmarTransaccionRalraLorV1 = CType(inValues(0), SolicitudConfirmarTransaccionRalraLorV1)
        Return Me.BeginConfirmarTransaccionRalraLorV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' The reply is wrapped so that it reaches the completion step at index 0 of e.Results.
    ''' </summary>
    Private Function OnEndConfirmarTransaccionRalraLorV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaConfirmarTransaccionRalraLorV1 = Me.EndConfirmarTransaccionRalraLorV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' State is the InvokeAsyncCompletedEventArgs from InvokeAsync; the event is raised only if a
    ''' handler is attached at that moment.
    ''' </summary>
    Private Sub OnConfirmarTransaccionRalraLorV1Completed(ByVal state As Object)
        If (Not (Me.ConfirmarTransaccionRalraLorV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent ConfirmarTransaccionRalraLorV1Completed(Me, New ConfirmarTransaccionRalraLorV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Delegates with Nothing as user state, so ConfirmarTransaccionRalraLorV1Completed handlers
    ''' see e.UserState as Nothing.
    ''' </summary>
    Public Overloads Sub ConfirmarTransaccionRalraLorV1Async(ByVal solicitud As SolicitudConfirmarTransaccionRalraLorV1)
        Me.ConfirmarTransaccionRalraLorV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' Raised by OnConfirmarTransaccionRalraLorV1Completed with the reply, or the error, from the
    ''' confirm call.
    ''' </summary>
    Public Event ConfirmarTransaccionRalraLorV1Completed As EventHandler(Of ConfirmarTransaccionRalraLorV1CompletedEventArgs)

End Class
