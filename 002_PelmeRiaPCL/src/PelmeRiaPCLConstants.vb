''' <summary>
''' Holds shared constants: an integer limit of 500 and three text prefixes for messages left
''' without confirmation or a yes/no answer.
''' </summary>
Public Class PelmeRiaPCLConstants
    Public Const MAX_CANT_BUSCAR_IN As Integer = 500

    Public Const SUBSTRING_CONFIRMACION As String = "Mensaje sin confirmacion: "

    Public Const SUBSTRING_RESPUESTA_SI_NO As String = "Mensaje sin respuesta si/no: "

    Public Const SUBSTRING_RESPUESTA_SI_NO_SI_PARA_TODOS As String = "Mensaje sin respuesta si/no/si para todos: "
End Class
