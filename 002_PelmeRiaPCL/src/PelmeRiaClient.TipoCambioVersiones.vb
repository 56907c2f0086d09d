' Exposes service operations (ObtenerTipoCambio, NuevaVersionHorizon, EliminarVersionHorizon and
' two ObtenerVersionesHorizon queries) on a WCF ClientBase proxy in three calling styles:
' blocking, Begin/End and event-based. Blocking methods and Begin/End pairs forward straight to
' the Channel proxy that ClientBase creates. The ...Async methods go through
' ClientBase.InvokeAsync, which runs a private OnBegin adapter with the request packed in a
' one-element object array, then an OnEnd adapter that repacks the typed response into a
' one-element array, then a private completion handler that turns InvokeAsyncCompletedEventArgs
' into a typed ...Completed event. The only shared state is a set of per-operation delegate
' fields, filled on the first async call and reused afterwards, plus the event backing fields that
' the handlers check.
Imports System.ServiceModel

Partial Public Class PelmeRiaClient
    Inherits System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient)
    Implements PelmeRia.PCL.IPelmeRiaClient

    ''' <summary>
    ''' Event-based ObtenerTipoCambioV1 call; the caller gets the outcome only through the matching
    ''' Completed event, so a handler has to be attached before the call can finish, or the result
    ''' is silently dropped by the completion handler.
    ''' </summary>
    Public Overloads Sub ObtenerTipoCambioV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerTipoCambioV1, ByVal userState As Object)
        ' The three delegate fields are built on first use and then kept for the life of this
        ' client, so repeated calls reuse the same delegates instead of allocating new ones each
        ' time.
        If (Me.onBeginObtenerTipoCambioV1Delegate Is Nothing) Then
            Me.onBeginObtenerTipoCambioV1Delegate = AddressOf Me.OnBeginObtenerTipoCambioV1
        End If
        If (Me.onEndObtenerTipoCambioV1Delegate Is Nothing) Then
            Me.onEndObtenerTipoCambioV1Delegate = AddressOf Me.OnEndObtenerTipoCambioV1
        End If
        If (Me.onObtenerTipoCambioV1CompletedDelegate Is Nothing) Then
            Me.onObtenerTipoCambioV1CompletedDelegate = AddressOf Me.OnObtenerTipoCambioV1Completed
        End If
        ' The request goes in as element 0 of the object array, the position the OnBegin adapter
        ' reads it from. userState comes back unchanged as UserState in the event args, which lets
        ' a caller tell overlapping calls apart.
        MyBase.InvokeAsync(Me.onBeginObtenerTipoCambioV1Delegate, New Object() {solicitud}, Me.onEndObtenerTipoCambioV1Delegate, Me.onObtenerTipoCambioV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised once per ObtenerTipoCambioV2Async call when the reply, an error or a cancellation is
    ''' known; the args carry whichever of these happened.
    ''' </summary>
    Public Event ObtenerTipoCambioV2Completed As System.EventHandler(Of ObtenerTipoCambioV2CompletedEventArgs)
    
    ''' <summary>
    ''' Blocks the calling thread until the service replies; a fault or communication failure
    ''' surfaces as an exception here rather than through the event.
    ''' </summary>
    Public Function ObtenerTipoCambioV2(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerTipoCambioV2) As PelmeRia.PCL.RespuestaObtenerTipoCambioV2 Implements IPelmeRiaClient.ObtenerTipoCambioV2
        Return MyBase.Channel.ObtenerTipoCambioV2(solicitud)
    End Function
    
    ''' <summary>
    ''' Advanced browsability hides this Begin/End pair from default IntelliSense listings, steering
    ''' callers to the blocking or event-based forms. A caller using it must pass the returned
    ''' IAsyncResult to EndObtenerTipoCambioV2 to get the response or the exception.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerTipoCambioV2(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerTipoCambioV2, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerTipoCambioV2
        Return MyBase.Channel.BeginObtenerTipoCambioV2(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerTipoCambioV2(ByVal result As System.IAsyncResult) As PelmeRia.PCL.RespuestaObtenerTipoCambioV2 Implements IPelmeRiaClient.EndObtenerTipoCambioV2
        Return MyBase.Channel.EndObtenerTipoCambioV2(result)
    End Function
    
    ''' <summary>
    ''' Adapter matching the begin-delegate signature that InvokeAsync expects: it unpacks the
    ''' untyped argument array and starts the typed Begin call. The cast assumes index 0 holds a
    ''' SolicitudObtenerTipoCambioV2, which ObtenerTipoCambioV2Async guarantees by building the
    ''' array itself.
    ''' </summary>
    Private Function OnBeginObtenerTipoCambioV2(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As PelmeRia.PCL.SolicitudObtenerTipoCambioV2 = CType(inValues(0),PelmeRia.PCL.SolicitudObtenerTipoCambioV2)
        Return Me.BeginObtenerTipoCambioV2(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Adapter for the end delegate: finishes the call and wraps the typed response as element 0 of
    ''' an object array, which InvokeAsync hands back as InvokeAsyncCompletedEventArgs.Results. If
    ''' EndObtenerTipoCambioV2 throws, the exception leaves this method and InvokeAsync reports it
    ''' through Error instead of Results.
    ''' </summary>
    Private Function OnEndObtenerTipoCambioV2(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As PelmeRia.PCL.RespuestaObtenerTipoCambioV2 = Me.EndObtenerTipoCambioV2(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Completion callback that InvokeAsync invokes with an InvokeAsyncCompletedEventArgs boxed as
    ''' state; the cast relies on that contract.
    ''' </summary>
    Private Sub OnObtenerTipoCambioV2Completed(ByVal state As Object)
        ' ObtenerTipoCambioV2CompletedEvent is the backing field Visual Basic creates for the
        ' event; testing it skips building event args when no handler is attached.
        If (Not (Me.ObtenerTipoCambioV2CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            ' Results, Error, Cancelled and UserState are forwarded as they are, so when Error is
            ' set the Results array may hold no response and handlers should check Error first.
            RaiseEvent ObtenerTipoCambioV2Completed(Me, New ObtenerTipoCambioV2CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Convenience overload that passes Nothing as userState, so the Completed event args carry no
    ''' caller state.
    ''' </summary>
    Public Overloads Sub ObtenerTipoCambioV2Async(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerTipoCambioV2)
        Me.ObtenerTipoCambioV2Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Same lazy set-up of the three delegate fields as the V1 call above, but wired to the V2
    ''' adapters and completion handler.
    ''' </summary>
    Public Overloads Sub ObtenerTipoCambioV2Async(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerTipoCambioV2, ByVal userState As Object)
        If (Me.onBeginObtenerTipoCambioV2Delegate Is Nothing) Then
            Me.onBeginObtenerTipoCambioV2Delegate = AddressOf Me.OnBeginObtenerTipoCambioV2
        End If
        If (Me.onEndObtenerTipoCambioV2Delegate Is Nothing) Then
            Me.onEndObtenerTipoCambioV2Delegate = AddressOf Me.OnEndObtenerTipoCambioV2
        End If
        If (Me.onObtenerTipoCambioV2CompletedDelegate Is Nothing) Then
            Me.onObtenerTipoCambioV2CompletedDelegate = AddressOf Me.OnObtenerTipoCambioV2Completed
        End If
        ' InvokeAsync returns at once; OnBeginObtenerTipoCambioV2, OnEndObtenerTipoCambioV2 and
        ' OnObtenerTipoCambioV2Completed then run in that order as the call progresses.
        MyBase.InvokeAsync(Me.onBeginObtenerTipoCambioV2Delegate, New Object() {solicitud}, Me.onEndObtenerTipoCambioV2Delegate, Me.onObtenerTipoCambioV2CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised when a NuevaVersionHorizonV1Async call finishes, carrying the response, an error or a
    ''' cancellation flag plus the caller's userState.
    ''' </summary>
    Public Event NuevaVersionHorizonV1Completed As System.EventHandler(Of NuevaVersionHorizonV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking form: waits for the service reply and throws on fault or communication failure.
    ''' </summary>
    Public Function NuevaVersionHorizonV1(ByVal solicitud As PelmeRia.PCL.SolicitudNuevaVersionHorizonV1) As PelmeRia.PCL.RespuestaNuevaVersionHorizonV1 Implements IPelmeRiaClient.NuevaVersionHorizonV1
        Return MyBase.Channel.NuevaVersionHorizonV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Begin/End pair hidden from default IntelliSense; every Begin must be matched by
    ''' EndNuevaVersionHorizonV1 with the same IAsyncResult to obtain the response.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginNuevaVersionHorizonV1(ByVal solicitud As PelmeRia.PCL.SolicitudNuevaVersionHorizonV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginNuevaVersionHorizonV1
        Return MyBase.Channel.BeginNuevaVersionHorizonV1(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndNuevaVersionHorizonV1(ByVal result As System.IAsyncResult) As PelmeRia.PCL.RespuestaNuevaVersionHorizonV1 Implements IPelmeRiaClient.EndNuevaVersionHorizonV1
        Return MyBase.Channel.EndNuevaVersionHorizonV1(result)
    End Function
    
    ''' <summary>
    ''' Unpacks element 0 of the array built in NuevaVersionHorizonV1Async; an array with a
    ''' different type at index 0 would fail in this cast.
    ''' </summary>
    Private Function OnBeginNuevaVersionHorizonV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As PelmeRia.PCL.SolicitudNuevaVersionHorizonV1 = CType(inValues(0),PelmeRia.PCL.SolicitudNuevaVersionHorizonV1)
        Return Me.BeginNuevaVersionHorizonV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Puts the response at index 0 of the Results array that later reaches
    ''' NuevaVersionHorizonV1CompletedEventArgs; an exception from the End call is captured by
    ''' InvokeAsync as the event's Error.
    ''' </summary>
    Private Function OnEndNuevaVersionHorizonV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As PelmeRia.PCL.RespuestaNuevaVersionHorizonV1 = Me.EndNuevaVersionHorizonV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Raises the typed event only when a handler is attached; with no subscriber the outcome,
    ''' including any error, is discarded.
    ''' </summary>
    Private Sub OnNuevaVersionHorizonV1Completed(ByVal state As Object)
        If (Not (Me.NuevaVersionHorizonV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent NuevaVersionHorizonV1Completed(Me, New NuevaVersionHorizonV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Forwards with a Nothing userState.
    ''' </summary>
    Public Overloads Sub NuevaVersionHorizonV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudNuevaVersionHorizonV1)
        Me.NuevaVersionHorizonV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Delegate fields are filled on the first call and reused afterwards; the request is sent as a
    ''' one-element array to match the OnBegin adapter.
    ''' </summary>
    Public Overloads Sub NuevaVersionHorizonV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudNuevaVersionHorizonV1, ByVal userState As Object)
        If (Me.onBeginNuevaVersionHorizonV1Delegate Is Nothing) Then
            Me.onBeginNuevaVersionHorizonV1Delegate = AddressOf Me.OnBeginNuevaVersionHorizonV1
        End If
        If (Me.onEndNuevaVersionHorizonV1Delegate Is Nothing) Then
            Me.onEndNuevaVersionHorizonV1Delegate = AddressOf Me.OnEndNuevaVersionHorizonV1
        End If
        If (Me.onNuevaVersionHorizonV1CompletedDelegate Is Nothing) Then
            Me.onNuevaVersionHorizonV1CompletedDelegate = AddressOf Me.OnNuevaVersionHorizonV1Completed
        End If
        ' Returns without waiting; the outcome arrives later through
        ' NuevaVersionHorizonV1Completed.
        MyBase.InvokeAsync(Me.onBeginNuevaVersionHorizonV1Delegate, New Object() {solicitud}, Me.onEndNuevaVersionHorizonV1Delegate, Me.onNuevaVersionHorizonV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised when an EliminarVersionHorizonV1Async call finishes, with the response, an error or
    ''' cancellation and the caller's userState.
    ''' </summary>
    Public Event EliminarVersionHorizonV1Completed As System.EventHandler(Of EliminarVersionHorizonV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking form that waits for the reply and throws on fault or communication failure.
    ''' </summary>
    Public Function EliminarVersionHorizonV1(ByVal solicitud As PelmeRia.PCL.SolicitudEliminarVersionHorizonV1) As PelmeRia.PCL.RespuestaEliminarVersionHorizonV1 Implements IPelmeRiaClient.EliminarVersionHorizonV1
        Return MyBase.Channel.EliminarVersionHorizonV1(solicitud)
    End Function
    
    ''' <summary>
    ''' Hidden from default IntelliSense; the IAsyncResult returned must be passed to
    ''' EndEliminarVersionHorizonV1 to complete the call.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginEliminarVersionHorizonV1(ByVal solicitud As PelmeRia.PCL.SolicitudEliminarVersionHorizonV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginEliminarVersionHorizonV1
        Return MyBase.Channel.BeginEliminarVersionHorizonV1(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndEliminarVersionHorizonV1(ByVal result As System.IAsyncResult) As PelmeRia.PCL.RespuestaEliminarVersionHorizonV1 Implements IPelmeRiaClient.EndEliminarVersionHorizonV1
        Return MyBase.Channel.EndEliminarVersionHorizonV1(result)
    End Function
    
    ''' <summary>
    ''' The cast relies on EliminarVersionHorizonV1Async having put the typed request at index 0.
    ''' </summary>
    Private Function OnBeginEliminarVersionHorizonV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As PelmeRia.PCL.SolicitudEliminarVersionHorizonV1 = CType(inValues(0),PelmeRia.PCL.SolicitudEliminarVersionHorizonV1)
        Return Me.BeginEliminarVersionHorizonV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' The response becomes element 0 of Results; a thrown exception instead becomes the Error
    ''' reported to the event.
    ''' </summary>
    Private Function OnEndEliminarVersionHorizonV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As PelmeRia.PCL.RespuestaEliminarVersionHorizonV1 = Me.EndEliminarVersionHorizonV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' With no handler attached, the completion state is not unpacked and the outcome is lost.
    ''' </summary>
    Private Sub OnEliminarVersionHorizonV1Completed(ByVal state As Object)
        If (Not (Me.EliminarVersionHorizonV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent EliminarVersionHorizonV1Completed(Me, New EliminarVersionHorizonV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Overload without caller state; UserState in the event args will be Nothing.
    ''' </summary>
    Public Overloads Sub EliminarVersionHorizonV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudEliminarVersionHorizonV1)
        Me.EliminarVersionHorizonV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' First call fills the three delegate fields; later calls on the same client reuse them before
    ''' starting the call through InvokeAsync.
    ''' </summary>
    Public Overloads Sub EliminarVersionHorizonV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudEliminarVersionHorizonV1, ByVal userState As Object)
        If (Me.onBeginEliminarVersionHorizonV1Delegate Is Nothing) Then
            Me.onBeginEliminarVersionHorizonV1Delegate = AddressOf Me.OnBeginEliminarVersionHorizonV1
        End If
        If (Me.onEndEliminarVersionHorizonV1Delegate Is Nothing) Then
            Me.onEndEliminarVersionHorizonV1Delegate = AddressOf Me.OnEndEliminarVersionHorizonV1
        End If
        If (Me.onEliminarVersionHorizonV1CompletedDelegate Is Nothing) Then
            Me.onEliminarVersionHorizonV1CompletedDelegate = AddressOf Me.OnEliminarVersionHorizonV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginEliminarVersionHorizonV1Delegate, New Object() {solicitud}, Me.onEndEliminarVersionHorizonV1Delegate, Me.onEliminarVersionHorizonV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised when an ObtenerVersionesHorizonEnVersionesViewV1Async call finishes, carrying the
    ''' response, an error or cancellation and the caller's userState.
    ''' </summary>
    Public Event ObtenerVersionesHorizonEnVersionesViewV1Completed As System.EventHandler(Of ObtenerVersionesHorizonEnVersionesViewV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking form; faults and communication failures surface as exceptions here.
    ''' </summary>
    Public Function ObtenerVersionesHorizonEnVersionesViewV1(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnVersionesViewV1) As PelmeRia.PCL.RespuestaObtenerVersionesHorizonEnVersionesViewV1 Implements IPelmeRiaClient.ObtenerVersionesHorizonEnVersionesViewV1
        Return MyBase.Channel.ObtenerVersionesHorizonEnVersionesViewV1(solicitud)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerVersionesHorizonEnVersionesViewV1(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnVersionesViewV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerVersionesHorizonEnVersionesViewV1
        Return MyBase.Channel.BeginObtenerVersionesHorizonEnVersionesViewV1(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerVersionesHorizonEnVersionesViewV1(ByVal result As System.IAsyncResult) As PelmeRia.PCL.RespuestaObtenerVersionesHorizonEnVersionesViewV1 Implements IPelmeRiaClient.EndObtenerVersionesHorizonEnVersionesViewV1
        Return MyBase.Channel.EndObtenerVersionesHorizonEnVersionesViewV1(result)
    End Function
    
    ''' <summary>
    ''' Reads the typed request from index 0, the slot ObtenerVersionesHorizonEnVersionesViewV1Async
    ''' fills.
    ''' </summary>
    Private Function OnBeginObtenerVersionesHorizonEnVersionesViewV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnVersionesViewV1 = CType(inValues(0),PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnVersionesViewV1)
        Return Me.BeginObtenerVersionesHorizonEnVersionesViewV1(solicitud, callback, asyncState)
    End Function
    
    Private Function OnEndObtenerVersionesHorizonEnVersionesViewV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As PelmeRia.PCL.RespuestaObtenerVersionesHorizonEnVersionesViewV1 = Me.EndObtenerVersionesHorizonEnVersionesViewV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' The typed event args receive the one-element Results array built by
    ''' OnEndObtenerVersionesHorizonEnVersionesViewV1, or Error if the End call threw.
    ''' </summary>
    Private Sub OnObtenerVersionesHorizonEnVersionesViewV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerVersionesHorizonEnVersionesViewV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerVersionesHorizonEnVersionesViewV1Completed(Me, New ObtenerVersionesHorizonEnVersionesViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Passes Nothing as userState to the two-argument overload.
    ''' </summary>
    Public Overloads Sub ObtenerVersionesHorizonEnVersionesViewV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnVersionesViewV1)
        Me.ObtenerVersionesHorizonEnVersionesViewV1Async(solicitud, Nothing)
    End Sub
    
    ''' <summary>
    ''' Same flow as the other event-based calls: lazy delegate set-up, then InvokeAsync with the
    ''' request as a one-element array.
    ''' </summary>
    Public Overloads Sub ObtenerVersionesHorizonEnVersionesViewV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnVersionesViewV1, ByVal userState As Object)
        If (Me.onBeginObtenerVersionesHorizonEnVersionesViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerVersionesHorizonEnVersionesViewV1Delegate = AddressOf Me.OnBeginObtenerVersionesHorizonEnVersionesViewV1
        End If
        If (Me.onEndObtenerVersionesHorizonEnVersionesViewV1Delegate Is Nothing) Then
            Me.onEndObtenerVersionesHorizonEnVersionesViewV1Delegate = AddressOf Me.OnEndObtenerVersionesHorizonEnVersionesViewV1
        End If
        If (Me.onObtenerVersionesHorizonEnVersionesViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerVersionesHorizonEnVersionesViewV1CompletedDelegate = AddressOf Me.OnObtenerVersionesHorizonEnVersionesViewV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerVersionesHorizonEnVersionesViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerVersionesHorizonEnVersionesViewV1Delegate, Me.onObtenerVersionesHorizonEnVersionesViewV1CompletedDelegate, userState)
    End Sub
    
    ''' <summary>
    ''' Raised when an ObtenerVersionesHorizonEnActualizarViewV1 event-based call finishes, carrying
    ''' the response or the error and the caller's state.
    ''' </summary>
    Public Event ObtenerVersionesHorizonEnActualizarViewV1Completed As System.EventHandler(Of ObtenerVersionesHorizonEnActualizarViewV1CompletedEventArgs)
    
    ''' <summary>
    ''' Blocking form that waits for the reply and throws on fault or communication failure.
    ''' </summary>
    Public Function ObtenerVersionesHorizonEnActualizarViewV1(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnActualizarViewV1) As PelmeRia.PCL.RespuestaObtenerVersionesHorizonEnActualizarViewV1 Implements IPelmeRiaClient.ObtenerVersionesHorizonEnActualizarViewV1
        Return MyBase.Channel.ObtenerVersionesHorizonEnActualizarViewV1(solicitud)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function BeginObtenerVersionesHorizonEnActualizarViewV1(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnActualizarViewV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerVersionesHorizonEnActualizarViewV1
        Return MyBase.Channel.BeginObtenerVersionesHorizonEnActualizarViewV1(solicitud, callback, asyncState)
    End Function
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Function EndObtenerVersionesHorizonEnActualizarViewV1(ByVal result As System.IAsyncResult) As PelmeRia.PCL.RespuestaObtenerVersionesHorizonEnActualizarViewV1 Implements IPelmeRiaClient.EndObtenerVersionesHorizonEnActualizarViewV1
        Return MyBase.Channel.EndObtenerVersionesHorizonEnActualizarViewV1(result)
    End Function
    
    ''' <summary>
    ''' The cast expects the typed request at index 0 of the argument array that InvokeAsync
    ''' forwards.
    ''' </summary>
    Private Function OnBeginObtenerVersionesHorizonEnActualizarViewV1(ByVal inValues() As Object, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnActualizarViewV1 = CType(inValues(0),PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnActualizarViewV1)
        Return Me.BeginObtenerVersionesHorizonEnActualizarViewV1(solicitud, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' The response becomes element 0 of Results for the Completed event; an exception from the End
    ''' call is captured as Error.
    ''' </summary>
    Private Function OnEndObtenerVersionesHorizonEnActualizarViewV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As PelmeRia.PCL.RespuestaObtenerVersionesHorizonEnActualizarViewV1 = Me.EndObtenerVersionesHorizonEnActualizarViewV1(result)
        Return New Object() {retVal}
    End Function
    
    ''' <summary>
    ''' Skips building event args when nothing is subscribed; otherwise it forwards Results, Error,
    ''' Cancelled and UserState unchanged.
    ''' </summary>
    Private Sub OnObtenerVersionesHorizonEnActualizarViewV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerVersionesHorizonEnActualizarViewV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state,System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerVersionesHorizonEnActualizarViewV1Completed(Me, New ObtenerVersionesHorizonEnActualizarViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Convenience overload: forwards with a Nothing userState, so handlers cannot tell overlapping
    ''' calls apart by UserState.
    ''' </summary>
    Public Overloads Sub ObtenerVersionesHorizonEnActualizarViewV1Async(ByVal solicitud As PelmeRia.PCL.SolicitudObtenerVersionesHorizonEnActualizarViewV1)
        Me.ObtenerVersionesHorizonEnActualizarViewV1Async(solicitud, Nothing)
    End Sub
    
End Class
