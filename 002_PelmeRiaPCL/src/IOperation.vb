''' <summary>
''' Exposes base request and response, prompt containers, and async handlers returning optional
''' prompt responses.
''' </summary>
Public Interface IOperation
     Function GetBaseRequest() As PelmeRiaSolicitudV1
     Function GetBaseResponse() As PelmeRiaRespuestaV1
     Property PromptHandlers As List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?)))
     Property PromptContainers As List(Of PromptContainer)
End Interface
