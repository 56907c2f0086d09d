''' <summary>
''' Exposes a settable flag saying whether a request may be edited.
''' </summary>
Public Interface IPeticionEditable
     Property Editable As Boolean
End Interface
