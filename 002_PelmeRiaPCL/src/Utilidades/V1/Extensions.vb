' Extension methods that turn an address string into a WCF client channel for the utilities
' contract, one synchronous and one asynchronous. Each call builds a new ChannelFactory from the
' binding that ObtenerBinding returns for that address and timeout, and lets CrearCanal produce
' the channel from it.
Imports System.ServiceModel
Namespace Utilidades.V1
Public Module Extensions
	<Runtime.CompilerServices.Extension()> Public Function ObtenerChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IUtilidadesService
		Dim channelFactory As New ChannelFactory(Of IUtilidadesService)(pDireccion.ObtenerBinding(pSegundosTimeout), New EndpointAddress(pDireccion))
		Return channelFactory.CrearCanal
	End Function
	<Runtime.CompilerServices.Extension()> Public Function ObtenerAsyncChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IUtilidadesServiceAsync
		Dim channelFactory As New ChannelFactory(Of IUtilidadesServiceAsync)(pDireccion.ObtenerBinding(pSegundosTimeout), New EndpointAddress(pDireccion))
		Return channelFactory.CrearCanal
	End Function
End Module
End Namespace
