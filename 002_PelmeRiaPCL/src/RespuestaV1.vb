' Serializable abstract operation response carrying an optional fault, pending forms and a
' completion flag.
Imports System.Runtime.Serialization
<DataContract>
Public MustInherit Class RespuestaV1
    Implements IRespuesta
    ''' <summary>
    ''' A non-null Falta means the operation failed or awaits user confirmation through Prompt.
    ''' </summary>
    <DataMember>
    Public Property Falta As FaltaV1 Implements IRespuesta.Falta

    <DataMember>
    Public Property Formularios As List(Of FormularioV1) Implements IRespuesta.Formularios

    <DataMember>
    Public Property Completado As Boolean Implements IRespuesta.Completado

End Class
