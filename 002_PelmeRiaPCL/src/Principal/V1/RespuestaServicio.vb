' Declares an empty abstract data contract for derived classes to inherit.
Imports System.Runtime.Serialization
Imports System.ServiceModel

Namespace Principal.V1
<DataContract()>
Public MustInherit Class RespuestaServicio

End Class
End Namespace
