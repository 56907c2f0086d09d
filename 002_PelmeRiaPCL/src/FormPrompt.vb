' Form prompt made of captioned input groups and buttons. Inputs are added to a named group, or
' through the shortcut methods to the root group, whose caption is Nothing. Its single evaluator
' walks this prompt's own groups and inputs and finds the matching request group by caption and
' container by identifier. It deserializes each submitted input, runs that input's evaluators, and
' writes the re-serialized input back into this prompt's own container. Any faults are returned as
' one newline-joined string.
Imports Newtonsoft.Json

Public Class FormPrompt
    Inherits Prompt

    Public Property Title As String

    Public Property InputGroups As New List(Of InputGroup)

    Public Property FormPromptButtons As List(Of FormPromptButton)

    ''' <summary>
    ''' Object.Equals(Nothing, Nothing) is True, so every call returns the same root group once it
    ''' exists.
    ''' </summary>
    Public Function RootInputGroup() As InputGroup
        Return InputGroup(Nothing)
    End Function
    Public Function InputGroup(ByVal caption As String) As InputGroup
        Dim p = InputGroups.Where(Function(x) Object.Equals(x.Caption, caption)).FirstOrDefault()
        ' The InputGroup constructor adds itself to InputGroups, so a later call with the same
        ' caption finds it instead of creating another.
        If p Is Nothing Then
            p = New InputGroup(Me, caption)
        End If
        Return p

    End Function
    Public Shared Function Deserialize(json As String) As FormPrompt
        Return JsonConvert.DeserializeObject(Of FormPrompt)(json)
    End Function
    Public Function CheckInput(ByVal title As String) As CheckInput
        Return RootInputGroup.CheckInput(title)
    End Function

    Public Function DateInput(ByVal title As String, Optional ByVal pDate As DateTime? = Nothing) As DateInput
        Return RootInputGroup.DateInput(title, pDate)
    End Function

    Public Function DateTimeInput(ByVal title As String, Optional ByVal pDate As DateTime? = Nothing) As DateTimeInput
        Return RootInputGroup.DateTimeInput(title, pDate)
    End Function

    Public Function InputMessage(ByVal message As String) As InputMessage
        Return RootInputGroup.InputMessage(message)
    End Function

    Public Function NumberInput(ByVal title As String) As NumberInput
        Return RootInputGroup.NumberInput(title)
    End Function

    Public Function SelectTextsInput(ByVal title As String, ByVal options As IEnumerable(Of String)) As SelectTextsInput
        Return RootInputGroup.SelectTextsInput(title, options)
    End Function

    Public Function TextInput(ByVal title As String, Optional ByVal pText As String = "") As TextInput
        Return RootInputGroup.TextInput(title, pText)
    End Function

    Public Sub New(ByVal operation As IOperation, ByVal title As String)
        ' The identifier becomes "FormPrompt:" plus the title.
        MyBase.New(operation, $"FormPrompt:{title}")
        Me.Title = title
        Evaluators.Add(
            Async Function(req, res) As Task(Of String)
                Dim faults As New List(Of String)
                Dim group As InputGroup
                For Each sgroup In Me.InputGroups
                    group = DirectCast(req, FormPrompt).InputGroups.Where(Function(x) Object.Equals(x.Caption, sgroup.Caption)).FirstOrDefault()
                    ' Groups that the request lacks are skipped, and their inputs keep their
                    ' current state.
                    If group Is Nothing Then
                        Continue For
                    End If
                    Dim reqInput As Object
                    For Each sinput In sgroup.Inputs
                        Dim icontainer = group.InputContainers.Where(Function(x) Object.Equals(x.Identifier, sinput.Identifier)).FirstOrDefault()
                        ' Inputs with no submitted container are left unevaluated.
                        If icontainer Is Nothing Then
                            Continue For
                        End If
                        ' Deserialize is called on the local instance, so each input type rebuilds
                        ' its own concrete class from the JSON.
                        reqInput = sinput.Deserialize(icontainer.SerializedInput)
                        For Each evaluator In sinput.Evaluators
                            sinput.Fault = Await evaluator(reqInput, sinput)
                            ' Re-serializing after each evaluator stores any state the evaluator
                            ' changed, such as a copied Checked flag. This needs a container with
                            ' the same identifier in this group's own InputContainers, or
                            ' FirstOrDefault yields Nothing here.
                            sgroup.InputContainers.Where(Function(x) Object.Equals(x.Identifier, sinput.Identifier)).FirstOrDefault().SerializedInput = OperationExtensions.SerializeInput(sinput)
                            ' The first non-empty fault stops the remaining evaluators for this
                            ' input, but other inputs still run.
                            If Not String.IsNullOrEmpty(sinput.Fault) Then
                                faults.Add(sinput.Fault)
                                Exit For
                            End If
                        Next
                    Next
                Next
                ' For faults "A" and "B" this yields "A", a newline, then "B". With no faults it
                ' yields an empty string.
                Return String.Join(Environment.NewLine, faults)
            End Function
        )
    End Sub

End Class
