' Represents a text-only entry in an input group that registers no evaluators of its own. JSON
' deserialization creates it through the empty constructor.
Imports Newtonsoft.Json

Public Class InputMessage
    Inherits Input
    Public Shared Function DeserializeInput(ByVal json As String) As InputMessage
        Return JsonConvert.DeserializeObject(Of InputMessage)(json)
    End Function

    Public Sub New()
    End Sub

    Public Property Message As String
    Public Sub New(inputGroup As InputGroup, message As String)
        ' The key is InputMessage: followed by the message text itself.
        MyBase.New(inputGroup, $"{NameOf(InputMessage)}:{message}")
        Me.Message = message
    End Sub

    Public Overrides Function Deserialize(json As String) As Object
        Return JsonConvert.DeserializeObject(Of InputMessage)(json)
    End Function

End Class
