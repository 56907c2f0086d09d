''' <summary>
''' Login request with username and plain password. Operacion builds an OperacionLoginV1 whose
''' Request is this same instance, so later edits here reach it.
''' </summary>
<System.Runtime.Serialization.DataContract()>
Public Class SolicitudLoginV1
    Inherits PelmeRiaSolicitudV1

    <System.Runtime.Serialization.DataMember()>
    Public Property Username As String

    <System.Runtime.Serialization.DataMember()>
    Public Property Password As String

    Sub New()
    End Sub

    Public Function Operacion() As OperacionLoginV1
        Return New OperacionLoginV1 With {
            .Request = Me
        }
    End Function
End Class
