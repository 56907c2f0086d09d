''' <summary>
''' Password request with no fields of its own, and Operacion wraps this instance as the operation's
''' Request.
''' </summary>
<System.Runtime.Serialization.DataContract()>
Public Class SolicitudObtenerContraseniaRedV1
    Inherits PelmeRiaSolicitudV1

    Sub New()
    End Sub

    Public Function Operacion() As OperacionObtenerContraseniaRedV1
        Return New OperacionObtenerContraseniaRedV1 With {
            .Request = Me
        }
    End Function
End Class
