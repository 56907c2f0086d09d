' Offers the service's transaction, changelog and client-view operations in up to three styles: a
' blocking call, a Begin/End pair that forwards straight to the channel, and an event-based Async
' method. Each Async method hands ClientBase.InvokeAsync three delegates for one operation.
' InvokeAsync first calls the OnBegin helper, which unpacks the request from a one-slot object
' array and calls Begin. It then calls the OnEnd helper, which calls End and wraps the response in
' a one-slot array, and finally the completed helper, which turns the
' InvokeAsyncCompletedEventArgs into that operation's typed Completed event. Each delegate field
' is created on first use and reused by later calls on the same client.
Imports System.ComponentModel
Imports System.ServiceModel

Partial Public Class PelmeRiaClient
    Inherits ClientBase(Of IPelmeRiaClient)
    Implements IPelmeRiaClient

    ''' <summary>
    ''' Starts the confirmation call and returns at once without waiting for the service. The
    ''' outcome reaches the caller only through the completed handler, and userState is carried
    ''' unchanged into the event args so that several calls in flight can be told apart.
    ''' </summary>
    Public Overloads Sub ConfirmarTransaccionRalraLorV1Async(solicitud As SolicitudConfirmarTransaccionRalraLorV1, userState As Object)
        ' Each of the three delegates is built on the first Async call and then kept on the
        ' instance, so repeated calls on the same client reuse the same delegate objects instead
        ' of allocating new ones.
        If (Me.onBeginConfirmarTransaccionRalraLorV1Delegate Is Nothing) Then
            Me.onBeginConfirmarTransaccionRalraLorV1Delegate = AddressOf Me.OnBeginConfirmarTransaccionRalraLorV1
        End If
        If (Me.onEndConfirmarTransaccionRalraLorV1Delegate Is Nothing) Then
            Me.onEndConfirmarTransaccionRalraLorV1Delegate = AddressOf Me.OnEndConfirmarTransaccionRalraLorV1
        End If
        If (Me.onConfirmarTransaccionRalraLorV1CompletedDelegate Is Nothing) Then
            Me.onConfirmarTransaccionRalraLorV1CompletedDelegate = AddressOf Me.OnConfirmarTransaccionRalraLorV1Completed
        End If
        ' InvokeAsync runs the begin delegate with the request array and calls the end delegate
        ' when the channel completes. It then calls the completed delegate with an
        ' InvokeAsyncCompletedEventArgs, and an exception thrown by the end step arrives in that
        ' args' Error rather than being thrown to this caller.
        MyBase.InvokeAsync(Me.onBeginConfirmarTransaccionRalraLorV1Delegate, New Object() {solicitud}, Me.onEndConfirmarTransaccionRalraLorV1Delegate, Me.onConfirmarTransaccionRalraLorV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Raised once per ObtenerTransaccionesRalraLorV1Async call that has subscribers, whether the
    ''' call succeeded, failed or was cancelled.
    ''' </summary>
    Public Event ObtenerTransaccionesRalraLorV1Completed As EventHandler(Of ObtenerTransaccionesRalraLorV1CompletedEventArgs)
    ''' <summary>
    ''' The calling thread waits for the service response. Nothing here catches, so any exception
    ''' from the channel, such as a communication failure or a service fault, propagates straight to
    ''' the caller.
    ''' </summary>
    Public Function ObtenerTransaccionesRalraLorV1(solicitud As SolicitudObtenerTransaccionesRalraLorV1) As RespuestaObtenerTransaccionesRalraLorV1 Implements IPelmeRiaClient.ObtenerTransaccionesRalraLorV1
        Return MyBase.Channel.ObtenerTransaccionesRalraLorV1(solicitud)
    End Function

    ''' <summary>
    ''' The Advanced setting keeps this out of default IntelliSense lists.
    ''' OnBeginObtenerTransaccionesRalraLorV1 calls this raw begin step, and the IAsyncResult it
    ''' returns must later go to EndObtenerTransaccionesRalraLorV1 to obtain the response or the
    ''' exception.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function BeginObtenerTransaccionesRalraLorV1(solicitud As SolicitudObtenerTransaccionesRalraLorV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginObtenerTransaccionesRalraLorV1
        Return MyBase.Channel.BeginObtenerTransaccionesRalraLorV1(solicitud, callback, asyncState)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function EndObtenerTransaccionesRalraLorV1(result As IAsyncResult) As RespuestaObtenerTransaccionesRalraLorV1 Implements IPelmeRiaClient.EndObtenerTransaccionesRalraLorV1
        ' The result must be the IAsyncResult returned by BeginObtenerTransaccionesRalraLorV1 for
        ' this client.
        Return MyBase.Channel.EndObtenerTransaccionesRalraLorV1(result)
    End Function

    ''' <summary>
    ''' Adapts to the signature InvokeAsync expects, which passes arguments only as an untyped
    ''' object array, so the request travels as element 0.
    ''' </summary>
    Private Function OnBeginObtenerTransaccionesRalraLorV1(inValues() As Object, callback As AsyncCallback, asyncState As Object) As IAsyncResult
        ' CType throws InvalidCastException if slot 0 holds another type, while a Nothing request
        ' passes through as Nothing.
        Dim solicitud As SolicitudObtenerTransaccionesRalraLorV1 = CType(inValues(0), SolicitudObtenerTransaccionesRalraLorV1)
        Return Me.BeginObtenerTransaccionesRalraLorV1(solicitud, callback, asyncState)
    End Function

    Private Function OnEndObtenerTransaccionesRalraLorV1(result As IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerTransaccionesRalraLorV1 = Me.EndObtenerTransaccionesRalraLorV1(result)
        ' This one-element array becomes e.Results, which is handed to the completed event args in
        ' OnObtenerTransaccionesRalraLorV1Completed.
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' Called once InvokeAsync finishes, and state is the InvokeAsyncCompletedEventArgs it built,
    ''' passed in as Object.
    ''' </summary>
    Private Sub OnObtenerTransaccionesRalraLorV1Completed(state As Object)
        ' The event's hidden backing field is Nothing while no handler is attached. With no
        ' subscribers the typed args are never built and the response is simply dropped.
        If (Not (Me.ObtenerTransaccionesRalraLorV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            ' For a response r, e.Results is {r}. The Error and Cancelled flags and the caller's
            ' UserState travel unchanged beside it, so handlers should check them before trusting
            ' the result.
            RaiseEvent ObtenerTransaccionesRalraLorV1Completed(Me, New ObtenerTransaccionesRalraLorV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Passes Nothing as userState, so handlers see e.UserState as Nothing and cannot tell
    ''' concurrent calls apart by it.
    ''' </summary>
    Public Overloads Sub ObtenerTransaccionesRalraLorV1Async(solicitud As SolicitudObtenerTransaccionesRalraLorV1)
        Me.ObtenerTransaccionesRalraLorV1Async(solicitud, Nothing)
    End Sub

    Public Overloads Sub ObtenerTransaccionesRalraLorV1Async(solicitud As SolicitudObtenerTransaccionesRalraLorV1, userState As Object)
        If (Me.onBeginObtenerTransaccionesRalraLorV1Delegate Is Nothing) Then
            Me.onBeginObtenerTransaccionesRalraLorV1Delegate = AddressOf Me.OnBeginObtenerTransaccionesRalraLorV1
        End If
        If (Me.onEndObtenerTransaccionesRalraLorV1Delegate Is Nothing) Then
            Me.onEndObtenerTransaccionesRalraLorV1Delegate = AddressOf Me.OnEndObtenerTransaccionesRalraLorV1
        End If
        If (Me.onObtenerTransaccionesRalraLorV1CompletedDelegate Is Nothing) Then
            Me.onObtenerTransaccionesRalraLorV1CompletedDelegate = AddressOf Me.OnObtenerTransaccionesRalraLorV1Completed
        End If
        ' The request is packed into slot 0, which OnBeginObtenerTransaccionesRalraLorV1 reads
        ' back.
        MyBase.InvokeAsync(Me.onBeginObtenerTransaccionesRalraLorV1Delegate, New Object() {solicitud}, Me.onEndObtenerTransaccionesRalraLorV1Delegate, Me.onObtenerTransaccionesRalraLorV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' InvokeAsync posts completion through the synchronization context it captured when the Async
    ''' call began, so in a UI application handlers of this event run on the UI thread.
    ''' </summary>
    Public Event ObtenerChangelogsV1Completed As EventHandler(Of ObtenerChangelogsV1CompletedEventArgs)
    ''' <summary>
    ''' Forwards the request unchanged to the channel and blocks until the response, or an
    ''' exception, comes back.
    ''' </summary>
    Public Function ObtenerChangelogsV1(solicitud As SolicitudObtenerChangelogsV1) As RespuestaObtenerChangelogsV1 Implements IPelmeRiaClient.ObtenerChangelogsV1
        Return MyBase.Channel.ObtenerChangelogsV1(solicitud)
    End Function

    ''' <summary>
    ''' The caller owns the returned IAsyncResult and must pair it with EndObtenerChangelogsV1 on
    ''' this same client.
    ''' </summary>
    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function BeginObtenerChangelogsV1(solicitud As SolicitudObtenerChangelogsV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginObtenerChangelogsV1
        Return MyBase.Channel.BeginObtenerChangelogsV1(solicitud, callback, asyncState)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function EndObtenerChangelogsV1(result As IAsyncResult) As RespuestaObtenerChangelogsV1 Implements IPelmeRiaClient.EndObtenerChangelogsV1
        Return MyBase.Channel.EndObtenerChangelogsV1(result)
    End Function

    ''' <summary>
    ''' Reads the request that ObtenerChangelogsV1Async packed into slot 0, so the slot position
    ''' here must match that packing.
    ''' </summary>
    Private Function OnBeginObtenerChangelogsV1(inValues() As Object, callback As AsyncCallback, asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudObtenerChangelogsV1 = CType(inValues(0), SolicitudObtenerChangelogsV1)
        Return Me.BeginObtenerChangelogsV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Any exception from EndObtenerChangelogsV1 escapes this helper and is captured by InvokeAsync
    ''' as the completed args' Error.
    ''' </summary>
    Private Function OnEndObtenerChangelogsV1(result As IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerChangelogsV1 = Me.EndObtenerChangelogsV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' Translates the untyped completion state into the ObtenerChangelogsV1Completed event, but
    ''' only when a handler exists at completion time.
    ''' </summary>
    Private Sub OnObtenerChangelogsV1Completed(state As Object)
        If (Not (Me.ObtenerChangelogsV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerChangelogsV1Completed(Me, New ObtenerChangelogsV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' The request is sent as usual, with Nothing as the state handed back to handlers.
    ''' </summary>
    Public Overloads Sub ObtenerChangelogsV1Async(solicitud As SolicitudObtenerChangelogsV1)
        Me.ObtenerChangelogsV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' As an example, calling this with request q and state "a" packs {q}, and
    ''' OnBeginObtenerChangelogsV1 casts slot 0 back to q. The response r comes back as {r}, and
    ''' handlers receive Results {r} with UserState "a".
    ''' </summary>
    Public Overloads Sub ObtenerChangelogsV1Async(solicitud As SolicitudObtenerChangelogsV1, userState As Object)
        If (Me.onBeginObtenerChangelogsV1Delegate Is Nothing) Then
            Me.onBeginObtenerChangelogsV1Delegate = AddressOf Me.OnBeginObtenerChangelogsV1
        End If
        If (Me.onEndObtenerChangelogsV1Delegate Is Nothing) Then
            Me.onEndObtenerChangelogsV1Delegate = AddressOf Me.OnEndObtenerChangelogsV1
        End If
        If (Me.onObtenerChangelogsV1CompletedDelegate Is Nothing) Then
            Me.onObtenerChangelogsV1CompletedDelegate = AddressOf Me.OnObtenerChangelogsV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerChangelogsV1Delegate, New Object() {solicitud}, Me.onEndObtenerChangelogsV1Delegate, Me.onObtenerChangelogsV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Whether handlers exist is checked when the call finishes, so a handler attached after
    ''' NuevoChangelogV1Async starts still receives that completion.
    ''' </summary>
    Public Event NuevoChangelogV1Completed As EventHandler(Of NuevoChangelogV1CompletedEventArgs)
    ''' <summary>
    ''' Exceptions from the channel reach the caller directly, the same as in the other blocking
    ''' methods.
    ''' </summary>
    Public Function NuevoChangelogV1(solicitud As SolicitudNuevoChangelogV1) As RespuestaNuevoChangelogV1 Implements IPelmeRiaClient.NuevoChangelogV1
        Return MyBase.Channel.NuevoChangelogV1(solicitud)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function BeginNuevoChangelogV1(solicitud As SolicitudNuevoChangelogV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginNuevoChangelogV1
        Return MyBase.Channel.BeginNuevoChangelogV1(solicitud, callback, asyncState)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function EndNuevoChangelogV1(result As IAsyncResult) As RespuestaNuevoChangelogV1 Implements IPelmeRiaClient.EndNuevoChangelogV1
        Return MyBase.Channel.EndNuevoChangelogV1(result)
    End Function

    ''' <summary>
    ''' Unpacks slot 0 of the array that NuevoChangelogV1Async built and starts the channel call
    ''' with InvokeAsync's own callback and state.
    ''' </summary>
    Private Function OnBeginNuevoChangelogV1(inValues() As Object, callback As AsyncCallback, asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudNuevoChangelogV1 = CType(inValues(0), SolicitudNuevoChangelogV1)
        Return Me.BeginNuevoChangelogV1(solicitud, callback, asyncState)
    End Function

    Private Function OnEndNuevoChangelogV1(result As IAsyncResult) As Object()
        Dim retVal As RespuestaNuevoChangelogV1 = Me.EndNuevoChangelogV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' The typed args take e.Results as is, a one-element array holding the response that
    ''' OnEndNuevoChangelogV1 produced.
    ''' </summary>
    Private Sub OnNuevoChangelogV1Completed(state As Object)
        If (Not (Me.NuevoChangelogV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent NuevoChangelogV1Completed(Me, New NuevoChangelogV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    Public Overloads Sub NuevoChangelogV1Async(solicitud As SolicitudNuevoChangelogV1)
        Me.NuevoChangelogV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' These three fields serve this operation alone, so starting one operation never replaces
    ''' another operation's delegates.
    ''' </summary>
    Public Overloads Sub NuevoChangelogV1Async(solicitud As SolicitudNuevoChangelogV1, userState As Object)
        If (Me.onBeginNuevoChangelogV1Delegate Is Nothing) Then
            Me.onBeginNuevoChangelogV1Delegate = AddressOf Me.OnBeginNuevoChangelogV1
        End If
        If (Me.onEndNuevoChangelogV1Delegate Is Nothing) Then
            Me.onEndNuevoChangelogV1Delegate = AddressOf Me.OnEndNuevoChangelogV1
        End If
        If (Me.onNuevoChangelogV1CompletedDelegate Is Nothing) Then
            Me.onNuevoChangelogV1CompletedDelegate = AddressOf Me.OnNuevoChangelogV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginNuevoChangelogV1Delegate, New Object() {solicitud}, Me.onEndNuevoChangelogV1Delegate, Me.onNuevoChangelogV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Raised once per completed ModificarChangelogV1Async call that has a handler attached,
    ''' including failed and cancelled calls.
    ''' </summary>
    Public Event ModificarChangelogV1Completed As EventHandler(Of ModificarChangelogV1CompletedEventArgs)
    ''' <summary>
    ''' Sends the modification and blocks the calling thread until the service replies.
    ''' </summary>
    Public Function ModificarChangelogV1(solicitud As SolicitudModificarChangelogV1) As RespuestaModificarChangelogV1 Implements IPelmeRiaClient.ModificarChangelogV1
        Return MyBase.Channel.ModificarChangelogV1(solicitud)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function BeginModificarChangelogV1(solicitud As SolicitudModificarChangelogV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginModificarChangelogV1
        Return MyBase.Channel.BeginModificarChangelogV1(solicitud, callback, asyncState)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function EndModificarChangelogV1(result As IAsyncResult) As RespuestaModificarChangelogV1 Implements IPelmeRiaClient.EndModificarChangelogV1
        Return MyBase.Channel.EndModificarChangelogV1(result)
    End Function

    ''' <summary>
    ''' The CType cast fails if InvokeAsync was handed an array whose slot 0 is not a
    ''' SolicitudModificarChangelogV1, and only ModificarChangelogV1Async builds that array.
    ''' </summary>
    Private Function OnBeginModificarChangelogV1(inValues() As Object, callback As AsyncCallback, asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudModificarChangelogV1 = CType(inValues(0), SolicitudModificarChangelogV1)
        Return Me.BeginModificarChangelogV1(solicitud, callback, asyncState)
    End Function

    Private Function OnEndModificarChangelogV1(result As IAsyncResult) As Object()
        Dim retVal As RespuestaModificarChangelogV1 = Me.EndModificarChangelogV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' The e.Error, e.Cancelled and e.UserState values from InvokeAsync are copied into the typed
    ''' args without inspection.
    ''' </summary>
    Private Sub OnModificarChangelogV1Completed(state As Object)
        If (Not (Me.ModificarChangelogV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent ModificarChangelogV1Completed(Me, New ModificarChangelogV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    Public Overloads Sub ModificarChangelogV1Async(solicitud As SolicitudModificarChangelogV1)
        Me.ModificarChangelogV1Async(solicitud, Nothing)
    End Sub

    Public Overloads Sub ModificarChangelogV1Async(solicitud As SolicitudModificarChangelogV1, userState As Object)
        If (Me.onBeginModificarChangelogV1Delegate Is Nothing) Then
            Me.onBeginModificarChangelogV1Delegate = AddressOf Me.OnBeginModificarChangelogV1
        End If
        If (Me.onEndModificarChangelogV1Delegate Is Nothing) Then
            Me.onEndModificarChangelogV1Delegate = AddressOf Me.OnEndModificarChangelogV1
        End If
        If (Me.onModificarChangelogV1CompletedDelegate Is Nothing) Then
            Me.onModificarChangelogV1CompletedDelegate = AddressOf Me.OnModificarChangelogV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginModificarChangelogV1Delegate, New Object() {solicitud}, Me.onEndModificarChangelogV1Delegate, Me.onModificarChangelogV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Handlers receive the outcome of EliminarChangelogV1Async, including a failure reported
    ''' through Error.
    ''' </summary>
    Public Event EliminarChangelogV1Completed As EventHandler(Of EliminarChangelogV1CompletedEventArgs)
    ''' <summary>
    ''' Blocks until the service answers the delete request, and any failure is thrown here instead
    ''' of being reported through an event.
    ''' </summary>
    Public Function EliminarChangelogV1(solicitud As SolicitudEliminarChangelogV1) As RespuestaEliminarChangelogV1 Implements IPelmeRiaClient.EliminarChangelogV1
        Return MyBase.Channel.EliminarChangelogV1(solicitud)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function BeginEliminarChangelogV1(solicitud As SolicitudEliminarChangelogV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginEliminarChangelogV1
        Return MyBase.Channel.BeginEliminarChangelogV1(solicitud, callback, asyncState)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function EndEliminarChangelogV1(result As IAsyncResult) As RespuestaEliminarChangelogV1 Implements IPelmeRiaClient.EndEliminarChangelogV1
        Return MyBase.Channel.EndEliminarChangelogV1(result)
    End Function

    ''' <summary>
    ''' Restores the typed delete request from the untyped array and starts the channel's begin
    ''' step.
    ''' </summary>
    Private Function OnBeginEliminarChangelogV1(inValues() As Object, callback As AsyncCallback, asyncState As Object) As IAsyncResult
        Dim solicitud As SolicitudEliminarChangelogV1 = CType(inValues(0), SolicitudEliminarChangelogV1)
        Return Me.BeginEliminarChangelogV1(solicitud, callback, asyncState)
    End Function

    Private Function OnEndEliminarChangelogV1(result As IAsyncResult) As Object()
        Dim retVal As RespuestaEliminarChangelogV1 = Me.EndEliminarChangelogV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' A delete started while no handler is attached still reaches the service, and only its
    ''' completion notice is skipped.
    ''' </summary>
    Private Sub OnEliminarChangelogV1Completed(state As Object)
        If (Not (Me.EliminarChangelogV1CompletedEvent) Is Nothing) Then
            Dim e As InvokeAsyncCompletedEventArgs = CType(state, InvokeAsyncCompletedEventArgs)
            RaiseEvent EliminarChangelogV1Completed(Me, New EliminarChangelogV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    Public Overloads Sub EliminarChangelogV1Async(solicitud As SolicitudEliminarChangelogV1)
        Me.EliminarChangelogV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' The request goes into slot 0 and the caller's userState is passed on untouched for the
    ''' completion handler.
    ''' </summary>
    Public Overloads Sub EliminarChangelogV1Async(solicitud As SolicitudEliminarChangelogV1, userState As Object)
        If (Me.onBeginEliminarChangelogV1Delegate Is Nothing) Then
            Me.onBeginEliminarChangelogV1Delegate = AddressOf Me.OnBeginEliminarChangelogV1
        End If
        If (Me.onEndEliminarChangelogV1Delegate Is Nothing) Then
            Me.onEndEliminarChangelogV1Delegate = AddressOf Me.OnEndEliminarChangelogV1
        End If
        If (Me.onEliminarChangelogV1CompletedDelegate Is Nothing) Then
            Me.onEliminarChangelogV1CompletedDelegate = AddressOf Me.OnEliminarChangelogV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginEliminarChangelogV1Delegate, New Object() {solicitud}, Me.onEndEliminarChangelogV1Delegate, Me.onEliminarChangelogV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Declared for completions of the client-view query, and it is raised only by a completed
    ''' handler that InvokeAsync calls.
    ''' </summary>
    Public Event ObtenerClientesEnClientesViewV1Completed As EventHandler(Of ObtenerClientesEnClientesViewV1CompletedEventArgs)
    ''' <summary>
    ''' Blocking query for the client view that returns the channel's typed response unchanged.
    ''' </summary>
    Public Function ObtenerClientesEnClientesViewV1(solicitud As SolicitudObtenerClientesEnClientesViewV1) As RespuestaObtenerClientesEnClientesViewV1 Implements IPelmeRiaClient.ObtenerClientesEnClientesViewV1
        Return MyBase.Channel.ObtenerClientesEnClientesViewV1(solicitud)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function BeginObtenerClientesEnClientesViewV1(solicitud As SolicitudObtenerClientesEnClientesViewV1, callback As AsyncCallback, asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginObtenerClientesEnClientesViewV1
        ' The channel delivers completion to callback along with asyncState, and the matching End
        ' call on this client then reads the response.
        Return MyBase.Channel.BeginObtenerClientesEnClientesViewV1(solicitud, callback, asyncState)
    End Function

End Class
