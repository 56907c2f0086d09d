''' <summary>
''' Plain holder for a RUC number as text and a Short DV.
''' </summary>
Public Class RUC

    Public Property Numero As String

    Public Property DV As Short

End Class
