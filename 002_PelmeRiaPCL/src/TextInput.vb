''' <summary>
''' Represents a text field that is configured by chaining builder methods and validated by a list
''' of evaluators registered in its titled constructor. Each evaluator returns an English message to
''' reject the value, or Nothing to accept it. The first evaluator copies Text from the incoming
''' request onto this instance. The others trim it and then check it against IsRequired, MinLength,
''' MaxLength and the Options list, in that order of registration. Each builder method sets one
''' property and returns Me, so calls can be chained, and JSON round-trips go through
''' Newtonsoft.Json.
''' </summary>
Public Class TextInput
    Inherits Input

    ''' <summary>
    ''' Tags the field's purpose, for example as a login email or password; Undefined is the
    ''' default.
    ''' </summary>
    Public Enum TextInputTags

        Undefined = 0
        LoginEmail = 1
        LoginPassword = 2

    End Enum

    Public Shared Function DeserializeInput(json As String) As TextInput
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of TextInput)(json)
    End Function

    Public Property Title As String
    ''' <summary>
    ''' Registers no evaluators, so an instance built this way accepts any value until it is
    ''' configured.
    ''' </summary>
    Public Sub New()
        MyBase.New()

    End Sub

    Public Sub New(inputGroup As InputGroup, title As String)
        ' The input name joins the type name and the title; for example, the title "Email" gives
        ' "TextInput:Email".
        MyBase.New(inputGroup, $"{NameOf(TextInput)}:{title}")

        Me.Title = title

        ' Copies the submitted text onto Me, and the later checks all read Me.Text.
        Evaluators.Add(Async Function(req, res)
                           Dim request As TextInput = req
                           Me.Text = request.Text

                           Return Nothing
                       End Function)

        ' Added after the copy step, so when evaluators run in the order they were added, the
        ' length checks see trimmed text; for example, "  ab  " with MinLength 3 becomes "ab" and
        ' fails.
        Evaluators.Add(Async Function(req, res)
                           If TrimWhitespaces AndAlso Me.Text IsNot Nothing Then
                               Me.Text = Me.Text.Trim()
                           End If

                           Return Nothing
                       End Function)

        ' IsRequired
        Evaluators.Add(Async Function(req, res)
                           If IsRequired AndAlso String.IsNullOrEmpty(Me.Text) Then
                               Return "Field is required"
                           End If

                           Return Nothing
                       End Function)

        ' MinLength
        Evaluators.Add(Async Function(req, res)
                           ' Empty text skips this check, so an optional field can be left blank;
                           ' for example, "ab" with MinLength 3 yields "At least 3 characters".
                           If Not String.IsNullOrEmpty(Me.Text) AndAlso MinLength.HasValue AndAlso Me.Text.Length < MinLength.Value Then
                               Return $"At least {MinLength.Value} characters"
                           End If

                           Return Nothing
                       End Function)

        ' MaxLength
        Evaluators.Add(Async Function(req, res)
                           ' With MaxLength 5, "abcdef" (6 characters) yields "At most 5
                           ' characters", while empty text is never rejected here.
                           If Not String.IsNullOrEmpty(Me.Text) AndAlso MaxLength.HasValue AndAlso Me.Text.Length > MaxLength.Value Then
                               Return $"At most {MaxLength.Value} characters"
                           End If

                           Return Nothing
                       End Function)

        ' IsOptionRequired
        Evaluators.Add(Async Function(req, res)
                           ' When OptionRequired is set but Options is Nothing, every non-empty
                           ' text is rejected. Matching uses List.Contains with ordinal string
                           ' equality, so "yes" does not match "Yes".
                           If (Not String.IsNullOrEmpty(Me.Text) AndAlso Me.IsOptionRequired AndAlso (Options Is Nothing OrElse Not Options.Contains(Me.Text))) Then
                               Return $"Invalid option"
                           End If

                           Return Nothing
                       End Function)


    End Sub


    ' Value


    Public Property Text As String = ""

    Public Function WithText(text As String) As TextInput
        Me.Text = text
        Return Me
    End Function


    ' IsReadOnly

    Public Property IsReadOnly As Boolean = False

    Public Function [ReadOnly]() As TextInput
        Me.IsReadOnly = True
        Return Me
    End Function


    ' TrimWhitespaces

    Public Property TrimWhitespaces As Boolean = True

    Public Function DontTrimWhitespaces() As TextInput
        Me.TrimWhitespaces = False
        Return Me
    End Function


    ' IsRequired

    Public Property IsRequired As Boolean = False

    Public Function Required() As TextInput
        Me.IsRequired = True
        Return Me
    End Function


    ' MinLength

    Public Property MinLength As Integer? = Nothing

    ''' <summary>
    ''' Passing Nothing removes the minimum and turns that check off.
    ''' </summary>
    Public Function WithMinLength(minLength As Integer?) As TextInput
        Me.MinLength = minLength
        Return Me
    End Function


    ' MaxLength

    Public Property MaxLength As Integer? = Nothing

    ''' <summary>
    ''' Passing Nothing removes the maximum and turns that check off.
    ''' </summary>
    Public Function WithMaxLength(maxLength As Integer?) As TextInput
        Me.MaxLength = maxLength
        Return Me
    End Function


    ' IsCredential

    Public Property IsCredential As Boolean = False

    Public Function WithIsCredential(isCredential As Boolean) As TextInput
        Me.IsCredential = isCredential
        Return Me
    End Function

    ''' <summary>
    ''' Same as WithIsCredential(True).
    ''' </summary>
    Public Function Credential() As TextInput
        Return WithIsCredential(True)
    End Function

    ' Options

    Public Property Options As List(Of String) = Nothing

    ''' <summary>
    ''' ToList copies the sequence, so later changes to the caller's collection do not affect the
    ''' options; a Nothing argument throws.
    ''' </summary>
    Public Function WithOptions(options As IEnumerable(Of String)) As TextInput
        Me.Options = options.ToList()
        Return Me
    End Function


    ' IsOptionRequired

    Public Property IsOptionRequired As Boolean = False

    Public Function OptionRequired() As TextInput
        Me.IsOptionRequired = True
        Return Me
    End Function


    ' IsMultiline

    Public Property IsMultiline As Boolean = False
    Public Function Multiline() As TextInput
        Me.IsMultiline = True
        Return Me
    End Function

    ' Tag

    Public Property Tag As TextInputTags = TextInputTags.Undefined

    Public Function WithTag(tag As TextInputTags) As TextInput
        Me.Tag = tag
        Return Me
    End Function

    ''' <summary>
    ''' The instance override returns Object and ignores the current instance's state, building a
    ''' fresh TextInput from the JSON.
    ''' </summary>
    Public Overrides Function Deserialize(json As String) As Object
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of TextInput)(json)
    End Function
End Class
