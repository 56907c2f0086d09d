''' <summary>
''' Captioned group of inputs inside a form prompt. Constructing it with a prompt adds it to that
''' prompt's InputGroups. Each factory builds an input whose base constructor adds it to this
''' group's Inputs. Inputs holds the live objects, while InputContainers holds identifier-keyed
''' serialized copies that FormPrompt's evaluation reads and rewrites. The date, date-time and text
''' factories pass their optional initial value through fluent setters. The parameterless
''' constructor leaves FormPrompt unset.
''' </summary>
Public Class InputGroup

    Friend Property FormPrompt As FormPrompt

    Friend Property Inputs As New List(Of Input)

    Public Property Caption As String

    Public Property InputContainers As New List(Of InputContainer)

    Public Sub New()
    End Sub

    Public Sub New(formPrompt As FormPrompt, caption As String)
        Me.Caption = caption
        Me.FormPrompt = formPrompt
        Me.FormPrompt.InputGroups.Add(Me)
    End Sub

    Public Function CheckInput(ByVal title As String) As CheckInput
        Return New CheckInput(Me, title)
    End Function

    Public Function DateInput(ByVal title As String, Optional ByVal pDate As DateTime? = Nothing) As DateInput
        Return New DateInput(Me, title).WithDate(pDate)
    End Function

    Public Function DateTimeInput(ByVal title As String, Optional ByVal pDate As DateTime? = Nothing) As DateTimeInput
        Return New DateTimeInput(Me, title).WithFechaHora(pDate)
    End Function

    Public Function InputMessage(ByVal message As String) As InputMessage
        Return New InputMessage(Me, message)
    End Function

    Public Function NumberInput(ByVal title As String) As NumberInput
        Return New NumberInput(Me, title)
    End Function

    Public Function SelectTextsInput(ByVal title As String, ByVal options As IEnumerable(Of String)) As SelectTextsInput
        Return New SelectTextsInput(Me, title, options)
    End Function

    Public Function TextInput(ByVal title As String, Optional ByVal pText As String = "") As TextInput
        Return New TextInput(Me, title).WithText(pText)
    End Function

End Class
