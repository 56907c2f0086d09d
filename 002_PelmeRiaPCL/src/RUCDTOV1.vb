' Carries a RUC's number, check digit DV and name as a serializable data contract.
Imports System.Runtime.Serialization

<DataContract()>
Public Class RUCDTOV1
    Inherits PelmeRiaPCLDTOV1

    <DataMember()>
    Public Property Numero As String
    <DataMember()>
    Public Property DV As Short
    <DataMember()>
    Public Property Nombre As String

End Class
