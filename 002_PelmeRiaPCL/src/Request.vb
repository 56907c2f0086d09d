''' <summary>
''' Holds prompt containers; the list starts empty rather than Nothing.
''' </summary>
Public Class Request
    Public Property PromptContainers As New List(Of PromptContainer)
End Class
