' Carries the result of a download-package query: the matching packages and, when requested, their
' files. The data contract serializes both lists after the base response's members.
Imports System.Runtime.Serialization

Namespace Archivos.V2

    <DataContract>
    Public Class ObtenerPaqueteDescargasRespuesta : Inherits Principal.V1.RespuestaServicio

        <DataMember(Order:=100)> Public Property PaqueteDescargas As List(Of PaqueteDescarga)
        <DataMember(Order:=101)> Public Property Archivos As List(Of Archivo)

        Public Sub New(paqueteDescargas As List(Of PaqueteDescarga),
                       archivos As List(Of Archivo))

            Me.PaqueteDescargas = paqueteDescargas
            Me.Archivos = archivos

        End Sub

    End Class

End Namespace
