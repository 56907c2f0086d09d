''' <summary>
''' Holds a completion flag and prompt containers; the list starts as Nothing.
''' </summary>
Public Class Response
    Public Property Completed As Boolean
    Public Property PromptContainers As List(Of PromptContainer)
End Class
