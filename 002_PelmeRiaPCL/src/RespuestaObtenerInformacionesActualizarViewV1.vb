''' <summary>
''' Reply that serializes four folder path strings and the ClienteProgramaEnActualizadorV1 list
''' alongside the base reply's members. Each property is a DataMember without a Name, so renaming
''' one changes the wire contract.
''' </summary>
<System.Runtime.Serialization.DataContract()>
Public Class RespuestaObtenerInformacionesActualizarViewV1
    Inherits PelmeRiaRespuestaV1

    <System.Runtime.Serialization.DataMember()>
    Public Property DireccionCarpetaActualizaciones As String

    <System.Runtime.Serialization.DataMember()>
    Public Property DireccionCarpetaVersionesAnteriores As String

    <System.Runtime.Serialization.DataMember()>
    Public Property DireccionCarpetaServicio As String

    <System.Runtime.Serialization.DataMember()>
    Public Property DireccionCarpetaTareas As String

    <System.Runtime.Serialization.DataMember()>
    Public Property ClienteProgramaList As List(Of ClienteProgramaEnActualizadorV1)

End Class
