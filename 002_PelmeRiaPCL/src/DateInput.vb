' Models a date-only field whose main constructor registers four evaluators. The first copies the
' request's date into this instance and drops its time; the other three check that stored date for
' presence and range, each returning Nothing to pass or a message to fail. The With, ReadOnly and
' Required methods set one property and return the same instance, so setup calls can chain.
Imports Newtonsoft.Json

Public Class DateInput
    Inherits Input
    Public Shared Function DeserializeInput(ByVal json As String) As DateInput
        Return JsonConvert.DeserializeObject(Of DateInput)(json)
    End Function

    ''' <summary>
    ''' Adds none of this class's evaluators; JSON deserialization builds instances through this
    ''' constructor.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Property Title As String
    Public Sub New(inputGroup As InputGroup, title As String)
        ' The key passed to the base joins the type name and the title, so a title of Alta yields
        ' DateInput:Alta.
        MyBase.New(inputGroup, $"{NameOf(DateInput)}:{title}")
        Me.Title = title
        ' Add custom (within the context of this subclass) validators.
        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           ' Overwrites Fecha with the request's value, so the later checks read
                           ' this instance rather than the request. DirectCast throws if request
                           ' is not a DateInput. A value at 14:30 is stored as midnight of the
                           ' same day.
                           Fecha = DirectCast(request, DateInput).Fecha
                           If Fecha.HasValue Then
                               Fecha = Fecha.Value.Date
                           End If
                           Return Nothing
                       End Function)

        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           ' An empty Fecha fails only here, because the range checks below skip
                           ' it.
                           If IsRequired AndAlso Not Fecha.HasValue Then
                               Return "Field is required"
                           End If
                           Return Nothing
                       End Function)

        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           ' Bounds are inclusive, and the check is skipped when the minimum is
                           ' Nothing. With the default minimum, any date before 1900 fails with
                           ' the message Fecha mínima: 01/01/1900.
                           If FechaMinima.HasValue AndAlso Fecha.HasValue AndAlso Not Fecha.Value >= FechaMinima.Value Then
                               Return $"Fecha mínima: {FechaMinima.Value:dd/MM/yyyy}"
                           End If
                           Return Nothing
                       End Function)

        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           If FechaMaxima.HasValue AndAlso Fecha.HasValue AndAlso Not Fecha.Value <= FechaMaxima.Value Then
                               Return $"Fecha máxima: {FechaMaxima.Value:dd/MM/yyyy}"
                           End If
                           Return Nothing
                       End Function)

    End Sub

    Public Property Fecha As Date? = Nothing
    Public Function WithDate(pDate As Date?) As DateInput
        Fecha = pDate
        Return Me
    End Function

    Public Property FechaMinima As Date? = New Date(1900, 1, 1)
    Public Function WithFechaMinima(pDate As Date?) As DateInput
        FechaMinima = pDate
        Return Me
    End Function

    ''' <summary>
    ''' Nothing by default, so no upper limit applies until WithFechaMaxima sets one.
    ''' </summary>
    Public Property FechaMaxima As Date? = Nothing
    Public Function WithFechaMaxima(pDate As Date?) As DateInput
        FechaMaxima = pDate
        Return Me
    End Function

    Public Property IsReadOnly As Boolean = False
    Public Function [ReadOnly]() As DateInput
        IsReadOnly = True
        Return Me
    End Function

    Public Property IsRequired As Boolean = False

    Public Function Required() As DateInput
        IsRequired = True
        Return Me
    End Function

    ''' <summary>
    ''' Builds a fresh instance from json and ignores this one's state, giving the same result as
    ''' the shared DeserializeInput.
    ''' </summary>
    Public Overrides Function Deserialize(json As String) As Object
        Return JsonConvert.DeserializeObject(Of DateInput)(json)
    End Function
End Class
