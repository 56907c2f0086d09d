' Base class for prompts that an operation asks its caller to answer, plus the container that
' carries one across the service as JSON. Each prompt keeps its operation and the evaluators that
' check an answer. The evaluator on APIKeyPrompt copies the answered key into the prompt and
' faults when the key is missing.
Imports System.Runtime.Serialization

Public MustInherit Class Prompt

    Friend Property Operation As IOperation

    ''' <summary>
    ''' Retorna una cadena con el Fault del modelo
    ''' </summary>
    ''' <param name="req">El modelo de Fault</param>
    ''' <param name="res">El modelo donde van a mapearse los valores</param>
    Friend Property Evaluators As New List(Of Func(Of Object, Object, Task(Of String)))

    ''' <summary>
    ''' Matches a prompt to its container in both the request and the operation; APIKeyPrompt uses a
    ''' fixed value, so every APIKeyPrompt on an operation shares one container.
    ''' </summary>
    Public Property Identifier As String

    Public Property Fault As String

    Public Sub New(ByVal operation As IOperation, ByVal identifier As String)
        Me.Identifier = identifier
        Me.Operation = operation
    End Sub

End Class

<DataContract()>
Public Class PromptContainer
    <DataMember()>
    Public Property Name As String
    <DataMember()>
    Public Property Identifier As String
    <DataMember()>
    Public Property SerializedPrompt As String
End Class

Public Class APIKeyPrompt
    Inherits Prompt

    Public Property APIKey As String

#Disable Warning IDE0060 ' Quitar el parámetro no utilizado
    Public Shared Function Deserialize(ByVal json As String) As APIKeyPrompt
#Enable Warning IDE0060 ' Quitar el parámetro no utilizado
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of APIKeyPrompt)(json)
    End Function

    Sub New(ByVal operation As IOperation)
        MyBase.New(operation, "APIKeyPrompt")
        MyBase.Evaluators.Add(Async Function(ByVal req As Object, ByVal res As Object) As Task(Of String)
                                  Dim _req As APIKeyPrompt = req
                                  ' Sets the key on the prompt being assigned, which
                                  ' AssignPromptAsync later serializes, not on the answer.
                                  APIKey = _req.APIKey
                                  If APIKey Is Nothing Then
                                      Return "API Key es requerido"
                                  End If
                                  Return Nothing
                              End Function)
    End Sub
End Class
