' Calls the service operation that returns Horizon file versions for the update view, either
' synchronously or through the channel's Begin/End pair. It also offers an event-based async form.
' For that form, ClientBase.InvokeAsync runs a begin adapter that unpacks the request from an
' object array, then an end adapter that packs the typed response into an object array. A
' completion handler then raises a public event. The three adapter delegates are stored in fields
' the first time an async call is made and reused afterwards, so the event-based path depends only
' on those fields and the event's subscribers.
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Threading

Partial Public Class PelmeRiaClient
    Inherits ClientBase(Of IPelmeRiaClient)
    Implements IPelmeRiaClient

    Public Overloads Sub ObtenerVersionesHorizonEnActualizarViewV1Async(ByVal solicitud As SolicitudObtenerVersionesHorizonEnActualizarViewV1, ByVal userState As Object)
        ' Each delegate field is filled only when it is still Nothing, so repeated async calls
        ' reuse the same delegate instances instead of allocating new ones.
        If (Me.onBeginObtenerVersionesHorizonEnActualizarViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerVersionesHorizonEnActualizarViewV1Delegate = AddressOf Me.OnBeginObtenerVersionesHorizonEnActualizarViewV1
        End If
        If (Me.onEndObtenerVersionesHorizonEnActualizarViewV1Delegate Is Nothing) Then
            Me.onEndObtenerVersionesHorizonEnActualizarViewV1Delegate = AddressOf Me.OnEndObtenerVersionesHorizonEnActualizarViewV1
        End If
        If (Me.onObtenerVersionesHorizonEnActualizarViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerVersionesHorizonEnActualizarViewV1CompletedDelegate = AddressOf Me.OnObtenerVersionesHorizonEnActualizarViewV1Completed
        End If
        MyBase.InvokeAsync(Me.onBeginObtenerVersionesHorizonEnActualizarViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerVersionesHorizonEnActualizarViewV1Delegate, Me.onObtenerVersionesHorizonEnActualizarViewV1CompletedDelegate, userState)
    End Sub

    Public Event ObtenerVersionHorizonArchivosEnActualizarViewV1Completed As EventHandler(Of ObtenerVersionHorizonArchivosEnActualizarViewV1CompletedEventArgs)

    Public Function ObtenerVersionHorizonArchivosEnActualizarViewV1(ByVal solicitud As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1) As RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1 Implements IPelmeRiaClient.ObtenerVersionHorizonArchivosEnActualizarViewV1
        ' Blocks the calling thread until the channel returns the reply or throws.
        Return Me.Channel.ObtenerVersionHorizonArchivosEnActualizarViewV1(solicitud)
    End Function

    Private Function OnBeginObtenerVersionHorizonArchivosEnActualizarViewV1(ByVal inValues As Object(), ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult
        ' Index 0 is the single request placed in the array by the async overload below; the order
        ' of that array and this cast must stay in step.
        Dim arg0 = CType(inValues(0), SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1)
        Return Me.BeginObtenerVersionHorizonArchivosEnActualizarViewV1(arg0, callback, asyncState)
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function BeginObtenerVersionHorizonArchivosEnActualizarViewV1(ByVal solicitud As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1, ByVal callback As AsyncCallback, ByVal asyncState As Object) As IAsyncResult Implements IPelmeRiaClient.BeginObtenerVersionHorizonArchivosEnActualizarViewV1
        ' End must later receive this same IAsyncResult.
        Return Me.Channel.BeginObtenerVersionHorizonArchivosEnActualizarViewV1(solicitud, callback, asyncState)
    End Function

    Private Function OnEndObtenerVersionHorizonArchivosEnActualizarViewV1(ByVal result As IAsyncResult) As Object()
        ' The one-element array returned here becomes e.Results in the completion handler, and
        ' from there reaches the public event args.
        Dim retVal = CType(Me.EndObtenerVersionHorizonArchivosEnActualizarViewV1(result), RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1)
        Return New Object() {retVal}
    End Function

    <EditorBrowsableAttribute(EditorBrowsableState.Advanced)>
    Public Function EndObtenerVersionHorizonArchivosEnActualizarViewV1(ByVal result As IAsyncResult) As RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1 Implements IPelmeRiaClient.EndObtenerVersionHorizonArchivosEnActualizarViewV1
        Return Me.Channel.EndObtenerVersionHorizonArchivosEnActualizarViewV1(result)
    End Function

    Private Sub OnObtenerVersionHorizonArchivosEnActualizarViewV1Completed(ByVal state As Object)
        ' With no subscribers the completion is dropped silently, so callers of the event-based
        ' overloads only learn the outcome by handling the event.
        If (Not (Me.ObtenerVersionHorizonArchivosEnActualizarViewV1CompletedEvent) Is Nothing) Then
            Dim e = CType(state, InvokeAsyncCompletedEventArgs)
            ' Error and Cancelled pass through unchanged, so a failed call still raises the event
            ' and the subscriber must check Error before reading the result.
            RaiseEvent ObtenerVersionHorizonArchivosEnActualizarViewV1Completed(Me, New ObtenerVersionHorizonArchivosEnActualizarViewV1CompletedEventArgs(e.Results, e.Error, e.Cancelled, e.UserState))
        End If
    End Sub

    Public Overloads Sub ObtenerVersionHorizonArchivosEnActualizarViewV1Async(ByVal solicitud As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1)
        ' No user state is supplied, so the event args carry Nothing and separate calls cannot be
        ' told apart by that value.
        Me.ObtenerVersionHorizonArchivosEnActualizarViewV1Async(solicitud, Nothing)
    End Sub

    Public Overloads Sub ObtenerVersionHorizonArchivosEnActualizarViewV1Async(ByVal solicitud As SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1, ByVal userState As Object)
        If (Me.onBeginObtenerVersionHorizonArchivosEnActualizarViewV1Delegate Is Nothing) Then
            Me.onBeginObtenerVersionHorizonArchivosEnActualizarViewV1Delegate = AddressOf Me.OnBeginObtenerVersionHorizonArchivosEnActualizarViewV1
        End If
        If (Me.onEndObtenerVersionHorizonArchivosEnActualizarViewV1Delegate Is Nothing) Then
            Me.onEndObtenerVersionHorizonArchivosEnActualizarViewV1Delegate = AddressOf Me.OnEndObtenerVersionHorizonArchivosEnActualizarViewV1
        End If
        If (Me.onObtenerVersionHorizonArchivosEnActualizarViewV1CompletedDelegate Is Nothing) Then
            Me.onObtenerVersionHorizonArchivosEnActualizarViewV1CompletedDelegate = AddressOf Me.OnObtenerVersionHorizonArchivosEnActualizarViewV1Completed
        End If
        ' InvokeAsync passes the request array to the begin delegate and hands the IAsyncResult to
        ' the end delegate. It then gives the completed delegate an InvokeAsyncCompletedEventArgs
        ' as its state.
        MyBase.InvokeAsync(Me.onBeginObtenerVersionHorizonArchivosEnActualizarViewV1Delegate, New Object() {solicitud}, Me.onEndObtenerVersionHorizonArchivosEnActualizarViewV1Delegate, Me.onObtenerVersionHorizonArchivosEnActualizarViewV1CompletedDelegate, userState)
    End Sub
End Class
