Imports System.Runtime.Serialization

Namespace Principal.V1
Public Class PrincipalEnums
    <DataContract()>
    Public Enum RalraLorServiceCooperativas As Int16
        <EnumMember()> Chortitzer = 0
        <EnumMember()> Fernheim = 1
        <EnumMember()> Neuland = 2
        <EnumMember()> LomaPlata = 3
    End Enum
    <DataContract()>
    Public Enum RalraLorServiceEstados As Int16
        ''' <summary>
        ''' Anulado is the only negative value.
        ''' </summary>
        <EnumMember()> Anulado = -1
        <EnumMember()> Solicitado = 0
        <EnumMember()> CodigoConfirmado = 1
        <EnumMember()> EnVerificacion = 2
    End Enum
    <DataContract()>
    Public Enum RalraLorServiceTipoDocumento As Int16
        <EnumMember()> RUC = 0
        <EnumMember()> CI = 1
    End Enum
End Class

''' <summary>
''' A yes/no flag stored as SMALLINT, such as Cliente.EsAdministrador.
''' </summary>
<DataContract()>
Public Enum eBinario As Short
    <EnumMember()> No = 0
    <EnumMember()> Si = 1
End Enum

''' <summary>
''' Register states of the RStatus column: lookups return only 1, and 0 is a deleted record.
''' </summary>
<DataContract()>
Public Enum RStatus As Short
    <EnumMember()> Eliminado = 0
End Enum
End Namespace
