' Wraps the client-related service operations of a WCF proxy, offering each one in three calling
' styles that all end in the same channel call. A blocking method and a Begin/End pair forward
' straight to Channel. The Async methods use the event-based pattern: they hand
' ClientBase.InvokeAsync a begin adapter, an end adapter and a completion callback, and
' InvokeAsync chains them. The begin adapter unpacks the request from an object array, the end
' adapter packs the reply back into one, and the completion callback turns the base class's
' generic event args into the typed Completed event. The adapter delegates are built on first use
' and kept in instance fields, so later calls reuse them.
Imports System.ComponentModel
Imports System.CodeDom.Compiler
Imports System.Threading
Imports System.ServiceModel


Partial Public Class PelmeRiaClient
    Inherits System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient)
    Implements PelmeRia.PCL.IPelmeRiaClient
    
    ''' <summary>
    ''' Must receive the IAsyncResult returned by the matching Begin call. It completes the call and
    ''' returns the typed reply; a fault or communication failure from the channel surfaces here as
    ''' an exception. The Advanced attribute hides the Begin/End pair from editor completion,
    ''' steering callers toward the blocking or Async methods.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerClientesEnClientesViewV1(ByVal result As System.IAsyncResult) As RespuestaObtenerClientesEnClientesViewV1 Implements IPelmeRiaClient.EndObtenerClientesEnClientesViewV1
        Return Channel.EndObtenerClientesEnClientesViewV1(result)
    End Function
    
    ''' <summary>
    ''' Begin adapter with the signature InvokeAsync expects. InvokeAsync passes back the same array
    ''' the Async method built, so slot 0 always holds the request.
    ''' </summary>
    Private Function OnBeginObtenerClientesEnClientesViewV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        ' CType fails if slot 0 holds another type. This cannot happen through
        ' ObtenerClientesEnClientesViewV1Async, which fills the slot with a
        ' SolicitudObtenerClientesEnClientesViewV1.
        Dim solicitud As SolicitudObtenerClientesEnClientesViewV1 = CType(inValues(0),SolicitudObtenerClientesEnClientesViewV1)
        Return BeginObtenerClientesEnClientesViewV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' End adapter that InvokeAsync calls once the channel operation finishes. If
    ''' EndObtenerClientesEnClientesViewV1 throws, InvokeAsync catches the exception and reports it
    ''' through the completion args' Error instead of Results.
    ''' </summary>
    Private Function OnEndObtenerClientesEnClientesViewV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerClientesEnClientesViewV1 = EndObtenerClientesEnClientesViewV1(result)
        ' The one-element array becomes e.Results in the completion callback, so index 0 is the
        ' slot where the typed event args find the reply.
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' InvokeAsync posts this callback through the AsyncOperation it creates, so it runs on the
    ''' SynchronizationContext captured when the Async method was called (a UI thread, for example),
    ''' not on the channel's I/O thread.
    ''' </summary>
    Private Sub OnObtenerClientesEnClientesViewV1Completed(ByVal state As Object)
        ' VB exposes an event's backing delegate as the event name plus "Event". It is Nothing
        ' while no handler is attached, so the event args are built only when someone is
        ' listening.
        If (Not (Me.ObtenerClientesEnClientesViewV1CompletedEvent) Is Nothing) Then
            ' The state object posted by InvokeAsync is always its InvokeAsyncCompletedEventArgs,
            ' which carries Results, Error, Cancelled and the caller's UserState.
            Dim e As System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            ' Results, Error, Cancelled and UserState pass through unchanged. A handler should
            ' check Error before using the reply, because Results is not filled when the end
            ' adapter threw.
            RaiseEvent ObtenerClientesEnClientesViewV1Completed(Me, New ObtenerClientesEnClientesViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Passes Nothing as userState, so handlers see UserState = Nothing and cannot tell overlapping
    ''' calls apart by that value.
    ''' </summary>
    Public Sub ObtenerClientesEnClientesViewV1Async(ByVal solicitud As SolicitudObtenerClientesEnClientesViewV1)
        ObtenerClientesEnClientesViewV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Returns at once and reports the outcome only through the
    ''' ObtenerClientesEnClientesViewV1Completed event, so a handler must be attached first.
    ''' </summary>
    Public Sub ObtenerClientesEnClientesViewV1Async(ByVal solicitud As SolicitudObtenerClientesEnClientesViewV1, ByVal userState As Object)
        ' Each adapter delegate is created on the first Async call and cached in its field. Later
        ' calls reuse the same delegate objects.
        If (Me.onBeginObtenerClientesEnClientesViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerClientesEnClientesViewV1Delegate = AddressOf Me.OnBeginObtenerClientesEnClientesViewV1
        End If
        If (Me.onEndObtenerClientesEnClientesViewV1Delegate Is Nothing) Then
            Me.onEndObtenerClientesEnClientesViewV1Delegate = AddressOf Me.OnEndObtenerClientesEnClientesViewV1
        End If
        If (Me.onObtenerClientesEnClientesViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerClientesEnClientesViewV1CompletedDelegate = AddressOf Me.OnObtenerClientesEnClientesViewV1Completed
        End If
        ' InvokeAsync calls the begin adapter with the single-element array {solicitud}. When the
        ' operation completes, it runs the end adapter and then posts the completion delegate
        ' together with userState.
        MyBase.InvokeAsync(Me.onBeginObtenerClientesEnClientesViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerClientesEnClientesViewV1Delegate, Me.onObtenerClientesEnClientesViewV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised only by calls started with ObtenerClientesEnAdministrarClientesViewV1Async. The
    ''' blocking and Begin/End calls never raise it.
    ''' </summary>
    Public Event ObtenerClientesEnAdministrarClientesViewV1Completed As System.EventHandler(Of ObtenerClientesEnAdministrarClientesViewV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocks the calling thread until the service replies or the channel fails. Any fault is
    ''' thrown directly to the caller.
    ''' </summary>
    Public Function ObtenerClientesEnAdministrarClientesViewV1(ByVal solicitud As SolicitudObtenerClientesEnAdministrarClientesViewV1) As RespuestaObtenerClientesEnAdministrarClientesViewV1 Implements IPelmeRiaClient.ObtenerClientesEnAdministrarClientesViewV1
        Return Channel.ObtenerClientesEnAdministrarClientesViewV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Starts the channel call and returns an IAsyncResult. The callback, if any, runs when the
    ''' call finishes, and it or the caller must then pass that result to
    ''' EndObtenerClientesEnAdministrarClientesViewV1.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerClientesEnAdministrarClientesViewV1(ByVal solicitud As SolicitudObtenerClientesEnAdministrarClientesViewV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerClientesEnAdministrarClientesViewV1
        Return Channel.BeginObtenerClientesEnAdministrarClientesViewV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerClientesEnAdministrarClientesViewV1(ByVal result As System.IAsyncResult) As RespuestaObtenerClientesEnAdministrarClientesViewV1 Implements IPelmeRiaClient.EndObtenerClientesEnAdministrarClientesViewV1
        Return Channel.EndObtenerClientesEnAdministrarClientesViewV1(result)
    End Function
    
    ''' <summary>
    ''' Slot 0 is the request that ObtenerClientesEnAdministrarClientesViewV1Async placed there. The
    ''' order of inValues must match the array built in that method.
    ''' </summary>
    Private Function OnBeginObtenerClientesEnAdministrarClientesViewV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerClientesEnAdministrarClientesViewV1 = CType(inValues(0),SolicitudObtenerClientesEnAdministrarClientesViewV1)
        Return BeginObtenerClientesEnAdministrarClientesViewV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' The reply goes into a one-element array because InvokeAsync transports results as Object().
    ''' The completion callback reads it back from e.Results.
    ''' </summary>
    Private Function OnEndObtenerClientesEnAdministrarClientesViewV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerClientesEnAdministrarClientesViewV1 = EndObtenerClientesEnAdministrarClientesViewV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Skips building the typed args when ObtenerClientesEnAdministrarClientesViewV1Completed has
    ''' no subscribers; in that case the reply or error is simply dropped.
    ''' </summary>
    Private Sub OnObtenerClientesEnAdministrarClientesViewV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerClientesEnAdministrarClientesViewV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerClientesEnAdministrarClientesViewV1Completed(Me, New ObtenerClientesEnAdministrarClientesViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Shorthand for the overload below with a userState of Nothing.
    ''' </summary>
    Public Sub ObtenerClientesEnAdministrarClientesViewV1Async(ByVal solicitud As SolicitudObtenerClientesEnAdministrarClientesViewV1)
        ObtenerClientesEnAdministrarClientesViewV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' The three delegates are paired with this operation's own adapters. Swapping any of them
    ''' would cast the request or raise the event for a different operation.
    ''' </summary>
    Public Sub ObtenerClientesEnAdministrarClientesViewV1Async(ByVal solicitud As SolicitudObtenerClientesEnAdministrarClientesViewV1, ByVal userState As Object)
        If (Me.onBeginObtenerClientesEnAdministrarClientesViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerClientesEnAdministrarClientesViewV1Delegate = AddressOf Me.OnBeginObtenerClientesEnAdministrarClientesViewV1
        End If
        If (Me.onEndObtenerClientesEnAdministrarClientesViewV1Delegate Is Nothing) Then
            Me.onEndObtenerClientesEnAdministrarClientesViewV1Delegate = AddressOf Me.OnEndObtenerClientesEnAdministrarClientesViewV1
        End If
        If (Me.onObtenerClientesEnAdministrarClientesViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerClientesEnAdministrarClientesViewV1CompletedDelegate = AddressOf Me.OnObtenerClientesEnAdministrarClientesViewV1Completed
        End If
        ' Control returns to the caller at once. The result arrives later through
        ' OnObtenerClientesEnAdministrarClientesViewV1Completed.
        MyBase.InvokeAsync(Me.onBeginObtenerClientesEnAdministrarClientesViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerClientesEnAdministrarClientesViewV1Delegate, Me.onObtenerClientesEnAdministrarClientesViewV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Handlers get ObtenerClientesV1CompletedEventArgs, built from the base args in
    ''' OnObtenerClientesV1Completed.
    ''' </summary>
    Public Event ObtenerClientesV1Completed As System.EventHandler(Of ObtenerClientesV1CompletedEventArgs)
    
    ''' <summary>
    ''' Synchronous form. It shares the channel with the Begin/End and Async forms.
    ''' </summary>
    Public Function ObtenerClientesV1(ByVal solicitud As SolicitudObtenerClientesV1) As RespuestaObtenerClientesV1 Implements IPelmeRiaClient.ObtenerClientesV1
        Return Channel.ObtenerClientesV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Part of the asynchronous pattern behind the ObtenerClientesV1 contract member. The Async
    ''' method reaches this through OnBeginObtenerClientesV1.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerClientesV1(ByVal solicitud As SolicitudObtenerClientesV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerClientesV1
        Return Channel.BeginObtenerClientesV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerClientesV1(ByVal result As System.IAsyncResult) As RespuestaObtenerClientesV1 Implements IPelmeRiaClient.EndObtenerClientesV1
        Return Channel.EndObtenerClientesV1(result)
    End Function
    
    ''' <summary>
    ''' Casts slot 0 back to SolicitudObtenerClientesV1, the type ObtenerClientesV1Async stored
    ''' there.
    ''' </summary>
    Private Function OnBeginObtenerClientesV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerClientesV1 = CType(inValues(0),SolicitudObtenerClientesV1)
        Return BeginObtenerClientesV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Exceptions from EndObtenerClientesV1 propagate into InvokeAsync, which forwards them as the
    ''' completion Error.
    ''' </summary>
    Private Function OnEndObtenerClientesV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerClientesV1 = EndObtenerClientesV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Runs on the context captured at the Async call and raises ObtenerClientesV1Completed with
    ''' the sender set to this proxy.
    ''' </summary>
    Private Sub OnObtenerClientesV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerClientesV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerClientesV1Completed(Me, New ObtenerClientesV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' The userState passed on is Nothing.
    ''' </summary>
    Public Sub ObtenerClientesV1Async(ByVal solicitud As SolicitudObtenerClientesV1)
        ObtenerClientesV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Lazily binds the three adapters for ObtenerClientesV1 before queuing the call through
    ''' InvokeAsync.
    ''' </summary>
    Public Sub ObtenerClientesV1Async(ByVal solicitud As SolicitudObtenerClientesV1, ByVal userState As Object)
        If (Me.onBeginObtenerClientesV1Delegate Is Nothing) Then
            Me.onBeginObtenerClientesV1Delegate = AddressOf Me.OnBeginObtenerClientesV1
        End If
        If (Me.onEndObtenerClientesV1Delegate Is Nothing) Then
            Me.onEndObtenerClientesV1Delegate = AddressOf Me.OnEndObtenerClientesV1
        End If
        If (Me.onObtenerClientesV1CompletedDelegate Is Nothing) Then
            Me.onObtenerClientesV1CompletedDelegate = AddressOf Me.OnObtenerClientesV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerClientesV1Delegate, New Object() {solicitud}, Me.onEndObtenerClientesV1Delegate, Me.onObtenerClientesV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Typed completion event for ObtenerClienteEnActualizarViewV1Async.
    ''' </summary>
    Public Event ObtenerClienteEnActualizarViewV1Completed As System.EventHandler(Of ObtenerClienteEnActualizarViewV1CompletedEventArgs)
    
    ''' <summary>
    ''' Returns the reply for a single client, as the singular operation name and the
    ''' single-request, single-reply signature suggest. It forwards without changing the request.
    ''' </summary>
    Public Function ObtenerClienteEnActualizarViewV1(ByVal solicitud As SolicitudObtenerClienteEnActualizarViewV1) As RespuestaObtenerClienteEnActualizarViewV1 Implements IPelmeRiaClient.ObtenerClienteEnActualizarViewV1
        Return Channel.ObtenerClienteEnActualizarViewV1(solicitud)
    End Function
    
    ''' <summary>
    ''' The caller owns the returned IAsyncResult and must complete it with
    ''' EndObtenerClienteEnActualizarViewV1.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerClienteEnActualizarViewV1(ByVal solicitud As SolicitudObtenerClienteEnActualizarViewV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerClienteEnActualizarViewV1
        Return Channel.BeginObtenerClienteEnActualizarViewV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerClienteEnActualizarViewV1(ByVal result As System.IAsyncResult) As RespuestaObtenerClienteEnActualizarViewV1 Implements IPelmeRiaClient.EndObtenerClienteEnActualizarViewV1
        Return Channel.EndObtenerClienteEnActualizarViewV1(result)
    End Function
    
    ''' <summary>
    ''' Recovers the SolicitudObtenerClienteEnActualizarViewV1 packed by
    ''' ObtenerClienteEnActualizarViewV1Async.
    ''' </summary>
    Private Function OnBeginObtenerClienteEnActualizarViewV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerClienteEnActualizarViewV1 = CType(inValues(0),SolicitudObtenerClienteEnActualizarViewV1)
        Return BeginObtenerClienteEnActualizarViewV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Wraps the reply so that e.Results(0) holds the RespuestaObtenerClienteEnActualizarViewV1.
    ''' </summary>
    Private Function OnEndObtenerClienteEnActualizarViewV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerClienteEnActualizarViewV1 = EndObtenerClienteEnActualizarViewV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Translates the base completion args into ObtenerClienteEnActualizarViewV1CompletedEventArgs,
    ''' but only if a handler is attached.
    ''' </summary>
    Private Sub OnObtenerClienteEnActualizarViewV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerClienteEnActualizarViewV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerClienteEnActualizarViewV1Completed(Me, New ObtenerClienteEnActualizarViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Same as the two-argument overload with no user state.
    ''' </summary>
    Public Sub ObtenerClienteEnActualizarViewV1Async(ByVal solicitud As SolicitudObtenerClienteEnActualizarViewV1)
        ObtenerClienteEnActualizarViewV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Caches the adapters on the first call, then queues the request. The reply is delivered
    ''' through ObtenerClienteEnActualizarViewV1Completed.
    ''' </summary>
    Public Sub ObtenerClienteEnActualizarViewV1Async(ByVal solicitud As SolicitudObtenerClienteEnActualizarViewV1, ByVal userState As Object)
        If (Me.onBeginObtenerClienteEnActualizarViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerClienteEnActualizarViewV1Delegate = AddressOf Me.OnBeginObtenerClienteEnActualizarViewV1
        End If
        If (Me.onEndObtenerClienteEnActualizarViewV1Delegate Is Nothing) Then
            Me.onEndObtenerClienteEnActualizarViewV1Delegate = AddressOf Me.OnEndObtenerClienteEnActualizarViewV1
        End If
        If (Me.onObtenerClienteEnActualizarViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerClienteEnActualizarViewV1CompletedDelegate = AddressOf Me.OnObtenerClienteEnActualizarViewV1Completed
        End If
        ' The request array holds exactly one element, matching the inValues(0) read in
        ' OnBeginObtenerClienteEnActualizarViewV1.
        MyBase.InvokeAsync(Me.onBeginObtenerClienteEnActualizarViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerClienteEnActualizarViewV1Delegate, Me.onObtenerClienteEnActualizarViewV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised when a NuevoClienteV1Async call finishes, successfully or not.
    ''' </summary>
    Public Event NuevoClienteV1Completed As System.EventHandler(Of NuevoClienteV1CompletedEventArgs)
    
    ''' <summary>
    ''' Sends the SolicitudNuevoClienteV1 and waits for RespuestaNuevoClienteV1. It performs no
    ''' local validation of the request.
    ''' </summary>
    Public Function NuevoClienteV1(ByVal solicitud As SolicitudNuevoClienteV1) As RespuestaNuevoClienteV1 Implements IPelmeRiaClient.NuevoClienteV1
        Return Channel.NuevoClienteV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Asynchronous start of NuevoClienteV1. Its completion must be collected with
    ''' EndNuevoClienteV1.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginNuevoClienteV1(ByVal solicitud As SolicitudNuevoClienteV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginNuevoClienteV1
        Return Channel.BeginNuevoClienteV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndNuevoClienteV1(ByVal result As System.IAsyncResult) As RespuestaNuevoClienteV1 Implements IPelmeRiaClient.EndNuevoClienteV1
        Return Channel.EndNuevoClienteV1(result)
    End Function
    
    ''' <summary>
    ''' Adapter used only by NuevoClienteV1Async through InvokeAsync.
    ''' </summary>
    Private Function OnBeginNuevoClienteV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudNuevoClienteV1 = CType(inValues(0),SolicitudNuevoClienteV1)
        Return BeginNuevoClienteV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Packs RespuestaNuevoClienteV1 as the single result for the completion args.
    ''' </summary>
    Private Function OnEndNuevoClienteV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaNuevoClienteV1 = EndNuevoClienteV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Raises NuevoClienteV1Completed with the reply, error, cancellation flag and user state taken
    ''' from InvokeAsync.
    ''' </summary>
    Private Sub OnNuevoClienteV1Completed(ByVal state As Object)
        If (Not (Me.NuevoClienteV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent NuevoClienteV1Completed(Me, New NuevoClienteV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' The userState is Nothing.
    ''' </summary>
    Public Sub NuevoClienteV1Async(ByVal solicitud As SolicitudNuevoClienteV1)
        NuevoClienteV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Follows the same lazy-binding and InvokeAsync sequence as the other Async methods, with
    ''' NuevoClienteV1's adapters.
    ''' </summary>
    Public Sub NuevoClienteV1Async(ByVal solicitud As SolicitudNuevoClienteV1, ByVal userState As Object)
        If (Me.onBeginNuevoClienteV1Delegate Is Nothing) Then
            Me.onBeginNuevoClienteV1Delegate = AddressOf Me.OnBeginNuevoClienteV1
        End If
        If (Me.onEndNuevoClienteV1Delegate Is Nothing) Then
            Me.onEndNuevoClienteV1Delegate = AddressOf Me.OnEndNuevoClienteV1
        End If
        If (Me.onNuevoClienteV1CompletedDelegate Is Nothing) Then
            Me.onNuevoClienteV1CompletedDelegate = AddressOf Me.OnNuevoClienteV1Completed
        End If
        ' Queues the request. NuevoClienteV1Completed reports the outcome.
        MyBase.InvokeAsync(Me.onBeginNuevoClienteV1Delegate, New Object() {solicitud}, Me.onEndNuevoClienteV1Delegate, Me.onNuevoClienteV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Event for the outcome of ModificarClienteV1Async, raised from OnModificarClienteV1Completed.
    ''' </summary>
    Public Event ModificarClienteV1Completed As System.EventHandler(Of ModificarClienteV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking call that sends the modification request and returns the service's reply.
    ''' </summary>
    Public Function ModificarClienteV1(ByVal solicitud As SolicitudModificarClienteV1) As RespuestaModificarClienteV1 Implements IPelmeRiaClient.ModificarClienteV1
        Return Channel.ModificarClienteV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Begins the channel call. The IAsyncResult it returns must be passed to
    ''' EndModificarClienteV1.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginModificarClienteV1(ByVal solicitud As SolicitudModificarClienteV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginModificarClienteV1
        Return Channel.BeginModificarClienteV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Finishes the call begun by BeginModificarClienteV1, and rethrows any failure from the
    ''' channel.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndModificarClienteV1(ByVal result As System.IAsyncResult) As RespuestaModificarClienteV1 Implements IPelmeRiaClient.EndModificarClienteV1
        Return Channel.EndModificarClienteV1(result)
    End Function
    
    ''' <summary>
    ''' Unpacks the SolicitudModificarClienteV1 from slot 0 of the array given to InvokeAsync.
    ''' </summary>
    Private Function OnBeginModificarClienteV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudModificarClienteV1 = CType(inValues(0),SolicitudModificarClienteV1)
        Return BeginModificarClienteV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Returns the reply as a one-element array for InvokeAsync.
    ''' </summary>
    Private Function OnEndModificarClienteV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaModificarClienteV1 = EndModificarClienteV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Builds ModificarClienteV1CompletedEventArgs from the base args when a handler is attached.
    ''' </summary>
    Private Sub OnModificarClienteV1Completed(ByVal state As Object)
        If (Not (Me.ModificarClienteV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ModificarClienteV1Completed(Me, New ModificarClienteV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Delegates to the overload that takes a userState, passing Nothing.
    ''' </summary>
    Public Sub ModificarClienteV1Async(ByVal solicitud As SolicitudModificarClienteV1)
        ModificarClienteV1Async(solicitud, Nothing)
    End Sub
    
End Class
