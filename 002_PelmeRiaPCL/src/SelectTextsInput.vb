''' <summary>
''' Holds the texts chosen from a fixed option list, with chainable setters and a tag from an enum
''' that defines only Undefined. Built from a group, title and options, it registers one evaluator
''' that adopts the request's texts and reports no error.
''' </summary>
Public Class SelectTextsInput
    Inherits Input

    ' Enums
    Public Enum SelectTextsInputTags
        Undefined
    End Enum

    ' Props
    Public Property Title As String
    Public Property Texts As New List(Of String)
    Public Function WithTexts(texts As List(Of String)) As SelectTextsInput
        ' The given list is stored by reference, not copied, so later changes the caller makes to
        ' it show through Texts.
        Me.Texts = texts
        Return Me
    End Function
    Public Property IsReadOnly As Boolean = False
    Public Function WithIsReadOnly(isReadOnly As Boolean) As SelectTextsInput
        Me.IsReadOnly = isReadOnly
        Return Me
    End Function
    Public Function [ReadOnly]() As SelectTextsInput
        Return WithIsReadOnly(True)
    End Function
    Public Property IsRequired As Boolean = False
    Public Function Required() As SelectTextsInput
        Me.IsRequired = True
        Return Me
    End Function
    Public Property Options As List(Of String) = Nothing
    Public Function WithOptions(options As IEnumerable(Of String)) As SelectTextsInput
        ' ToList copies the sequence into a new list; passing Nothing throws from ToList instead
        ' of clearing Options.
        Me.Options = options.ToList()
        Return Me
    End Function
    Public Property Tag As SelectTextsInputTags = SelectTextsInputTags.Undefined
    Public Function WithTag(tag As SelectTextsInputTags) As SelectTextsInput
        Me.Tag = tag
        Return Me
    End Function

    ' Ctor
    Public Sub New()
    End Sub

    Public Sub New(inputGroup As InputGroup, title As String, options As IEnumerable(Of String))
        ' NameOf yields the class name, so a title of Colors gives the base name
        ' SelectTextsInput:Colors.
        MyBase.New(inputGroup, $"{NameOf(SelectTextsInput)}:{title}")
        Me.Title = title
        Me.Options = options.ToList()

        ' The caller's choice replaces the preselected texts.
        Evaluators.Add(Async Function(req, res)
                           ' The request's list object itself is adopted, and the evaluator
                           ' returns Nothing whatever it holds, including an empty list or
                           ' Nothing.
                           Me.Texts = DirectCast(req, SelectTextsInput).Texts
                           Return Nothing
                       End Function)
    End Sub

    Public Overrides Function Deserialize(json As String) As Object
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of SelectTextsInput)(json)
    End Function

    ' Methods
    Public Shared Function DeserializeInput(json As String) As SelectTextsInput
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of SelectTextsInput)(json)
    End Function
End Class
