Imports System.Runtime.Serialization

<DataContract()> _
Public Class RespuestaModificarClienteV1
	Inherits PelmeRiaRespuestaV1

	''' <summary>
	''' This holds the modified client's view row and is serialized as a data member.
	''' </summary>
	<DataMember> Public Property Cliente As ClienteEnClientesViewV1
   End Class
