' Row for a client in the client-administration list, sent as a data contract. The last backup
' travels as one nullable timestamp. The separate date and time columns are computed from that
' timestamp when read. They carry no DataMember, so they are not serialized and the receiving side
' derives them again from the timestamp.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

<DataContract>
Public Class ClienteEnAdministrarClientesViewV1
	Inherits PelmeRiaPCLDTOV1

	<DataMember()>
	Public Property Nombre As String

	<DataMember()>
	<Display(Name:="Versión Últ. Backup")>
	Public Property VersionUltimoBackup As String

	<DataMember()>
	<Display(Name:="Fecha/Hora Últ. Backup")>
	Public Property FechaHoraUltimoBackup As DateTime?

	<Display(Name:="Fecha Últ. Backup", Order:=-1)>
	Public ReadOnly Property FechaUltimoBackup As DateTime?
		Get
			' With no timestamp the result stays Nothing. Otherwise the time is dropped, so 14:30
			' on a given day becomes that day at midnight.
			Return If(FechaHoraUltimoBackup.HasValue, FechaHoraUltimoBackup.Value.Date, CType(Nothing, DateTime?))
		End Get
	End Property

	<Display(Name:="Hora Últ. Backup", Order:=-1)>
	Public ReadOnly Property HoraUltimoBackup As DateTime?
		Get
			Return If(FechaHoraUltimoBackup.HasValue, FechaHoraUltimoBackup.Value.Hora(), CType(Nothing, DateTime?))
		End Get
	End Property

	<DataMember()>
	Public Property BloquearActualizacion As Boolean

	<DataMember()>
	Public Property Controlar As Boolean

	<DataMember()>
	Public Property UltimoBackupDescripcionDesde As String

	<DataMember()>
	Public Property TieneContratoBackup As Boolean

	<DataMember()>
	Public Property TieneContratoSoporte As Boolean

	<DataMember()>
	Public Property TieneContratoActualizaciones As Boolean

End Class
