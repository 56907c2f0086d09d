' Rows for the clients view, one per program and one per control unit, where a program owns a list
' of control units. Both keep the last backup as a single timestamp that is hidden from generated
' fields. They show it instead as separate date and time columns computed on read. Each row also
' carries the ID of its last complete control-unit history entry. A program can also hold that
' UnidadControlHistorico object in a property that is not a data member.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

Public Class ClienteProgramaEnClientesViewV1
	Inherits PelmeRiaPCLDTOV1

	<DataMember()>
	Public Property Nombre As String

	<DataMember()>
	<Display(Order:=-1)>
	Public Property Tipo As String

	<DataMember()>
	<Display(Order:=-1)>
	Public Property NombreBD As String

	<DataMember()>
	<Display(Name:="Versión Últ. Backup")>
	Public Property VersionUltimoBackup As String

	''' <summary>
	''' Hidden from generated fields, because FechaUltimoBackup and HoraUltimoBackup present this
	''' value.
	''' </summary>
	<DataMember()>
	<Display(AutoGenerateField:=False)>
	Public Property FechaHoraUltimoBackup As DateTime?

	<Display(Name:="Fecha Últ. Backup")>
	Public ReadOnly Property FechaUltimoBackup As DateTime?
		Get
			Return If(FechaHoraUltimoBackup.HasValue, FechaHoraUltimoBackup.Value.Date, CType(Nothing, DateTime?))
		End Get
	End Property

	<Display(Name:="Hora Últ. Backup")>
	Public ReadOnly Property HoraUltimoBackup As DateTime?
		Get
			Return If(FechaHoraUltimoBackup.HasValue, FechaHoraUltimoBackup.Value.Hora(), CType(Nothing, DateTime?))
		End Get
	End Property

	<DataMember()>
	<Display(AutoGenerateField:=False)>
	Public Property IDUnidadControlHistoricoUltimoCompleto As Integer?

	<DataMember()>
	<Display(AutoGenerateField:=False)>
	Public Property UnidadControlList As List(Of UnidadControlEnClientesViewV1) = New List(Of UnidadControlEnClientesViewV1)

	''' <summary>
	''' Order 1 places this member after the members with the default order when serialized.
	''' </summary>
	<DataMember(Order:=1)>
	Public Property UltimoBackupDescripcionDesde As String

	Public Property TempUltimoHistoricoCompleto As UnidadControlHistorico

End Class

Public Class UnidadControlEnClientesViewV1
	Inherits PelmeRiaPCLDTOV1

	<DataMember()>
	Public Property Nombre As String

	<DataMember()>
	<Display(Name:="Versión Últ. Backup")>
	Public Property VersionUltimoBackup As String

	<DataMember()>
	<Display(AutoGenerateField:=False)>
	Public Property FechaHoraUltimoBackup As DateTime?

	<Display(Name:="Fecha Últ. Backup")>
	Public ReadOnly Property FechaUltimoBackup As DateTime?
		Get
			Return If(FechaHoraUltimoBackup.HasValue, FechaHoraUltimoBackup.Value.Date, CType(Nothing, DateTime?))
		End Get
	End Property

	<Display(Name:="Hora Últ. Backup")>
	Public ReadOnly Property HoraUltimoBackup As DateTime?
		Get
			Return If(FechaHoraUltimoBackup.HasValue, FechaHoraUltimoBackup.Value.Hora(), CType(Nothing, DateTime?))
		End Get
	End Property

	<DataMember()>
	<Display(AutoGenerateField:=False)>
	Public Property IDUnidadControlHistoricoUltimoCompleto As Integer?

End Class
