' Exposes a set of remote service operations (RUC lookup, electronic documents, saving, validating
' and importing RUCs, exchange rate) through the channel held by the WCF ClientBase. Each
' operation is offered in three forms: a blocking call, a Begin/End pair, and an event-based Async
' call. In the event-based form, InvokeAsync calls the private OnBegin adapter with the request
' packed in an object array, calls the OnEnd adapter to unpack the reply into another array, and
' then hands the completion state to the private On…Completed method, which raises the public
' Completed event. The adapter delegates are cached in per-operation fields on first use and
' reused afterwards.
Option Strict On
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.ServiceModel


Partial Public Class PelmeRiaClient
    Inherits System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient)
    Implements PelmeRia.PCL.IPelmeRiaClient

    ''' <summary>
    ''' Raised once for each ObtenerRUCV2Async call that finishes, and only if a handler is attached
    ''' at that moment; the event args carry the response, any error, the cancelled flag and the
    ''' caller's user state.
    ''' </summary>
    Public Event ObtenerRUCV2Completed As System.EventHandler(Of ObtenerRUCV2CompletedEventArgs)

    ''' <summary>
    ''' Blocking form: the calling thread waits for the reply, and any fault or communication
    ''' exception from the channel reaches the caller directly.
    ''' </summary>
    Public Function ObtenerRUCV2(ByVal solicitud As SolicitudObtenerRUCV2) As RespuestaObtenerRUCV2 Implements IPelmeRiaClient.ObtenerRUCV2
        Return MyBase.Channel.ObtenerRUCV2(solicitud)
    End Function

    ''' <summary>
    ''' The Begin/End pair is hidden from IntelliSense by the Advanced browsable state; a caller
    ''' that uses it must pass the IAsyncResult returned here to EndObtenerRUCV2 to get the response
    ''' or the exception.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginObtenerRUCV2(ByVal solicitud As SolicitudObtenerRUCV2, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerRUCV2
        Return MyBase.Channel.BeginObtenerRUCV2(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Completes the call started by BeginObtenerRUCV2; a service error captured during the call is
    ''' thrown here rather than at Begin.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndObtenerRUCV2(ByVal result As System.IAsyncResult) As RespuestaObtenerRUCV2 Implements IPelmeRiaClient.EndObtenerRUCV2
        Return MyBase.Channel.EndObtenerRUCV2(result)
    End Function

    ''' <summary>
    ''' InvokeAsync passes inputs only as an object array, so this adapter casts element 0 back to
    ''' the request type; the Async overload always packs exactly one element, which is why index 0
    ''' is the only one read.
    ''' </summary>
    Private Function OnBeginObtenerRUCV2(ByVal inValues As Object(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerRUCV2 = CType(inValues(0), SolicitudObtenerRUCV2)
        Return Me.BeginObtenerRUCV2(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Puts the typed response into a one-element array, so the completed event args can read it
    ''' later from Results at index 0.
    ''' </summary>
    Private Function OnEndObtenerRUCV2(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerRUCV2 = Me.EndObtenerRUCV2(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' InvokeAsync passes an InvokeAsyncCompletedEventArgs as untyped state. The check on the
    ''' event's backing field skips building the typed args when no handler is subscribed, so a call
    ''' made with no subscriber finishes without any notification.
    ''' </summary>
    Private Sub OnObtenerRUCV2Completed(ByVal state As Object)
        If (Not (Me.ObtenerRUCV2CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state, System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            ' Error, Cancelled and UserState are copied from the ClientBase completion args
            ' unchanged; if EndObtenerRUCV2 threw, the exception arrives in Error rather than
            ' being thrown here.
            RaiseEvent ObtenerRUCV2Completed(Me, New ObtenerRUCV2CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Shortcut that starts the call with no user state, so handlers see Nothing in UserState and
    ''' cannot tell overlapping calls apart by it.
    ''' </summary>
    Public Overloads Sub ObtenerRUCV2Async(ByVal solicitud As SolicitudObtenerRUCV2)
        Me.ObtenerRUCV2Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' Each adapter delegate is created on the first call and stored in a field, so later calls
    ''' reuse the same instances instead of allocating three delegates per request. All three must
    ''' be set before InvokeAsync runs, because it uses them for the begin, end and completion
    ''' steps.
    ''' </summary>
    Public Overloads Sub ObtenerRUCV2Async(ByVal solicitud As SolicitudObtenerRUCV2, ByVal userState As Object)
        If (Me.onBeginObtenerRUCV2Delegate Is Nothing) Then
            Me.onBeginObtenerRUCV2Delegate = AddressOf Me.OnBeginObtenerRUCV2
        End If
        If (Me.onEndObtenerRUCV2Delegate Is Nothing) Then
            Me.onEndObtenerRUCV2Delegate = AddressOf Me.OnEndObtenerRUCV2
        End If
        If (Me.onObtenerRUCV2CompletedDelegate Is Nothing) Then
            Me.onObtenerRUCV2CompletedDelegate = AddressOf Me.OnObtenerRUCV2Completed
        End If
        ' The request goes in as a one-element array to match what OnBeginObtenerRUCV2 reads;
        ' userState travels untouched to the completed event.
        MyBase.InvokeAsync(Me.onBeginObtenerRUCV2Delegate, New Object() {solicitud}, Me.onEndObtenerRUCV2Delegate, Me.onObtenerRUCV2CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Completion event for the electronic-documents request; it is raised only for
    ''' ObtenerDocumentosElectronicosV1Async calls, not for the blocking or Begin/End forms.
    ''' </summary>
    Public Event ObtenerDocumentosElectronicosV1Completed As System.EventHandler(Of ObtenerDocumentosElectronicosV1CompletedEventArgs)

    ''' <summary>
    ''' Blocking call that returns the service's response object for the given request, with channel
    ''' exceptions going straight to the caller.
    ''' </summary>
    Public Function ObtenerDocumentosElectronicosV1(ByVal solicitud As SolicitudObtenerDocumentosElectronicosV1) As RespuestaObtenerDocumentosElectronicosV1 Implements IPelmeRiaClient.ObtenerDocumentosElectronicosV1
        Return MyBase.Channel.ObtenerDocumentosElectronicosV1(solicitud)
    End Function

    ''' <summary>
    ''' Starts the electronic-documents call without blocking; the callback and asyncState are
    ''' handed to the channel as given.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginObtenerDocumentosElectronicosV1(ByVal solicitud As SolicitudObtenerDocumentosElectronicosV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerDocumentosElectronicosV1
        Return MyBase.Channel.BeginObtenerDocumentosElectronicosV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Must receive the IAsyncResult from the matching Begin call; it returns the response or
    ''' rethrows the service error.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndObtenerDocumentosElectronicosV1(ByVal result As System.IAsyncResult) As RespuestaObtenerDocumentosElectronicosV1 Implements IPelmeRiaClient.EndObtenerDocumentosElectronicosV1
        Return MyBase.Channel.EndObtenerDocumentosElectronicosV1(result)
    End Function

    ''' <summary>
    ''' Recovers the typed request from slot 0 of the array built by
    ''' ObtenerDocumentosElectronicosV1Async.
    ''' </summary>
    Private Function OnBeginObtenerDocumentosElectronicosV1(ByVal inValues As Object(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerDocumentosElectronicosV1 = CType(inValues(0), SolicitudObtenerDocumentosElectronicosV1)
        Return Me.BeginObtenerDocumentosElectronicosV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Wraps the single response so the completion args can expose it through Results.
    ''' </summary>
    Private Function OnEndObtenerDocumentosElectronicosV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerDocumentosElectronicosV1 = Me.EndObtenerDocumentosElectronicosV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' Translates the generic ClientBase completion state into the operation-specific event args,
    ''' and does so only when a subscriber exists.
    ''' </summary>
    Private Sub OnObtenerDocumentosElectronicosV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerDocumentosElectronicosV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state, System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerDocumentosElectronicosV1Completed(Me, New ObtenerDocumentosElectronicosV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the two-argument overload with Nothing as the user state.
    ''' </summary>
    Public Overloads Sub ObtenerDocumentosElectronicosV1Async(ByVal solicitud As SolicitudObtenerDocumentosElectronicosV1)
        Me.ObtenerDocumentosElectronicosV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' The delegate fields are filled on first use, as for the other operations, before the call is
    ''' handed to InvokeAsync.
    ''' </summary>
    Public Overloads Sub ObtenerDocumentosElectronicosV1Async(ByVal solicitud As SolicitudObtenerDocumentosElectronicosV1, ByVal userState As Object)
        If (Me.onBeginObtenerDocumentosElectronicosV1Delegate Is Nothing) Then
            Me.onBeginObtenerDocumentosElectronicosV1Delegate = AddressOf Me.OnBeginObtenerDocumentosElectronicosV1
        End If
        If (Me.onEndObtenerDocumentosElectronicosV1Delegate Is Nothing) Then
            Me.onEndObtenerDocumentosElectronicosV1Delegate = AddressOf Me.OnEndObtenerDocumentosElectronicosV1
        End If
        If (Me.onObtenerDocumentosElectronicosV1CompletedDelegate Is Nothing) Then
            Me.onObtenerDocumentosElectronicosV1CompletedDelegate = AddressOf Me.OnObtenerDocumentosElectronicosV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerDocumentosElectronicosV1Delegate, New Object() {solicitud}, Me.onEndObtenerDocumentosElectronicosV1Delegate, Me.onObtenerDocumentosElectronicosV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Completion event for saving RUCs; handlers read the RespuestaGuardarRUCsV1 or the error from
    ''' the args.
    ''' </summary>
    Public Event GuardarRUCsV1Completed As System.EventHandler(Of GuardarRUCsV1CompletedEventArgs)

    ''' <summary>
    ''' Sends the save request and waits for the service's reply.
    ''' </summary>
    Public Function GuardarRUCsV1(ByVal solicitud As SolicitudGuardarRUCsV1) As RespuestaGuardarRUCsV1 Implements IPelmeRiaClient.GuardarRUCsV1
        Return MyBase.Channel.GuardarRUCsV1(solicitud)
    End Function

    ''' <summary>
    ''' Asynchronous start of the save; the returned IAsyncResult is what EndGuardarRUCsV1 expects.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginGuardarRUCsV1(ByVal solicitud As SolicitudGuardarRUCsV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginGuardarRUCsV1
        Return MyBase.Channel.BeginGuardarRUCsV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Finishes the save started by BeginGuardarRUCsV1 and surfaces any error from it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndGuardarRUCsV1(ByVal result As System.IAsyncResult) As RespuestaGuardarRUCsV1 Implements IPelmeRiaClient.EndGuardarRUCsV1
        Return MyBase.Channel.EndGuardarRUCsV1(result)
    End Function

    ''' <summary>
    ''' Casts the packed argument back to SolicitudGuardarRUCsV1; it would fail if the array held
    ''' anything else at index 0.
    ''' </summary>
    Private Function OnBeginGuardarRUCsV1(ByVal inValues As Object(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudGuardarRUCsV1 = CType(inValues(0), SolicitudGuardarRUCsV1)
        Return Me.BeginGuardarRUCsV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' One-element result array, matching the Results layout the completed args read.
    ''' </summary>
    Private Function OnEndGuardarRUCsV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaGuardarRUCsV1 = Me.EndGuardarRUCsV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' Raises GuardarRUCsV1Completed with the outcome copied from InvokeAsync's state, or does
    ''' nothing when there is no subscriber.
    ''' </summary>
    Private Sub OnGuardarRUCsV1Completed(ByVal state As Object)
        If (Not (Me.GuardarRUCsV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state, System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent GuardarRUCsV1Completed(Me, New GuardarRUCsV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Starts the save with Nothing as the user state.
    ''' </summary>
    Public Overloads Sub GuardarRUCsV1Async(ByVal solicitud As SolicitudGuardarRUCsV1)
        Me.GuardarRUCsV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' Caches the three adapters for the save operation and starts it through InvokeAsync with the
    ''' request as the only input.
    ''' </summary>
    Public Overloads Sub GuardarRUCsV1Async(ByVal solicitud As SolicitudGuardarRUCsV1, ByVal userState As Object)
        If (Me.onBeginGuardarRUCsV1Delegate Is Nothing) Then
            Me.onBeginGuardarRUCsV1Delegate = AddressOf Me.OnBeginGuardarRUCsV1
        End If
        If (Me.onEndGuardarRUCsV1Delegate Is Nothing) Then
            Me.onEndGuardarRUCsV1Delegate = AddressOf Me.OnEndGuardarRUCsV1
        End If
        If (Me.onGuardarRUCsV1CompletedDelegate Is Nothing) Then
            Me.onGuardarRUCsV1CompletedDelegate = AddressOf Me.OnGuardarRUCsV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginGuardarRUCsV1Delegate, New Object() {solicitud}, Me.onEndGuardarRUCsV1Delegate, Me.onGuardarRUCsV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Completion event for RUC list validation, raised after ValidarRUCListV1Async finishes.
    ''' </summary>
    Public Event ValidarRUCListV1Completed As System.EventHandler(Of ValidarRUCListV1CompletedEventArgs)

    ''' <summary>
    ''' Validates the list in one blocking round trip to the service.
    ''' </summary>
    Public Function ValidarRUCListV1(ByVal solicitud As SolicitudValidarRUCListV1) As RespuestaValidarRUCListV1 Implements IPelmeRiaClient.ValidarRUCListV1
        Return MyBase.Channel.ValidarRUCListV1(solicitud)
    End Function

    ''' <summary>
    ''' Non-blocking start of the validation; pair it with EndValidarRUCListV1.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginValidarRUCListV1(ByVal solicitud As SolicitudValidarRUCListV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginValidarRUCListV1
        Return MyBase.Channel.BeginValidarRUCListV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Returns the validation response for the given IAsyncResult or throws what the call produced.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndValidarRUCListV1(ByVal result As System.IAsyncResult) As RespuestaValidarRUCListV1 Implements IPelmeRiaClient.EndValidarRUCListV1
        Return MyBase.Channel.EndValidarRUCListV1(result)
    End Function

    ''' <summary>
    ''' Unpacks the validation request that ValidarRUCListV1Async placed at index 0.
    ''' </summary>
    Private Function OnBeginValidarRUCListV1(ByVal inValues As Object(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudValidarRUCListV1 = CType(inValues(0), SolicitudValidarRUCListV1)
        Return Me.BeginValidarRUCListV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Returns the validation response wrapped for the completion args.
    ''' </summary>
    Private Function OnEndValidarRUCListV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaValidarRUCListV1 = Me.EndValidarRUCListV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' Builds ValidarRUCListV1CompletedEventArgs from the ClientBase completion state; if End
    ''' threw, the exception is carried in Error.
    ''' </summary>
    Private Sub OnValidarRUCListV1Completed(ByVal state As Object)
        If (Not (Me.ValidarRUCListV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state, System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ValidarRUCListV1Completed(Me, New ValidarRUCListV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Starts the validation with no user state.
    ''' </summary>
    Public Overloads Sub ValidarRUCListV1Async(ByVal solicitud As SolicitudValidarRUCListV1)
        Me.ValidarRUCListV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' Lazily creates and stores the validation adapters, then starts the call; the same delegate
    ''' instances serve every later validation.
    ''' </summary>
    Public Overloads Sub ValidarRUCListV1Async(ByVal solicitud As SolicitudValidarRUCListV1, ByVal userState As Object)
        If (Me.onBeginValidarRUCListV1Delegate Is Nothing) Then
            Me.onBeginValidarRUCListV1Delegate = AddressOf Me.OnBeginValidarRUCListV1
        End If
        If (Me.onEndValidarRUCListV1Delegate Is Nothing) Then
            Me.onEndValidarRUCListV1Delegate = AddressOf Me.OnEndValidarRUCListV1
        End If
        If (Me.onValidarRUCListV1CompletedDelegate Is Nothing) Then
            Me.onValidarRUCListV1CompletedDelegate = AddressOf Me.OnValidarRUCListV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginValidarRUCListV1Delegate, New Object() {solicitud}, Me.onEndValidarRUCListV1Delegate, Me.onValidarRUCListV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Completion event for importing RUCs.
    ''' </summary>
    Public Event ImportarRUCsV1Completed As System.EventHandler(Of ImportarRUCsV1CompletedEventArgs)

    ''' <summary>
    ''' Blocking import call that returns the service's response for the request.
    ''' </summary>
    Public Function ImportarRUCsV1(ByVal solicitud As SolicitudImportarRUCsV1) As RespuestaImportarRUCsV1 Implements IPelmeRiaClient.ImportarRUCsV1
        Return MyBase.Channel.ImportarRUCsV1(solicitud)
    End Function

    ''' <summary>
    ''' Begins the import asynchronously through the channel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginImportarRUCsV1(ByVal solicitud As SolicitudImportarRUCsV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginImportarRUCsV1
        Return MyBase.Channel.BeginImportarRUCsV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Ends the import and returns its response, or throws the error it produced.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndImportarRUCsV1(ByVal result As System.IAsyncResult) As RespuestaImportarRUCsV1 Implements IPelmeRiaClient.EndImportarRUCsV1
        Return MyBase.Channel.EndImportarRUCsV1(result)
    End Function

    ''' <summary>
    ''' Reads the import request back from the single-element input array.
    ''' </summary>
    Private Function OnBeginImportarRUCsV1(ByVal inValues As Object(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudImportarRUCsV1 = CType(inValues(0), SolicitudImportarRUCsV1)
        Return Me.BeginImportarRUCsV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Places the import response in a one-element array for Results.
    ''' </summary>
    Private Function OnEndImportarRUCsV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaImportarRUCsV1 = Me.EndImportarRUCsV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' Raises ImportarRUCsV1Completed only if a handler is subscribed, with the outcome taken from
    ''' the InvokeAsync state.
    ''' </summary>
    Private Sub OnImportarRUCsV1Completed(ByVal state As Object)
        If (Not (Me.ImportarRUCsV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state, System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ImportarRUCsV1Completed(Me, New ImportarRUCsV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Starts the import with Nothing as the user state.
    ''' </summary>
    Public Overloads Sub ImportarRUCsV1Async(ByVal solicitud As SolicitudImportarRUCsV1)
        Me.ImportarRUCsV1Async(solicitud, Nothing)
    End Sub

    ''' <summary>
    ''' Same lazy caching of adapters as the other operations, followed by the InvokeAsync call for
    ''' the import.
    ''' </summary>
    Public Overloads Sub ImportarRUCsV1Async(ByVal solicitud As SolicitudImportarRUCsV1, ByVal userState As Object)
        If (Me.onBeginImportarRUCsV1Delegate Is Nothing) Then
            Me.onBeginImportarRUCsV1Delegate = AddressOf Me.OnBeginImportarRUCsV1
        End If
        If (Me.onEndImportarRUCsV1Delegate Is Nothing) Then
            Me.onEndImportarRUCsV1Delegate = AddressOf Me.OnEndImportarRUCsV1
        End If
        If (Me.onImportarRUCsV1CompletedDelegate Is Nothing) Then
            Me.onImportarRUCsV1CompletedDelegate = AddressOf Me.OnImportarRUCsV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginImportarRUCsV1Delegate, New Object() {solicitud}, Me.onEndImportarRUCsV1Delegate, Me.onImportarRUCsV1CompletedDelegate, userState)
    End Sub

    ''' <summary>
    ''' Completion event for the exchange-rate request, raised through
    ''' OnObtenerTipoCambioV1Completed.
    ''' </summary>
    Public Event ObtenerTipoCambioV1Completed As System.EventHandler(Of ObtenerTipoCambioV1CompletedEventArgs)

    ''' <summary>
    ''' Blocking request for the exchange rate described by the request object.
    ''' </summary>
    Public Function ObtenerTipoCambioV1(ByVal solicitud As SolicitudObtenerTipoCambioV1) As RespuestaObtenerTipoCambioV1 Implements IPelmeRiaClient.ObtenerTipoCambioV1
        Return MyBase.Channel.ObtenerTipoCambioV1(solicitud)
    End Function

    ''' <summary>
    ''' Starts the exchange-rate request without blocking the caller.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function BeginObtenerTipoCambioV1(ByVal solicitud As SolicitudObtenerTipoCambioV1, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult Implements IPelmeRiaClient.BeginObtenerTipoCambioV1
        Return MyBase.Channel.BeginObtenerTipoCambioV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Completes the exchange-rate request and returns its response, or throws its error.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function EndObtenerTipoCambioV1(ByVal result As System.IAsyncResult) As RespuestaObtenerTipoCambioV1 Implements IPelmeRiaClient.EndObtenerTipoCambioV1
        Return MyBase.Channel.EndObtenerTipoCambioV1(result)
    End Function

    ''' <summary>
    ''' Casts slot 0 back to the exchange-rate request type before calling the Begin method.
    ''' </summary>
    Private Function OnBeginObtenerTipoCambioV1(ByVal inValues As Object(), ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Dim solicitud As SolicitudObtenerTipoCambioV1 = CType(inValues(0), SolicitudObtenerTipoCambioV1)
        Return Me.BeginObtenerTipoCambioV1(solicitud, callback, asyncState)
    End Function

    ''' <summary>
    ''' Wraps the exchange-rate response as the only element of the result array.
    ''' </summary>
    Private Function OnEndObtenerTipoCambioV1(ByVal result As System.IAsyncResult) As Object()
        Dim retVal As RespuestaObtenerTipoCambioV1 = Me.EndObtenerTipoCambioV1(result)
        Return New Object() {retVal}
    End Function

    ''' <summary>
    ''' Converts the completion state to ObtenerTipoCambioV1CompletedEventArgs and raises the event,
    ''' skipping all of this when nobody is listening.
    ''' </summary>
    Private Sub OnObtenerTipoCambioV1Completed(ByVal state As Object)
        If (Not (Me.ObtenerTipoCambioV1CompletedEvent) Is Nothing) Then
            Dim e As System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs = CType(state, System.ServiceModel.ClientBase(Of PelmeRia.PCL.IPelmeRiaClient).InvokeAsyncCompletedEventArgs)
            RaiseEvent ObtenerTipoCambioV1Completed(Me, New ObtenerTipoCambioV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    ''' <summary>
    ''' Forwards to the two-argument overload with Nothing as the user state, the same shortcut
    ''' pattern used by every other operation.
    ''' </summary>
    Public Overloads Sub ObtenerTipoCambioV1Async(ByVal solicitud As SolicitudObtenerTipoCambioV1)
        Me.ObtenerTipoCambioV1Async(solicitud, Nothing)
    End Sub

End Class
