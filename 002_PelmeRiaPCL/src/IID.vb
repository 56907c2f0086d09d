Public Interface IID
     Property ID As Integer
End Interface
