' Serializable base response holding a completion flag and the prompt containers returned to the
' client.
Imports System.Runtime.Serialization
Imports System.ServiceModel


<DataContract()>
Public Class PelmeRiaRespuestaV1

	<DataMember()>
	Public Property Completed As Boolean

	<DataMember()>
	Public Property PromptContainers As List(Of PromptContainer)

End Class
