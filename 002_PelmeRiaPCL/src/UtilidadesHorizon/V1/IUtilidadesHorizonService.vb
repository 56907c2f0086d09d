Imports System.ServiceModel
Imports System.ComponentModel.DataAnnotations
Imports PelmeRia.PCL.Utilidades.Version1
Imports PelmeRia.PCL.Principal.V1
Imports System.Runtime.Serialization
Imports System.Threading.Tasks
Imports PelmeRia.PCL.Utilidades.Version2

Namespace UtilidadesHorizon.V1
' The service contracts stand in IUtilidadesHorizonService.2.vb, their fuller copy.

#Region "Respuestas"
<DataContract()>
Public Class ObtenerNumerosRUCsRespuesta
  Inherits RespuestaServicio
  ''' <summary>
  ''' Order 100 fixes this member's position in the serialized data; changing it alters the wire
  ''' format.
  ''' </summary>
  <DataMember(Order:=100)>
  Public Property Numeros As List(Of Integer)
  Public Sub New(numeros As List(Of Integer))
    Me.Numeros = numeros
  End Sub
End Class
#End Region


End Namespace
