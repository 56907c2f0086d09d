' Holds the error text returned when an API key is missing, invalid or expired.
Namespace RalraLor.V1

    Public Class RalraLorServiceConstants

#Region "Constants"

        Public Const ERROR_API_KEY As String = "El clave API es faltante, invalido o expirado."


#End Region

    End Class

End Namespace
