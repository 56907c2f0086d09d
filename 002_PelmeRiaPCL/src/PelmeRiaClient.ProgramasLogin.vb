' Forwards client, client-program and login operations to the service channel held by ClientBase,
' offering for most of them a blocking call, a Begin/End pair and an event-driven Async call. The
' event path runs in a fixed order: the Async method caches three delegates and hands them to
' InvokeAsync, which calls the OnBegin adapter with the packed request array, then the OnEnd
' adapter to box the reply, then the OnCompleted handler that raises the matching Completed event.
' Besides the channel, the cached delegate fields and the event backing fields are the state these
' methods share. Each request travels as element 0 of an object array between InvokeAsync and the
' adapters.
Imports System.ServiceModel
Imports System.ComponentModel

Partial Public Class PelmeRiaClient
    Inherits System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient)
    Implements PelmeRia.PCL.IPelmeRiaClient
    
    ''' <summary>
    ''' Event-driven form of ModificarClienteV1: it returns at once, and the outcome arrives later
    ''' through the completion delegate, carrying userState back unchanged so a caller can tell
    ''' overlapping requests apart.
    ''' </summary>
    Public Sub ModificarClienteV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudModificarClienteV1, ByVal userState As Object)
        ' Each delegate is built on the first call and reused afterwards, so repeated calls
        ' allocate no new delegates; the three checks are independent, so all three are set before
        ' InvokeAsync runs.
        If (Me.onBeginModificarClienteV1Delegate Is Nothing) Then
            Me.onBeginModificarClienteV1Delegate = AddressOf Me.OnBeginModificarClienteV1
        End If
        If (Me.onEndModificarClienteV1Delegate Is Nothing) Then
            Me.onEndModificarClienteV1Delegate = AddressOf Me.OnEndModificarClienteV1
        End If
        If (Me.onModificarClienteV1CompletedDelegate Is Nothing) Then
            Me.onModificarClienteV1CompletedDelegate = AddressOf Me.OnModificarClienteV1Completed
        End If
        ' InvokeAsync starts the Begin delegate with the packed request, runs the End delegate
        ' when the call finishes, then posts the completion delegate with an
        ' InvokeAsyncCompletedEventArgs; the request must stay at index 0 because the OnBegin
        ' adapter reads it from there.
        MyBase.InvokeAsync(Me.onBeginModificarClienteV1Delegate, New Object() {solicitud}, Me.onEndModificarClienteV1Delegate, Me.onModificarClienteV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised once per EliminarClienteV1Async call after the reply or failure is known; its args
    ''' wrap the one-element array built by OnEndEliminarClienteV1.
    ''' </summary>
    Public Event EliminarClienteV1Completed As EventHandler(Of EliminarClienteV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking call: waits on the channel for the reply, and a communication or service fault
    ''' surfaces here as an exception rather than in event args.
    ''' </summary>
    Public Function EliminarClienteV1(ByVal solicitud As SolicitudEliminarClienteV1) As RespuestaEliminarClienteV1 Implements IPelmeRiaClient.EliminarClienteV1
        Return MyBase.Channel.EliminarClienteV1(solicitud)
    End Function
    
    ''' <summary>
    ''' The attribute only hides this from normal IntelliSense listings; callback and asyncState
    ''' pass straight to the channel, and the returned IAsyncResult must later be given to
    ''' EndEliminarClienteV1.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginEliminarClienteV1(ByVal solicitud As SolicitudEliminarClienteV1, ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginEliminarClienteV1
        Return MyBase.Channel.BeginEliminarClienteV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Takes the IAsyncResult from BeginEliminarClienteV1; a failed call throws here, and on the
    ''' event path InvokeAsync catches that exception and reports it through Error.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndEliminarClienteV1(ByVal result As IAsyncResult) As RespuestaEliminarClienteV1 Implements IPelmeRiaClient.EndEliminarClienteV1
        Return MyBase.Channel.EndEliminarClienteV1(result)
    End Function
    
    ''' <summary>
    ''' Adapter with the signature InvokeAsync expects: it receives the object array built in
    ''' EliminarClienteV1Async and unpacks the typed request before starting the channel call.
    ''' </summary>
    Private Function OnBeginEliminarClienteV1(ByVal inValues As Object(), ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult
        ' The cast throws if element 0 holds another type; a Nothing element passes the cast and
        ' is sent as is.
        Dim solicitud As SolicitudEliminarClienteV1 = CType(inValues(0),SolicitudEliminarClienteV1)
        Return Me.BeginEliminarClienteV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Finishes the call and boxes the typed reply, because InvokeAsync carries results as an
    ''' object array.
    ''' </summary>
    Private Function OnEndEliminarClienteV1(ByVal result As IAsyncResult) As Object()
        Dim retVal As RespuestaEliminarClienteV1 = Me.EndEliminarClienteV1(result)
        ' The array becomes the Results later copied into the event args; for example a reply r
        ' becomes {r}.
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Completion callback from InvokeAsync; state is the InvokeAsyncCompletedEventArgs it built,
    ''' posted through the context captured when the Async call started.
    ''' </summary>
    Private Sub OnEliminarClienteV1Completed(ByVal state As Object)
        ' EliminarClienteV1CompletedEvent is the backing field VB generates for the event; testing
        ' it skips the cast and the args allocation when nobody has subscribed.
        If (Not (Me.EliminarClienteV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state,InvokeAsyncCompletedEventArgs)
            ' Copies results, error, cancelled flag and user state into the typed args; when End
            ' threw, the exception arrives in Error instead of a reply, so handlers should check
            ' Error first.
            RaiseEvent EliminarClienteV1Completed(Me, New EliminarClienteV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Convenience overload: passes Nothing as userState, so handlers see Nothing in UserState.
    ''' </summary>
    Public Sub EliminarClienteV1Async(ByVal solicitud As SolicitudEliminarClienteV1)
        Me.EliminarClienteV1Async(solicitud, Nothing)
    End Sub
    
    Public Sub EliminarClienteV1Async(ByVal solicitud As SolicitudEliminarClienteV1, ByVal userState As Object)
        If (Me.onBeginEliminarClienteV1Delegate Is Nothing) Then
            Me.onBeginEliminarClienteV1Delegate = AddressOf Me.OnBeginEliminarClienteV1
        End If
        If (Me.onEndEliminarClienteV1Delegate Is Nothing) Then
            Me.onEndEliminarClienteV1Delegate = AddressOf Me.OnEndEliminarClienteV1
        End If
        If (Me.onEliminarClienteV1CompletedDelegate Is Nothing) Then
            Me.onEliminarClienteV1CompletedDelegate = AddressOf Me.OnEliminarClienteV1Completed
        End If
        ' For example, EliminarClienteV1Async(s, 7) sends {s} to OnBeginEliminarClienteV1, and the
        ' Completed event later reports the reply with UserState = 7.
        MyBase.InvokeAsync(Me.onBeginEliminarClienteV1Delegate, New Object() {solicitud}, Me.onEndEliminarClienteV1Delegate, Me.onEliminarClienteV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Fires only on the event path through NuevoClienteProgramaV1Async, never for the blocking
    ''' call or a direct Begin/End pair.
    ''' </summary>
    Public Event NuevoClienteProgramaV1Completed As EventHandler(Of NuevoClienteProgramaV1CompletedEventArgs)
    
    ''' <summary>
    ''' Same channel forwarding as the other blocking calls; the caller's thread waits until the
    ''' reply or fault arrives.
    ''' </summary>
    Public Function NuevoClienteProgramaV1(ByVal solicitud As SolicitudNuevoClienteProgramaV1) As RespuestaNuevoClienteProgramaV1 Implements IPelmeRiaClient.NuevoClienteProgramaV1
        Return MyBase.Channel.NuevoClienteProgramaV1(solicitud)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginNuevoClienteProgramaV1(ByVal solicitud As SolicitudNuevoClienteProgramaV1, ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginNuevoClienteProgramaV1
        Return MyBase.Channel.BeginNuevoClienteProgramaV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndNuevoClienteProgramaV1(ByVal result As IAsyncResult) As RespuestaNuevoClienteProgramaV1 Implements IPelmeRiaClient.EndNuevoClienteProgramaV1
        Return MyBase.Channel.EndNuevoClienteProgramaV1(result)
    End Function
    
    ''' <summary>
    ''' Unpacks the request placed at index 0 by NuevoClienteProgramaV1Async and starts the channel
    ''' call with the callback InvokeAsync supplies.
    ''' </summary>
    Private Function OnBeginNuevoClienteProgramaV1(ByVal inValues As Object(), ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudNuevoClienteProgramaV1 = CType(inValues(0),SolicitudNuevoClienteProgramaV1)
        Return Me.BeginNuevoClienteProgramaV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Any exception from EndNuevoClienteProgramaV1 propagates out of this adapter, and InvokeAsync
    ''' turns it into the Error of the completion args.
    ''' </summary>
    Private Function OnEndNuevoClienteProgramaV1(ByVal result As IAsyncResult) As Object()
        Dim retVal As RespuestaNuevoClienteProgramaV1 = Me.EndNuevoClienteProgramaV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Runs on the context captured at the start of the Async call, so handlers may touch objects
    ''' bound to that context.
    ''' </summary>
    Private Sub OnNuevoClienteProgramaV1Completed(ByVal state As Object)
        If (Not (Me.NuevoClienteProgramaV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state,InvokeAsyncCompletedEventArgs)
            RaiseEvent NuevoClienteProgramaV1Completed(Me, New NuevoClienteProgramaV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Sub NuevoClienteProgramaV1Async(ByVal solicitud As SolicitudNuevoClienteProgramaV1)
        Me.NuevoClienteProgramaV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Each operation keeps its own three delegate fields, so the first call to one operation does
    ''' not build delegates for another.
    ''' </summary>
    Public Sub NuevoClienteProgramaV1Async(ByVal solicitud As SolicitudNuevoClienteProgramaV1, ByVal userState As Object)
        If (Me.onBeginNuevoClienteProgramaV1Delegate Is Nothing) Then
            Me.onBeginNuevoClienteProgramaV1Delegate = AddressOf Me.OnBeginNuevoClienteProgramaV1
        End If
        If (Me.onEndNuevoClienteProgramaV1Delegate Is Nothing) Then
            Me.onEndNuevoClienteProgramaV1Delegate = AddressOf Me.OnEndNuevoClienteProgramaV1
        End If
        If (Me.onNuevoClienteProgramaV1CompletedDelegate Is Nothing) Then
            Me.onNuevoClienteProgramaV1CompletedDelegate = AddressOf Me.OnNuevoClienteProgramaV1Completed
        End If
        ' The request array is created per call, so concurrent calls do not share inValues.
        MyBase.InvokeAsync(Me.onBeginNuevoClienteProgramaV1Delegate, New Object() {solicitud}, Me.onEndNuevoClienteProgramaV1Delegate, Me.onNuevoClienteProgramaV1CompletedDelegate, userState)
    End Sub
    
    Public Event ModificarClienteProgramaV1Completed As EventHandler(Of ModificarClienteProgramaV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking forwarder to the channel for ModificarClienteProgramaV1.
    ''' </summary>
    Public Function ModificarClienteProgramaV1(ByVal solicitud As SolicitudModificarClienteProgramaV1) As RespuestaModificarClienteProgramaV1 Implements IPelmeRiaClient.ModificarClienteProgramaV1
        Return MyBase.Channel.ModificarClienteProgramaV1(solicitud)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginModificarClienteProgramaV1(ByVal solicitud As SolicitudModificarClienteProgramaV1, ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginModificarClienteProgramaV1
        Return MyBase.Channel.BeginModificarClienteProgramaV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndModificarClienteProgramaV1(ByVal result As IAsyncResult) As RespuestaModificarClienteProgramaV1 Implements IPelmeRiaClient.EndModificarClienteProgramaV1
        Return MyBase.Channel.EndModificarClienteProgramaV1(result)
    End Function
    
    ''' <summary>
    ''' Same unpacking contract as the other OnBegin adapters: index 0 must hold a
    ''' SolicitudModificarClienteProgramaV1 or Nothing.
    ''' </summary>
    Private Function OnBeginModificarClienteProgramaV1(ByVal inValues As Object(), ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudModificarClienteProgramaV1 = CType(inValues(0),SolicitudModificarClienteProgramaV1)
        Return Me.BeginModificarClienteProgramaV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Boxes the typed reply so InvokeAsync can pass it on as Results.
    ''' </summary>
    Private Function OnEndModificarClienteProgramaV1(ByVal result As IAsyncResult) As Object()
        Dim retVal As RespuestaModificarClienteProgramaV1 = Me.EndModificarClienteProgramaV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Without subscribers the completion is dropped silently; the reply and any error are
    ''' discarded.
    ''' </summary>
    Private Sub OnModificarClienteProgramaV1Completed(ByVal state As Object)
        If (Not (Me.ModificarClienteProgramaV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state,InvokeAsyncCompletedEventArgs)
            RaiseEvent ModificarClienteProgramaV1Completed(Me, New ModificarClienteProgramaV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Sub ModificarClienteProgramaV1Async(ByVal solicitud As SolicitudModificarClienteProgramaV1)
        Me.ModificarClienteProgramaV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Lazily caches the three delegates, then hands them to InvokeAsync with the packed request.
    ''' </summary>
    Public Sub ModificarClienteProgramaV1Async(ByVal solicitud As SolicitudModificarClienteProgramaV1, ByVal userState As Object)
        If (Me.onBeginModificarClienteProgramaV1Delegate Is Nothing) Then
            Me.onBeginModificarClienteProgramaV1Delegate = AddressOf Me.OnBeginModificarClienteProgramaV1
        End If
        If (Me.onEndModificarClienteProgramaV1Delegate Is Nothing) Then
            Me.onEndModificarClienteProgramaV1Delegate = AddressOf Me.OnEndModificarClienteProgramaV1
        End If
        If (Me.onModificarClienteProgramaV1CompletedDelegate Is Nothing) Then
            Me.onModificarClienteProgramaV1CompletedDelegate = AddressOf Me.OnModificarClienteProgramaV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginModificarClienteProgramaV1Delegate, New Object() {solicitud}, Me.onEndModificarClienteProgramaV1Delegate, Me.onModificarClienteProgramaV1CompletedDelegate, userState)
    End Sub
    
    Public Event EliminarClienteProgramaV1Completed As EventHandler(Of EliminarClienteProgramaV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking forwarder; faults throw to the caller.
    ''' </summary>
    Public Function EliminarClienteProgramaV1(ByVal solicitud As SolicitudEliminarClienteProgramaV1) As RespuestaEliminarClienteProgramaV1 Implements IPelmeRiaClient.EliminarClienteProgramaV1
        Return MyBase.Channel.EliminarClienteProgramaV1(solicitud)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginEliminarClienteProgramaV1(ByVal solicitud As SolicitudEliminarClienteProgramaV1, ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginEliminarClienteProgramaV1
        Return MyBase.Channel.BeginEliminarClienteProgramaV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndEliminarClienteProgramaV1(ByVal result As IAsyncResult) As RespuestaEliminarClienteProgramaV1 Implements IPelmeRiaClient.EndEliminarClienteProgramaV1
        Return MyBase.Channel.EndEliminarClienteProgramaV1(result)
    End Function
    
    ''' <summary>
    ''' Reads inValues(0) as the typed request; a different type at that index throws an invalid
    ''' cast.
    ''' </summary>
    Private Function OnBeginEliminarClienteProgramaV1(ByVal inValues As Object(), ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudEliminarClienteProgramaV1 = CType(inValues(0),SolicitudEliminarClienteProgramaV1)
        Return Me.BeginEliminarClienteProgramaV1(solicitud, callback, asyncState)
    End Function
    
    Private Function OnEndEliminarClienteProgramaV1(ByVal result As IAsyncResult) As Object()
        Dim retVal As RespuestaEliminarClienteProgramaV1 = Me.EndEliminarClienteProgramaV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Wraps InvokeAsync's generic args into the operation-specific args type before raising the
    ''' event.
    ''' </summary>
    Private Sub OnEliminarClienteProgramaV1Completed(ByVal state As Object)
        If (Not (Me.EliminarClienteProgramaV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state,InvokeAsyncCompletedEventArgs)
            RaiseEvent EliminarClienteProgramaV1Completed(Me, New EliminarClienteProgramaV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Sub EliminarClienteProgramaV1Async(ByVal solicitud As SolicitudEliminarClienteProgramaV1)
        Me.EliminarClienteProgramaV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Same sequence as the other Async methods: cache delegates, pack {solicitud}, call
    ''' InvokeAsync with userState.
    ''' </summary>
    Public Sub EliminarClienteProgramaV1Async(ByVal solicitud As SolicitudEliminarClienteProgramaV1, ByVal userState As Object)
        If (Me.onBeginEliminarClienteProgramaV1Delegate Is Nothing) Then
            Me.onBeginEliminarClienteProgramaV1Delegate = AddressOf Me.OnBeginEliminarClienteProgramaV1
        End If
        If (Me.onEndEliminarClienteProgramaV1Delegate Is Nothing) Then
            Me.onEndEliminarClienteProgramaV1Delegate = AddressOf Me.OnEndEliminarClienteProgramaV1
        End If
        If (Me.onEliminarClienteProgramaV1CompletedDelegate Is Nothing) Then
            Me.onEliminarClienteProgramaV1CompletedDelegate = AddressOf Me.OnEliminarClienteProgramaV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginEliminarClienteProgramaV1Delegate, New Object() {solicitud}, Me.onEndEliminarClienteProgramaV1Delegate, Me.onEliminarClienteProgramaV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised after LoginV1Async finishes, with the RespuestaLoginV1 reached through the args or an
    ''' Error if the call failed.
    ''' </summary>
    Public Event LoginV1Completed As EventHandler(Of LoginV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking login call forwarded to the channel; it returns the RespuestaLoginV1 or throws.
    ''' </summary>
    Public Function LoginV1(ByVal solicitud As SolicitudLoginV1) As RespuestaLoginV1 Implements IPelmeRiaClient.LoginV1
        Return MyBase.Channel.LoginV1(solicitud)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginLoginV1(ByVal solicitud As SolicitudLoginV1, ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginLoginV1
        Return MyBase.Channel.BeginLoginV1(solicitud, callback, asyncState)
    End Function
    
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndLoginV1(ByVal result As IAsyncResult) As RespuestaLoginV1 Implements IPelmeRiaClient.EndLoginV1
        Return MyBase.Channel.EndLoginV1(result)
    End Function
    
    ''' <summary>
    ''' InvokeAsync calls this with the array {solicitud} built in LoginV1Async, so index 0 is the
    ''' login request.
    ''' </summary>
    Private Function OnBeginLoginV1(ByVal inValues As Object(), ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudLoginV1 = CType(inValues(0),SolicitudLoginV1)
        Return Me.BeginLoginV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' The single-element array is what LoginV1CompletedEventArgs receives as Results.
    ''' </summary>
    Private Function OnEndLoginV1(ByVal result As IAsyncResult) As Object()
        Dim retVal As RespuestaLoginV1 = Me.EndLoginV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Checks for subscribers before casting state and allocating the typed args.
    ''' </summary>
    Private Sub OnLoginV1Completed(ByVal state As Object)
        If (Not (Me.LoginV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state,InvokeAsyncCompletedEventArgs)
            RaiseEvent LoginV1Completed(Me, New LoginV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Sub LoginV1Async(ByVal solicitud As SolicitudLoginV1)
        Me.LoginV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' For example, LoginV1Async(req, "a") packs {req}, OnEndLoginV1 turns reply r into {r}, and
    ''' LoginV1Completed receives Results {r} and UserState "a".
    ''' </summary>
    Public Sub LoginV1Async(ByVal solicitud As SolicitudLoginV1, ByVal userState As Object)
        If (Me.onBeginLoginV1Delegate Is Nothing) Then
            Me.onBeginLoginV1Delegate = AddressOf Me.OnBeginLoginV1
        End If
        If (Me.onEndLoginV1Delegate Is Nothing) Then
            Me.onEndLoginV1Delegate = AddressOf Me.OnEndLoginV1
        End If
        If (Me.onLoginV1CompletedDelegate Is Nothing) Then
            Me.onLoginV1CompletedDelegate = AddressOf Me.OnLoginV1Completed
        End If
        ' userState is not sent to the service; InvokeAsync holds it and returns it in the
        ' completion args.
        MyBase.InvokeAsync(Me.onBeginLoginV1Delegate, New Object() {solicitud}, Me.onEndLoginV1Delegate, Me.onLoginV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Completion event typed for ObtenerContraseniaRedV1 replies, declared alongside the other
    ''' operations' events.
    ''' </summary>
    Public Event ObtenerContraseniaRedV1Completed As EventHandler(Of ObtenerContraseniaRedV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking forwarder to the channel for ObtenerContraseniaRedV1.
    ''' </summary>
    Public Function ObtenerContraseniaRedV1(ByVal solicitud As SolicitudObtenerContraseniaRedV1) As RespuestaObtenerContraseniaRedV1 Implements IPelmeRiaClient.ObtenerContraseniaRedV1
        Return MyBase.Channel.ObtenerContraseniaRedV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Begin half of the pair; the returned IAsyncResult must be passed to
    ''' EndObtenerContraseniaRedV1.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerContraseniaRedV1(ByVal solicitud As SolicitudObtenerContraseniaRedV1, ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginObtenerContraseniaRedV1
        Return MyBase.Channel.BeginObtenerContraseniaRedV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Completes the call started by BeginObtenerContraseniaRedV1 and throws if it failed.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerContraseniaRedV1(ByVal result As IAsyncResult) As RespuestaObtenerContraseniaRedV1 Implements IPelmeRiaClient.EndObtenerContraseniaRedV1
        Return MyBase.Channel.EndObtenerContraseniaRedV1(result)
    End Function
    
    ''' <summary>
    ''' Adapter in the form InvokeAsync expects, unpacking the request from index 0 before starting
    ''' the channel call.
    ''' </summary>
    Private Function OnBeginObtenerContraseniaRedV1(ByVal inValues As Object(), ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudObtenerContraseniaRedV1 = CType(inValues(0),SolicitudObtenerContraseniaRedV1)
        Return Me.BeginObtenerContraseniaRedV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Boxes the typed reply into a one-element array in the shape InvokeAsync passes on as
    ''' Results.
    ''' </summary>
    Private Function OnEndObtenerContraseniaRedV1(ByVal result As IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerContraseniaRedV1 = Me.EndObtenerContraseniaRedV1(result)
        Return New Object() {retVal}
    End Function
    
End Class
