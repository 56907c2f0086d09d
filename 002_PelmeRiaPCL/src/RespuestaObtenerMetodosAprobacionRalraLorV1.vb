Imports System.Runtime.Serialization
<DataContract>
Public Class RespuestaObtenerMetodosAprobacionRalraLorV1
    Inherits PelmeRiaRespuestaV1
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Approval methods found; empty, never Nothing, when the operation completes.
    ''' </summary>
    <DataMember()>
    Public Property MetodoAprobacionList As List(Of PelmeRia.PCL.RalraLor.V1.MetodoAprobacionRalraLor)
End Class
