' Wraps the download package returned by a save request in a data-contract response, built on the
' shared service response type, for serialization.
Imports System.Runtime.Serialization

Namespace Archivos.V2
    ''' <summary>
    ''' Informa el paquete de descarga guardado
    ''' </summary>
    <DataContract>
    Public Class GuardarPaqueteDescargaRespuesta
        Inherits Principal.V1.RespuestaServicio

        <DataMember(Order:=100)> Public Property PaqueteDescarga As PaqueteDescarga

        Public Sub New(PaqueteDescarga As PaqueteDescarga)
            Me.PaqueteDescarga = PaqueteDescarga
        End Sub
    End Class
End Namespace
