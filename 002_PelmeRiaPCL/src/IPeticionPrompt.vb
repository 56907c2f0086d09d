''' <summary>
''' Exposes a settable Prompt text for a request.
''' </summary>
Public Interface IPeticionPrompt
     Property Prompt As String
End Interface
