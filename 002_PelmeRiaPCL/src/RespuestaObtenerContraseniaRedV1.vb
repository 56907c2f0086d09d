''' <summary>
''' Reply carrying the client's network password in its stored encoded form.
''' </summary>
<System.Runtime.Serialization.DataContract()>
Public Class RespuestaObtenerContraseniaRedV1
    Inherits PelmeRiaRespuestaV1

    <System.Runtime.Serialization.DataMember()>
    Public Property ContraseniaRedEncoded As String
End Class
