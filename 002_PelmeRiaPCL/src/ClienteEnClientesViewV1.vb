' Carries one client's row for a clients view as a data-contract DTO: backup version and time,
' contract flags, backup contact and the client's program list. FechaUltimoBackup and
' HoraUltimoBackup are computed from FechaHoraUltimoBackup and are not serialized.
' TempUltimoHistoricoCompleto has no DataMember, so it is also left out of the contract.
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations

<DataContract> Public Class ClienteEnClientesViewV1
    Inherits PelmeRiaPCLDTOV1

    <DataMember> Public Property Nombre As String
    <Display(Name:="Versión Últ. Backup"), DataMember> Public Property VersionUltimoBackup As String
    
    <Display(Name:="Fecha/Hora Últ. Backup"), DataMember> Public Property FechaHoraUltimoBackup As Date?
    <Display(Name:="Fecha Últ. Backup", Order:=-1)> Public ReadOnly Property FechaUltimoBackup As Date?
        Get
            ' A missing backup time gives Nothing; otherwise only the date part is kept, with the
            ' time at midnight.
            Return If(FechaHoraUltimoBackup Is Nothing, CType(Nothing, Date?), FechaHoraUltimoBackup.Value.Date())
        End Get
    End Property
    <Display(Name:="Hora Últ. Backup", Order:=-1)> Public ReadOnly Property HoraUltimoBackup As Date?
        Get
            Return If(FechaHoraUltimoBackup Is Nothing, CType(Nothing, Date?), FechaHoraUltimoBackup.Value.Hora())
        End Get
    End Property
    
    <Display(AutoGenerateField:=False), DataMember> Public Property ClienteProgramaList As List(Of ClienteProgramaEnClientesViewV1)
    <Display(AutoGenerateField:=False), DataMember> Public Property BloquearActualizacion As Boolean
    ''' <summary>
    ''' Members with an Order are serialized after those without one, ascending from 1 to 6.
    ''' </summary>
    <DataMember(Order:=1)> Public Property Controlar As Boolean
    <DataMember(Order:=2)> Public Property UltimoBackupDescripcionDesde As String
    <DataMember(Order:=3)> Public Property TieneContratoBackup As Boolean
    <DataMember(Order:=4)> Public Property TieneContratoSoporte As Boolean
    <DataMember(Order:=5)> Public Property TieneContratoActualizaciones As Boolean
    <DataMember(Order:=6)> Public Property ContactoBackup As String

    Public Property TempUltimoHistoricoCompleto As UnidadControlHistorico

    Public Sub New()
        ' The list starts empty only for objects built in code, since data-contract
        ' deserialization does not run this constructor.
        Me.ClienteProgramaList = New List(Of ClienteProgramaEnClientesViewV1)
    End Sub

End Class
