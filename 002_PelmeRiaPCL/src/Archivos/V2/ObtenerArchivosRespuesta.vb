' Response message that returns the list of Archivo records found by a file search to the caller.
Imports System.Runtime.Serialization

Imports PelmeRia.PCL.Principal.V1

Namespace Archivos.V2
<DataContract>
Public Class ObtenerArchivosRespuesta
Inherits RespuestaServicio

  <DataMember(Order:=100)>
  Public Property Archivos As List(Of Archivo)

  Public Sub New(ByVal Archivos As List(Of Archivo))
    Me.Archivos = Archivos
  End Sub

End Class

End Namespace
