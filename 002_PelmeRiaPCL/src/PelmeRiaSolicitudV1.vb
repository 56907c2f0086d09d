' Serializable base request, and its PromptContainers starts as an empty list so answered prompts
' can be added and resent.
Imports System.Runtime.Serialization
Imports System.ServiceModel

<DataContract()>
Public MustInherit Class PelmeRiaSolicitudV1

	<DataMember()>
	Public Property PromptContainers As New List(Of PromptContainer)

	<DataMember()>
	Public Property TestClient As Boolean = False


End Class
