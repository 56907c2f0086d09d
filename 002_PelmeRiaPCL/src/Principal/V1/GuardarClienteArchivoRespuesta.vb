' Serializable response that returns the client file record after a save, or Nothing when the save
' failed and no retry followed.
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace Principal.V1
    <DataContract>
    Public Class GuardarClienteArchivoRespuesta
        Inherits RespuestaServicio

        <DataMember(Order:=100)>
        Public Property ClienteArchivo As ClienteArchivo

        Public Sub New(ClienteArchivo As ClienteArchivo)
            Me.ClienteArchivo = ClienteArchivo
        End Sub
    End Class
End Namespace
