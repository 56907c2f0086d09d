''' <summary>
''' Caption of a form button and whether it was pressed.
''' </summary>
Public Class FormPromptButton
    Public Property Pressed As Boolean
    Public Property Caption As String
End Class
