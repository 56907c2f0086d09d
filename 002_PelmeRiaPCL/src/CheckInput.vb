' Check-box input that holds a title plus checked and read-only flags. Its fluent setters return
' the same instance so calls can be chained. Its evaluator copies the submitted Checked value onto
' this instance when the form evaluates a request.
Imports Newtonsoft.Json

Public Class CheckInput : Inherits Input

    Public Property Title As String

    Public Property [Checked] As Boolean = False

    Public Function WithChecked(ByVal [checked] As Boolean) As CheckInput
        Me.Checked = [checked]
        Return Me
    End Function

    Public Property IsReadOnly As Boolean = False

    Public Function [ReadOnly]() As CheckInput
        Me.IsReadOnly = True
        Return Me
    End Function

    ''' <summary>
    ''' Lets FormPrompt rebuild a submitted input from its container JSON without knowing the
    ''' concrete type.
    ''' </summary>
    Public Overrides Function Deserialize(json As String) As Object
        Return JsonConvert.DeserializeObject(Of CheckInput)(json)
    End Function

    Public Shared Function DeserializeInput(json As String) As CheckInput
        Return JsonConvert.DeserializeObject(Of CheckInput)(json)
    End Function

    Public Sub New()
    End Sub

    Public Sub New(ByVal inputGroup As InputGroup, ByVal title As String)
        ' The identifier gets a prefix, so the title "Agree" becomes "CheckInput:Agree".
        ' FormPrompt matches request containers by this identifier.
        MyBase.New(inputGroup, $"CheckInput:{title}")
        Me.Title = title
        Me.Evaluators.Add(
            Async Function(req, res) As Task(Of String)
                Me.Checked = DirectCast(req, CheckInput).Checked
            End Function
        )
    End Sub

End Class
