' Carries a typed request and response for a service call and gathers the prompts its caller still
' has to answer. Each prompt factory binds the new prompt to this operation; assigning a prompt
' that lacks a valid answer adds its container to PromptContainers, and HandlePrompts then returns
' them all in one fault.
Imports System.ServiceModel

Public MustInherit Class Operation(Of TRequest As PelmeRiaSolicitudV1,
                                       TResponse As PelmeRiaRespuestaV1)

    Implements IOperation

    Public Property Request As TRequest

    Public Property Response As TResponse

    Public Function GetBaseRequest() As PelmeRiaSolicitudV1 Implements IOperation.GetBaseRequest
        Return Me.Request
    End Function

    Public Function GetBaseResponse() As PelmeRiaRespuestaV1 Implements IOperation.GetBaseResponse
        Return Me.Response
    End Function

    ''' <summary>
    ''' Handlers tried on a container; a Nothing result means the handler did not take that
    ''' container.
    ''' </summary>
    Public Property PromptHandlers As New List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?))) Implements IOperation.PromptHandlers
    Public Property PromptContainers As New List(Of PromptContainer) Implements IOperation.PromptContainers

    Public Sub HandlePrompts()
        ' Throws only when at least one prompt is unanswered or faulted, and the containers travel
        ' as the fault detail.
        If PromptContainers.Any() Then
            Throw New FaultException(Of List(Of PromptContainer))(PromptContainers, New FaultReason(""), Nothing, "")
        End If
    End Sub

    Public Function APIKeyPrompt() As APIKeyPrompt
        Return New APIKeyPrompt(Me)
    End Function

    Public Function FormPrompt(ByVal title As String) As FormPrompt
        Return New FormPrompt(Me, title)
    End Function

    Public Function NombreAplicacionPrompt() As NombreAplicacionPrompt
        Return New NombreAplicacionPrompt(Me)
    End Function

    Public Function NombreDispositivoPrompt() As NombreDispositivoPrompt
        Return New NombreDispositivoPrompt(Me)
    End Function
    Public Function VersionAplicacionPrompt() As VersionAplicacionPrompt
        Return New VersionAplicacionPrompt(Me)
    End Function

End Class
