''' <summary>
''' Request with no fields of its own. Operacion returns a new
''' OperacionObtenerInformacionesActualizarViewV1 that holds this instance as Request.
''' </summary>
<System.Runtime.Serialization.DataContract()>
Public Class SolicitudObtenerInformacionesActualizarViewV1
    Inherits PelmeRiaSolicitudV1

    Sub New()
    End Sub

    Public Function Operacion() As OperacionObtenerInformacionesActualizarViewV1
        Return New OperacionObtenerInformacionesActualizarViewV1 With {
            .Request = Me
        }
    End Function
End Class
