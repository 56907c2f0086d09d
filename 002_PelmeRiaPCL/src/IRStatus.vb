''' <summary>
''' Exposes a settable RStatus value held in a 16-bit Short.
''' </summary>
Public Interface IRStatus
     Property RStatus As Short
End Interface
