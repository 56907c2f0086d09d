
' Wraps a WCF channel for the service contract and exposes each remote operation in three ways: a
' blocking call, a Begin/End pair passed straight to the channel, and an event-based Async method
' that reports back through a Completed event. On the event-based path, the Async method passes
' three cached delegates and the request to ClientBase.InvokeAsync. InvokeAsync calls the OnBegin
' delegate with the request packed in an object array, calls the OnEnd delegate when the channel
' signals completion, and then hands an InvokeAsyncCompletedEventArgs to the OnCompleted delegate.
' OnCompleted converts that into the operation's typed event arguments and raises the event. The
' delegates are kept in per-instance fields, so they are created on first use and reused by later
' calls.
Partial Public Class PelmeRiaClient
    Inherits System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient)
    Implements PelmeRia.PCL.IPelmeRiaClient
    
    ''' <summary>
    ''' Completion callback handed to InvokeAsync for the network-password operation; ClientBase
    ''' delivers it through the AsyncOperation captured when the call started, so under a UI
    ''' synchronization context the handlers run on that UI thread.
    ''' </summary>
    Private Sub OnObtenerContraseniaRedV1Completed(ByVal state As Object)
        ' ObtenerContraseniaRedV1CompletedEvent is the hidden backing field VB generates for the
        ' event; when no handler is attached, the result of the finished call is dropped without
        ' building any arguments.
        If (Not (Me.ObtenerContraseniaRedV1CompletedEvent) Is Nothing) Then
            ' InvokeAsync passes its InvokeAsyncCompletedEventArgs as the state object, so this
            ' cast recovers the raw results, error, cancel flag and user state.
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            ' Error carries any exception raised while ending the call, so handlers need to check
            ' it before reading the result taken from Results.
            RaiseEvent ObtenerContraseniaRedV1Completed(Me, New ObtenerContraseniaRedV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Passing Nothing as userState means handlers get UserState = Nothing and cannot use it to
    ''' tell overlapping calls apart.
    ''' </summary>
    Public Overloads Sub ObtenerContraseniaRedV1Async(ByVal solicitud As SolicitudObtenerContraseniaRedV1)
        Me.ObtenerContraseniaRedV1Async(solicitud, Nothing)
    End Sub
    
    Public Overloads Sub ObtenerContraseniaRedV1Async(ByVal solicitud As SolicitudObtenerContraseniaRedV1, ByVal userState As Object)
        ' Each delegate is created only when its field is still Nothing, so repeated Async calls
        ' reuse the same three delegate instances instead of allocating new ones.
        If (Me.onBeginObtenerContraseniaRedV1Delegate Is Nothing) Then
            Me.onBeginObtenerContraseniaRedV1Delegate = AddressOf Me.OnBeginObtenerContraseniaRedV1
        End If
        If (Me.onEndObtenerContraseniaRedV1Delegate Is Nothing) Then
            Me.onEndObtenerContraseniaRedV1Delegate = AddressOf Me.OnEndObtenerContraseniaRedV1
        End If
        If (Me.onObtenerContraseniaRedV1CompletedDelegate Is Nothing) Then
            Me.onObtenerContraseniaRedV1CompletedDelegate = AddressOf Me.OnObtenerContraseniaRedV1Completed
        End If
        ' The request is wrapped in a one-element array because InvokeAsync carries inputs as
        ' Object(); the OnBegin method reads it back from index 0.
        MyBase.InvokeAsync(Me.onBeginObtenerContraseniaRedV1Delegate, New Object() {solicitud}, Me.onEndObtenerContraseniaRedV1Delegate, Me.onObtenerContraseniaRedV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised once for each ObtenerInformacionesActualizarViewV1Async call after the reply, a fault
    ''' or a cancellation has been processed.
    ''' </summary>
    Public Event ObtenerInformacionesActualizarViewV1Completed As System.EventHandler(Of ObtenerInformacionesActualizarViewV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocks the calling thread until the service replies; a communication or service fault
    ''' surfaces here as an exception rather than through the event.
    ''' </summary>
    Public Overloads Function ObtenerInformacionesActualizarViewV1(ByVal solicitud As SolicitudObtenerInformacionesActualizarViewV1) As RespuestaObtenerInformacionesActualizarViewV1 Implements IPelmeRiaClient.ObtenerInformacionesActualizarViewV1
        Return MyBase.Channel.ObtenerInformacionesActualizarViewV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Starts the call on the channel and returns at once; the caller must later pass the returned
    ''' IAsyncResult to EndObtenerInformacionesActualizarViewV1 to get the response or the
    ''' exception.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerInformacionesActualizarViewV1(ByVal solicitud As SolicitudObtenerInformacionesActualizarViewV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerInformacionesActualizarViewV1
        Return MyBase.Channel.BeginObtenerInformacionesActualizarViewV1(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerInformacionesActualizarViewV1(ByVal result As System.IAsyncResult) As RespuestaObtenerInformacionesActualizarViewV1 Implements IPelmeRiaClient.EndObtenerInformacionesActualizarViewV1
        ' Completes a call started by the matching Begin method; if the call failed, the exception
        ' is rethrown here.
        Return MyBase.Channel.EndObtenerInformacionesActualizarViewV1(result)
    End Function
    
    ''' <summary>
    ''' Adapter with the signature InvokeAsync expects; it unpacks the request from inValues(0),
    ''' which ObtenerInformacionesActualizarViewV1Async fills with exactly one element.
    ''' </summary>
    Private Function OnBeginObtenerInformacionesActualizarViewV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerInformacionesActualizarViewV1 = CType(inValues(0),SolicitudObtenerInformacionesActualizarViewV1)
        Return Me.BeginObtenerInformacionesActualizarViewV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Wraps the typed response in a one-element array because InvokeAsync stores results as
    ''' Object(); that array becomes e.Results in the completion method.
    ''' </summary>
    Private Function OnEndObtenerInformacionesActualizarViewV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerInformacionesActualizarViewV1 = Me.EndObtenerInformacionesActualizarViewV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Converts the generic completion data into
    ''' ObtenerInformacionesActualizarViewV1CompletedEventArgs and raises the event only when at
    ''' least one handler is subscribed.
    ''' </summary>
    Private Sub OnObtenerInformacionesActualizarViewV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerInformacionesActualizarViewV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerInformacionesActualizarViewV1Completed(Me, New ObtenerInformacionesActualizarViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Convenience overload with no user state; it forwards Nothing to the two-argument overload.
    ''' </summary>
    Public Overloads Sub ObtenerInformacionesActualizarViewV1Async(ByVal solicitud As SolicitudObtenerInformacionesActualizarViewV1)
        Me.ObtenerInformacionesActualizarViewV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' userState travels unchanged through InvokeAsync and comes back as UserState in the event
    ''' arguments, so callers can match a response to the request that caused it.
    ''' </summary>
    Public Overloads Sub ObtenerInformacionesActualizarViewV1Async(ByVal solicitud As SolicitudObtenerInformacionesActualizarViewV1, ByVal userState As Object)
        If (Me.onBeginObtenerInformacionesActualizarViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerInformacionesActualizarViewV1Delegate = AddressOf Me.OnBeginObtenerInformacionesActualizarViewV1
        End If
        If (Me.onEndObtenerInformacionesActualizarViewV1Delegate Is Nothing) Then
            Me.onEndObtenerInformacionesActualizarViewV1Delegate = AddressOf Me.OnEndObtenerInformacionesActualizarViewV1
        End If
        If (Me.onObtenerInformacionesActualizarViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerInformacionesActualizarViewV1CompletedDelegate = AddressOf Me.OnObtenerInformacionesActualizarViewV1Completed
        End If
        ' Order of work inside InvokeAsync: OnBegin starts the channel call, OnEnd collects the
        ' response when it arrives, then OnCompleted raises the event.
        MyBase.InvokeAsync(Me.onBeginObtenerInformacionesActualizarViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerInformacionesActualizarViewV1Delegate, Me.onObtenerInformacionesActualizarViewV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Event through which ObtenerLogsEnLogViewV1Async reports its outcome; subscribe before
    ''' starting the call, because an outcome that finds no handler is not kept.
    ''' </summary>
    Public Event ObtenerLogsEnLogViewV1Completed As System.EventHandler(Of ObtenerLogsEnLogViewV1CompletedEventArgs)
    
    ''' <summary>
    ''' Synchronous form that goes straight to the channel; it does not use the delegates or the
    ''' event below.
    ''' </summary>
    Public Overloads Function ObtenerLogsEnLogViewV1(ByVal solicitud As SolicitudObtenerLogsEnLogViewV1) As RespuestaObtenerLogsEnLogViewV1 Implements IPelmeRiaClient.ObtenerLogsEnLogViewV1
        Return MyBase.Channel.ObtenerLogsEnLogViewV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Channel-level asynchronous start; callback runs when the call finishes and asyncState is
    ''' returned on the IAsyncResult.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerLogsEnLogViewV1(ByVal solicitud As SolicitudObtenerLogsEnLogViewV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerLogsEnLogViewV1
        Return MyBase.Channel.BeginObtenerLogsEnLogViewV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Must receive the IAsyncResult produced by BeginObtenerLogsEnLogViewV1 for this client.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerLogsEnLogViewV1(ByVal result As System.IAsyncResult) As RespuestaObtenerLogsEnLogViewV1 Implements IPelmeRiaClient.EndObtenerLogsEnLogViewV1
        Return MyBase.Channel.EndObtenerLogsEnLogViewV1(result)
    End Function
    
    ''' <summary>
    ''' The cast throws InvalidCastException if inValues(0) is not a
    ''' SolicitudObtenerLogsEnLogViewV1; the Async overload below supplies the right type.
    ''' </summary>
    Private Function OnBeginObtenerLogsEnLogViewV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerLogsEnLogViewV1 = CType(inValues(0),SolicitudObtenerLogsEnLogViewV1)
        Return Me.BeginObtenerLogsEnLogViewV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Any exception from EndObtenerLogsEnLogViewV1 propagates out of this method, and InvokeAsync
    ''' then reports it through e.Error instead of a result.
    ''' </summary>
    Private Function OnEndObtenerLogsEnLogViewV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerLogsEnLogViewV1 = Me.EndObtenerLogsEnLogViewV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Raises ObtenerLogsEnLogViewV1Completed with the results, error, cancel flag and user state
    ''' copied from the generic completion data.
    ''' </summary>
    Private Sub OnObtenerLogsEnLogViewV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerLogsEnLogViewV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerLogsEnLogViewV1Completed(Me, New ObtenerLogsEnLogViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Overloads Sub ObtenerLogsEnLogViewV1Async(ByVal solicitud As SolicitudObtenerLogsEnLogViewV1)
        Me.ObtenerLogsEnLogViewV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Lazily binds the three handlers for this operation before starting it; the fields are
    ''' written without locking.
    ''' </summary>
    Public Overloads Sub ObtenerLogsEnLogViewV1Async(ByVal solicitud As SolicitudObtenerLogsEnLogViewV1, ByVal userState As Object)
        If (Me.onBeginObtenerLogsEnLogViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerLogsEnLogViewV1Delegate = AddressOf Me.OnBeginObtenerLogsEnLogViewV1
        End If
        If (Me.onEndObtenerLogsEnLogViewV1Delegate Is Nothing) Then
            Me.onEndObtenerLogsEnLogViewV1Delegate = AddressOf Me.OnEndObtenerLogsEnLogViewV1
        End If
        If (Me.onObtenerLogsEnLogViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerLogsEnLogViewV1CompletedDelegate = AddressOf Me.OnObtenerLogsEnLogViewV1Completed
        End If
        ' Returns as soon as the call has started; the outcome arrives later only through
        ' ObtenerLogsEnLogViewV1Completed.
        MyBase.InvokeAsync(Me.onBeginObtenerLogsEnLogViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerLogsEnLogViewV1Delegate, Me.onObtenerLogsEnLogViewV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Completion event for LogearV1Async; one event is raised per call, including calls that fail.
    ''' </summary>
    Public Event LogearV1Completed As System.EventHandler(Of LogearV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking form of LogearV1; it returns the service's RespuestaLogearV1 or throws.
    ''' </summary>
    Public Function LogearV1(ByVal solicitud As SolicitudLogearV1) As RespuestaLogearV1 Implements IPelmeRiaClient.LogearV1
        Return MyBase.Channel.LogearV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Starts LogearV1 on the channel without blocking; pair it with EndLogearV1.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginLogearV1(ByVal solicitud As SolicitudLogearV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginLogearV1
        Return MyBase.Channel.BeginLogearV1(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndLogearV1(ByVal result As System.IAsyncResult) As RespuestaLogearV1 Implements IPelmeRiaClient.EndLogearV1
        Return MyBase.Channel.EndLogearV1(result)
    End Function
    
    ''' <summary>
    ''' Bridges InvokeAsync's untyped input array to the typed BeginLogearV1 call.
    ''' </summary>
    Private Function OnBeginLogearV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudLogearV1 = CType(inValues(0),SolicitudLogearV1)
        Return Me.BeginLogearV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Packs the RespuestaLogearV1 into slot 0 of the results array handed on to
    ''' OnLogearV1Completed.
    ''' </summary>
    Private Function OnEndLogearV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaLogearV1 = Me.EndLogearV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Typed completion step for LogearV1; it does nothing when LogearV1Completed has no
    ''' subscribers.
    ''' </summary>
    Private Sub OnLogearV1Completed(ByVal state As Object)
        If (Not (Me.LogearV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent LogearV1Completed(Me, New LogearV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Overloads Sub LogearV1Async(ByVal solicitud As SolicitudLogearV1)
        Me.LogearV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Creates the three LogearV1 delegates on first use, then starts the call through InvokeAsync
    ''' with the caller's userState.
    ''' </summary>
    Public Overloads Sub LogearV1Async(ByVal solicitud As SolicitudLogearV1, ByVal userState As Object)
        If (Me.onBeginLogearV1Delegate Is Nothing) Then
            Me.onBeginLogearV1Delegate = AddressOf Me.OnBeginLogearV1
        End If
        If (Me.onEndLogearV1Delegate Is Nothing) Then
            Me.onEndLogearV1Delegate = AddressOf Me.OnEndLogearV1
        End If
        If (Me.onLogearV1CompletedDelegate Is Nothing) Then
            Me.onLogearV1CompletedDelegate = AddressOf Me.OnLogearV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginLogearV1Delegate, New Object() {solicitud}, Me.onEndLogearV1Delegate, Me.onLogearV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Completion event for ObtenerNumerosRUCsV1Async.
    ''' </summary>
    Public Event ObtenerNumerosRUCsV1Completed As System.EventHandler(Of ObtenerNumerosRUCsV1CompletedEventArgs)
    
    ''' <summary>
    ''' Synchronous call; the request goes to the channel as given and the typed response comes
    ''' back.
    ''' </summary>
    Public Overloads Function ObtenerNumerosRUCsV1(ByVal solicitud As SolicitudObtenerNumerosRUCsV1) As RespuestaObtenerNumerosRUCsV1 Implements IPelmeRiaClient.ObtenerNumerosRUCsV1
        Return MyBase.Channel.ObtenerNumerosRUCsV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Begin half of the channel's asynchronous pattern for this operation; it is also what
    ''' OnBeginObtenerNumerosRUCsV1 calls.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerNumerosRUCsV1(ByVal solicitud As SolicitudObtenerNumerosRUCsV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerNumerosRUCsV1
        Return MyBase.Channel.BeginObtenerNumerosRUCsV1(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerNumerosRUCsV1(ByVal result As System.IAsyncResult) As RespuestaObtenerNumerosRUCsV1 Implements IPelmeRiaClient.EndObtenerNumerosRUCsV1
        Return MyBase.Channel.EndObtenerNumerosRUCsV1(result)
    End Function
    
    ''' <summary>
    ''' Called by InvokeAsync with the single-element array built in ObtenerNumerosRUCsV1Async.
    ''' </summary>
    Private Function OnBeginObtenerNumerosRUCsV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerNumerosRUCsV1 = CType(inValues(0),SolicitudObtenerNumerosRUCsV1)
        Return Me.BeginObtenerNumerosRUCsV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Ends the channel call and boxes the response so InvokeAsync can pass it on as e.Results.
    ''' </summary>
    Private Function OnEndObtenerNumerosRUCsV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerNumerosRUCsV1 = Me.EndObtenerNumerosRUCsV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' If handlers exist, builds ObtenerNumerosRUCsV1CompletedEventArgs from the InvokeAsync state
    ''' and raises the event.
    ''' </summary>
    Private Sub OnObtenerNumerosRUCsV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerNumerosRUCsV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerNumerosRUCsV1Completed(Me, New ObtenerNumerosRUCsV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Overloads Sub ObtenerNumerosRUCsV1Async(ByVal solicitud As SolicitudObtenerNumerosRUCsV1)
        Me.ObtenerNumerosRUCsV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Same caching and dispatch sequence as the other Async methods, using the
    ''' ObtenerNumerosRUCsV1 delegates.
    ''' </summary>
    Public Overloads Sub ObtenerNumerosRUCsV1Async(ByVal solicitud As SolicitudObtenerNumerosRUCsV1, ByVal userState As Object)
        If (Me.onBeginObtenerNumerosRUCsV1Delegate Is Nothing) Then
            Me.onBeginObtenerNumerosRUCsV1Delegate = AddressOf Me.OnBeginObtenerNumerosRUCsV1
        End If
        If (Me.onEndObtenerNumerosRUCsV1Delegate Is Nothing) Then
            Me.onEndObtenerNumerosRUCsV1Delegate = AddressOf Me.OnEndObtenerNumerosRUCsV1
        End If
        If (Me.onObtenerNumerosRUCsV1CompletedDelegate Is Nothing) Then
            Me.onObtenerNumerosRUCsV1CompletedDelegate = AddressOf Me.OnObtenerNumerosRUCsV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerNumerosRUCsV1Delegate, New Object() {solicitud}, Me.onEndObtenerNumerosRUCsV1Delegate, Me.onObtenerNumerosRUCsV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Completion event for ObtenerRUCV1Async; its arguments carry the outcome of a single call.
    ''' </summary>
    Public Event ObtenerRUCV1Completed As System.EventHandler(Of ObtenerRUCV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking call to ObtenerRUCV1 on the channel.
    ''' </summary>
    Public Overloads Function ObtenerRUCV1(ByVal solicitud As SolicitudObtenerRUCV1) As RespuestaObtenerRUCV1 Implements IPelmeRiaClient.ObtenerRUCV1
        Return MyBase.Channel.ObtenerRUCV1(solicitud)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerRUCV1(ByVal solicitud As SolicitudObtenerRUCV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerRUCV1
        Return MyBase.Channel.BeginObtenerRUCV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Returns the RespuestaObtenerRUCV1 for a call started with BeginObtenerRUCV1, or rethrows its
    ''' failure.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerRUCV1(ByVal result As System.IAsyncResult) As RespuestaObtenerRUCV1 Implements IPelmeRiaClient.EndObtenerRUCV1
        Return MyBase.Channel.EndObtenerRUCV1(result)
    End Function
    
    ''' <summary>
    ''' Unpacks the request InvokeAsync received and starts the channel call with InvokeAsync's own
    ''' callback and state.
    ''' </summary>
    Private Function OnBeginObtenerRUCV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerRUCV1 = CType(inValues(0),SolicitudObtenerRUCV1)
        Return Me.BeginObtenerRUCV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' One-element result array; the typed event arguments are built from this array in
    ''' OnObtenerRUCV1Completed.
    ''' </summary>
    Private Function OnEndObtenerRUCV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerRUCV1 = Me.EndObtenerRUCV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Last step of the ObtenerRUCV1 async path: it raises ObtenerRUCV1Completed when someone is
    ''' listening.
    ''' </summary>
    Private Sub OnObtenerRUCV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerRUCV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerRUCV1Completed(Me, New ObtenerRUCV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    Public Overloads Sub ObtenerRUCV1Async(ByVal solicitud As SolicitudObtenerRUCV1)
        Me.ObtenerRUCV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Caches the ObtenerRUCV1 delegates, then hands the request and userState to InvokeAsync,
    ''' which runs the begin, end and completion steps in that order.
    ''' </summary>
    Public Overloads Sub ObtenerRUCV1Async(ByVal solicitud As SolicitudObtenerRUCV1, ByVal userState As Object)
        If (Me.onBeginObtenerRUCV1Delegate Is Nothing) Then
            Me.onBeginObtenerRUCV1Delegate = AddressOf Me.OnBeginObtenerRUCV1
        End If
        If (Me.onEndObtenerRUCV1Delegate Is Nothing) Then
            Me.onEndObtenerRUCV1Delegate = AddressOf Me.OnEndObtenerRUCV1
        End If
        If (Me.onObtenerRUCV1CompletedDelegate Is Nothing) Then
            Me.onObtenerRUCV1CompletedDelegate = AddressOf Me.OnObtenerRUCV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerRUCV1Delegate, New Object() {solicitud}, Me.onEndObtenerRUCV1Delegate, Me.onObtenerRUCV1CompletedDelegate, userState)
    End Sub
    
End Class
