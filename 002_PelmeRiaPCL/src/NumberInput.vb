''' <summary>
''' Holds a nullable decimal with chainable setters and, when built from a group and title,
''' evaluator callbacks that each return an error message or Nothing. They are added in this order:
''' a read-only guard comparing request and response, a copy of the requested number into this
''' instance, then required, minimum and maximum checks on that copy.
''' </summary>
Public Class NumberInput
    Inherits Input

    ' Props
    Public Property Title As String
    Public Property Number As Decimal?
    ''' <summary>
    ''' Each With method sets its property and returns the same instance, so calls chain, as in New
    ''' NumberInput(group, "Age").WithMinimum(0).Required().
    ''' </summary>
    Public Function WithNumber(number As Decimal?) As NumberInput
        Me.Number = number
        Return Me
    End Function
    Public Property Decimals As Integer = 0
    Public Function WithDecimals(decimals As Integer) As NumberInput
        Me.Decimals = decimals
        Return Me
    End Function
    Public Property IsReadOnly As Boolean = False
    Public Function WithIsReadOnly(isReadOnly As Boolean) As NumberInput
        Me.IsReadOnly = isReadOnly
        Return Me
    End Function
    Public Function [ReadOnly]() As NumberInput
        Return WithIsReadOnly(True)
    End Function
    Public Property IsRequired As Boolean = False
    Public Function WithIsRequired(isRequired As Boolean) As NumberInput
        Me.IsRequired = isRequired
        Return Me
    End Function
    Public Function Required() As NumberInput
        Me.IsRequired = True
        Return Me
    End Function
    Public Property ShowThousandsSeparator As Boolean = False
    Public Function WithShowThousandsSeparator(showThousandsSeparator As Boolean) As NumberInput
        Me.ShowThousandsSeparator = showThousandsSeparator
        Return Me
    End Function
    Public Property Minimum As Decimal? = Nothing
    Public Function WithMinimum(minimum As Decimal?) As NumberInput
        Me.Minimum = minimum
        Return Me
    End Function
    Public Property Maximum As Decimal? = Nothing
    Public Function WithMaximum(maximum As Decimal?) As NumberInput
        Me.Maximum = maximum
        Return Me
    End Function

    ' Ctor
    Public Sub New()
    End Sub
    Public Sub New(inputGroup As InputGroup, title As String)
        ' The base name joins a fixed prefix with the title, so a title of Age gives
        ' NumberInput:Age.
        MyBase.New(inputGroup, $"NumberInput:{title}")
        Me.Title = title

        ' Evaluators
        Me.Evaluators.Add(Async Function(req, res)
                              ' Nullable.Equals treats two Nothing values as equal and Nothing
                              ' against a value as different, so clearing a read-only number is
                              ' rejected too.
                              If Me.IsReadOnly AndAlso Not Nullable.Equals(DirectCast(req, NumberInput).Number, DirectCast(res, NumberInput).Number) Then Return "Cannot be changed"
                              Return Nothing
                          End Function)
        Me.Evaluators.Add(Async Function(req, res)
                              ' The later checks read Me.Number, so this copy must stay ahead of
                              ' them in the list.
                              Me.Number = DirectCast(req, NumberInput).Number
                              Return Nothing
                          End Function)
        Me.Evaluators.Add(Async Function(req, res)
                              If Me.IsRequired AndAlso Me.Number Is Nothing Then Return "Field is required"
                              Return Nothing
                          End Function)
        Me.Evaluators.Add(Async Function(req, res)
                              ' Both bounds are inclusive and are skipped when either side is
                              ' Nothing; with Minimum 5, a Number of 3 yields At least 5, while 5
                              ' passes.
                              If Me.Minimum IsNot Nothing AndAlso Me.Number IsNot Nothing AndAlso Me.Number < Me.Minimum Then Return $"At least {Me.Minimum.Value}"
                              Return Nothing
                          End Function)
        Me.Evaluators.Add(Async Function(req, res)
                              If Me.Maximum IsNot Nothing AndAlso Me.Number IsNot Nothing AndAlso Me.Number > Me.Maximum Then Return $"At most {Me.Maximum.Value}"
                              Return Nothing
                          End Function)
    End Sub

    Public Overrides Function Deserialize(json As String) As Object
        ' Newtonsoft builds the result through the parameterless constructor, so it carries none
        ' of the evaluators registered in the titled one.
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of NumberInput)(json)
    End Function

    ' Methods
    Public Shared Function DeserializeInput(json As String) As NumberInput
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of NumberInput)(json)
    End Function

End Class
