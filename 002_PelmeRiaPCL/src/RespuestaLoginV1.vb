''' <summary>
''' Login reply, adding the client's APIKey to the base reply's data contract.
''' </summary>
<System.Runtime.Serialization.DataContract()>
Public Class RespuestaLoginV1
    Inherits PelmeRiaRespuestaV1

    <System.Runtime.Serialization.DataMember()>
    Public Property APIKey As String
End Class
