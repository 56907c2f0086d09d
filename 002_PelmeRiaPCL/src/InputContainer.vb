''' <summary>
''' One input carried as JSON, keyed by identifier, with a name.
''' </summary>
Public Class InputContainer
    Public Property Name As String
    Public Property Identifier As String
    Public Property SerializedInput As String
End Class
