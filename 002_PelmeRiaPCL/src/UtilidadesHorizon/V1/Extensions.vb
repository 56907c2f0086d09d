' Extension methods that turn an address string into a WCF client for the RUC service contract, in
' either synchronous or task-based form. Both build the binding from the address and optional
' timeout, then create the channel from a channel factory in the same way.
Imports System.ServiceModel
Imports PelmeRia.PCL.UtilidadesHorizon.V1

Namespace UtilidadesHorizon.V1
Module Extensions
  <DebuggerStepThrough()>
  <Runtime.CompilerServices.Extension()>
  Public Function ObtenerChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IUtilidadesHorizonService
    Return (New ChannelFactory(Of IUtilidadesHorizonService)(ObtenerBinding(pDireccion, pSegundosTimeout), New EndpointAddress(pDireccion))).CrearCanal
  End Function
  <DebuggerStepThrough()>
  <Runtime.CompilerServices.Extension()>
  Public Function ObtenerAsyncChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IUtilidadesHorizonServiceAsync
    Return (New ChannelFactory(Of IUtilidadesHorizonServiceAsync)(ObtenerBinding(pDireccion, pSegundosTimeout), New EndpointAddress(pDireccion))).CrearCanal
  End Function
End Module
End Namespace
