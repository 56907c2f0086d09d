''' <summary>
''' Month names numbered 1 to 12, matching the month numbers Date and AnioMes use.
''' </summary>
Public Class PelmeRiaPCLEnums
    Public Enum Mes
        Enero = 1
        Febrero = 2
        Marzo = 3
        Abril = 4
        Mayo = 5
        Junio = 6
        Julio = 7
        Agosto = 8
        Septiembre = 9
        Octubre = 10
        Noviembre = 11
        Diciembre = 12
    End Enum
End Class
