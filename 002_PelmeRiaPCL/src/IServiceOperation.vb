''' <summary>
''' Exposes a timeout in whole seconds and a Connection text value.
''' </summary>
Public Interface IServiceOperation
     Property TimeoutInSeconds As Integer
     Property Connection As String
End Interface
