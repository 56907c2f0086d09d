' Carries the full set of service endpoint addresses as a WCF data contract, so one object can be
' serialized and passed between client and services. The constructor gives every property a
' default address, so a freshly built instance is usable with no further setup. The members
' serialize in their declared Order values, zero through nine.
Imports System.Runtime.Serialization

Namespace Utilidades.V1

	<DataContract> Public Class InformacionGlobal

		''' <summary>
		''' DataContractSerializer does not run constructors when it deserializes, so a received
		''' instance holds only the values that were sent, and any member that was not sent stays
		''' Nothing.
		''' </summary>
		Public Sub New()
			DireccionArchivosV1 = "http://203.0.113.10:53892/Archivos/V1/ArchivosService.svc"
			DireccionBackupsV1 = "http://203.0.113.10:53892/Backups/V1/BackupsService.svc"
			DireccionLoggingV1 = "http://203.0.113.10:53892/Logging/V1/LoggingService.svc"
			DireccionRucV1 = "https://api.proveedor.example/rucs/v1/rucsservice.svc"
			DireccionUsuariosV1 = "http://203.0.113.10:53892/Usuarios/V1/UsuariosService.svc"
			DireccionPrincipalV1 = "https://api.proveedor.example/Principal/V1/PrincipalService.svc"

			DireccionArchivosV2 = "https://api.proveedor.example/Archivos/V2/ArchivosService.svc"
			DireccionBackupsV2 = "https://api.proveedor.example/Backups/V2/BackupsService.svc"
			DireccionUtilidadesHorizonV1 = "https://api.proveedor.example/UtilidadesHorizon/V1/UtilidadesHorizonService.svc"

			DireccionRalraLorV1 = "http://localhost:57454/RalraLor/V1/RalraLorService.svc"
		End Sub

		''' <summary>
		''' The Order values fix each member's position in the serialized form. Keep them unique,
		''' and give new members higher numbers so both ends read the same layout.
		''' </summary>
		<DataMember(Order:=0)> Public Property DireccionArchivosV1 As String
		<DataMember(Order:=1)> Public Property DireccionBackupsV1 As String
		<DataMember(Order:=2)> Public Property DireccionLoggingV1 As String
		<DataMember(Order:=3)> Public Property DireccionRucV1 As String
		<DataMember(Order:=4)> Public Property DireccionUsuariosV1 As String
		<DataMember(Order:=5)> Public Property DireccionPrincipalV1 As String

		<DataMember(Order:=6)> Public Property DireccionArchivosV2 As String
		<DataMember(Order:=7)> Public Property DireccionBackupsV2 As String
		<DataMember(Order:=8)> Public Property DireccionUtilidadesHorizonV1 As String

		<DataMember(Order:=9)> Public Property DireccionRalraLorV1 As String

	End Class
End Namespace
