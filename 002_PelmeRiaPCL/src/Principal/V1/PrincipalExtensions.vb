' Extension methods that turn a service address string into a client channel for IPrincipalService
' or IPrincipalServiceAsync. Each one builds a binding from the address and the optional timeout
' in seconds, wraps the address in an EndpointAddress, and creates a ChannelFactory whose channel
' comes from CrearCanal.
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports System.ServiceModel.Channels

Namespace Principal.V1
<HideModuleName()>
Public Module PrincipalExtensions
    <DebuggerStepThrough()>
    <Extension()>
    Public Function ObtenerChannel(pDireccion As String, pSegundosTimeout? As Decimal) As IPrincipalService
        Dim b As Binding = pDireccion.ObtenerBinding(pSegundosTimeout)
        Dim ep As New EndpointAddress(pDireccion)
        Return New ChannelFactory(Of IPrincipalService)(b, ep).CrearCanal
    End Function
    <DebuggerStepThrough()>
    <Extension()>
    Public Function ObtenerAsyncChannel(pDireccion As String, pSegundosTimeout? As Decimal) As IPrincipalServiceAsync
        Dim b As Binding = pDireccion.ObtenerBinding(pSegundosTimeout)
        Dim ep As New EndpointAddress(pDireccion)
        Return New ChannelFactory(Of IPrincipalServiceAsync)(b, ep).CrearCanal
    End Function
End Module
End Namespace
