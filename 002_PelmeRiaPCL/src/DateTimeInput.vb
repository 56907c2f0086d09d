' Models a date-and-time field with the same structure as the date-only input. Its main
' constructor registers four evaluators: the first copies FechaHora from the request and
' normalizes it through the FechaHora extension, and the others test the stored value for presence
' and against the minimum and maximum. The chaining setters change one property each and return
' the same instance.
Imports Newtonsoft.Json

Public Class DateTimeInput
    Inherits Input
    Public Shared Function DeserializeInput(ByVal json As String) As DateTimeInput
        Return JsonConvert.DeserializeObject(Of DateTimeInput)(json)
    End Function

    ''' <summary>
    ''' Adds none of the checks below, so an instance created this way, as JSON deserialization
    ''' does, carries only what the base sets up.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Property Title As String
    Public Sub New(inputGroup As InputGroup, title As String)
        ' The base receives DateTimeInput: followed by the title, which keeps its key distinct
        ' from a DateInput with the same title.
        MyBase.New(inputGroup, $"{NameOf(DateTimeInput)}:{title}")
        Me.Title = title

        ' Add custom (within the context of this subclass) validators.
        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           ' Later evaluators read FechaHora from this instance, so they see the
                           ' request's value only once this one has run.
                           FechaHora = DirectCast(request, DateTimeInput).FechaHora
                           If FechaHora.HasValue Then
                               ' Unlike the date-only input, which keeps only the day, this
                               ' normalization is left to the FechaHora extension on Date.
                               FechaHora = FechaHora.Value.FechaHora()
                           End If
                           Return Nothing
                       End Function)

        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           ' A missing value is rejected only when Required was called; otherwise
                           ' an empty FechaHora passes every check.
                           If IsRequired AndAlso Not FechaHora.HasValue Then
                               Return "Field is required"
                           End If
                           Return Nothing
                       End Function)

        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           ' The comparison is inclusive, so a value equal to FechaHoraMinima
                           ' passes. The message prints the bound down to seconds, for example
                           ' Fecha mínima: 01/01/1900 00:00:00 with the default minimum.
                           If FechaHoraMinima.HasValue AndAlso FechaHora.HasValue AndAlso Not FechaHora.Value >= FechaHoraMinima.Value Then
                               Return $"Fecha mínima: {FechaHoraMinima.Value:dd/MM/yyyy HH:mm:ss}"
                           End If
                           Return Nothing
                       End Function)

        Evaluators.Add(Async Function(request As Object, response As Object) As Task(Of String)
                           If FechaHoraMaxima.HasValue AndAlso FechaHora.HasValue AndAlso Not FechaHora.Value <= FechaHoraMaxima.Value Then
                               Return $"Fecha máxima: {FechaHoraMaxima.Value:dd/MM/yyyy HH:mm:ss}"
                           End If
                           Return Nothing
                       End Function)

    End Sub

    Public Property FechaHora As Date? = Nothing
    Public Function WithFechaHora(pDate As Date?) As DateTimeInput
        FechaHora = pDate
        Return Me
    End Function

    ''' <summary>
    ''' Passing Nothing to WithFechaHoraMinima disables the lower-bound check entirely.
    ''' </summary>
    Public Property FechaHoraMinima As Date? = New Date(1900, 1, 1)
    Public Function WithFechaHoraMinima(pDate As Date?) As DateTimeInput
        FechaHoraMinima = pDate
        Return Me
    End Function

    ''' <summary>
    ''' Nothing by default, so no upper limit applies unless WithFechaHoraMaxima sets one.
    ''' </summary>
    Public Property FechaHoraMaxima As Date? = Nothing
    Public Function WithFechaHoraMaxima(pDate As Date?) As DateTimeInput
        FechaHoraMaxima = pDate
        Return Me
    End Function

    Public Property IsReadOnly As Boolean = False
    Public Function [ReadOnly]() As DateTimeInput
        IsReadOnly = True
        Return Me
    End Function

    Public Property IsRequired As Boolean = False
    Public Function Required() As DateTimeInput
        IsRequired = True
        Return Me
    End Function
    ''' <summary>
    ''' Returns a new instance parsed from json; the current object's values play no part.
    ''' </summary>
    Public Overrides Function Deserialize(json As String) As Object
        Return JsonConvert.DeserializeObject(Of DateTimeInput)(json)
    End Function
End Class
