' Serializable request data whose members serialize in a fixed order, from the encoded username
' through to the error-detail flag.
Imports System.Runtime.Serialization

Namespace Principal.V1
<DataContract()>
Public Class DatosSolicitud
  Public Sub New()
    ' Only direct construction gets an empty list; the data-contract serializer skips
    ' constructors.
    Confirmaciones = New List(Of String)
  End Sub

  <DataMember(Order:=0)>
  Public Property UsernameEncoded As String
  <DataMember(Order:=1)>
  Public Property Token As String
  <DataMember(Order:=2)>
  Public Property NombreDispositivoEncoded As String
  <DataMember(Order:=3)>
  Public Property Confirmaciones As List(Of String)
  <DataMember(Order:=4)>
  Public Property APIKey As String
  <DataMember(Order:=5)>
  Public Property IncluirDetalleError As Boolean
End Class
End Namespace
