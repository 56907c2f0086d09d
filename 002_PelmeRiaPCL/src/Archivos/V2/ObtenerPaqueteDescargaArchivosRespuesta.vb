' Wraps the list of download-package file records found for a request into a serializable service
' response that is returned to the caller.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1

Namespace Archivos.V2
    <DataContract>
    Public Class ObtenerPaqueteDescargaArchivosRespuesta
        Inherits RespuestaServicio
        <DataMember(Order:=100)>
        Public Property PaqueteDescargaArchivos As List(Of PaqueteDescargaArchivo)


        Sub New(PaqueteDescargaArchivos As List(Of PaqueteDescargaArchivo))
            Me.PaqueteDescargaArchivos = PaqueteDescargaArchivos
        End Sub
    End Class
End Namespace
