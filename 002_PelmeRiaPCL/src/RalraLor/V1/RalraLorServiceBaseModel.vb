' Abstract data-contract base for RalraLor service models that adds nothing to BaseModel.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1

Namespace RalraLor.V1

    <DataContract>
    Public MustInherit Class RalraLorServiceBaseModel
        Inherits BaseModel

    End Class

End Namespace
