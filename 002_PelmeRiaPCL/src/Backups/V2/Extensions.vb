' Builds WCF client channels for the backups service and recalculates a client program's latest
' complete history. Both channel functions follow one path: a binding from
' PelmeRiaPCLExtensions.ObtenerBinding for the address and timeout, an endpoint on that same
' address, then a ChannelFactory whose CrearCanal returns the proxy.
' ActualizarUltimoHistoricoCompleto reads control units and histories from MySQL only when the
' caller omits them, then stores the newest history's ID on the client program.
Imports System.ServiceModel
Imports PelmeRia.PCL.Backups.V2
Imports PelmeRia.PCL.Principal.V1

Namespace Backups.V2

    Public Module Extensions

        <System.Diagnostics.DebuggerStepThrough>
        <Runtime.CompilerServices.Extension>
        Public Function ObtenerChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IBackupsService
            Dim binding As Channels.Binding = PelmeRiaPCLExtensions.ObtenerBinding(pDireccion, pSegundosTimeout)
            Dim endPoint As New EndpointAddress(pDireccion)
            Dim channelFactory As New ChannelFactory(Of IBackupsService)(binding, endPoint)
            Return channelFactory.CrearCanal
        End Function

        ''' <summary>
        ''' Same construction as ObtenerChannel; only the contract type differs, giving the
        ''' asynchronous interface.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough>
        <Runtime.CompilerServices.Extension>
        Public Function ObtenerAsyncChannel(pDireccion As String, pSegundosTimeout As Decimal?) As IBackupsServiceAsync
            Dim binding As Channels.Binding = PelmeRiaPCLExtensions.ObtenerBinding(pDireccion, pSegundosTimeout)
            Dim endPoint As New EndpointAddress(pDireccion)
            Dim channelFactory As New ChannelFactory(Of IBackupsServiceAsync)(binding, endPoint)
            Return channelFactory.CrearCanal
        End Function

        Public Class Backup

            Public Property DireccionParcial As String

            Public Property UnidadControl As UnidadControl

        End Class

        ''' <summary>
        ''' Groups Backup entries, each a partial path plus its control unit, under one full path;
        ''' Backups starts as an empty list.
        ''' </summary>
        Public Class Zip

            Public Property DireccionCompleta As String

            Public Property Backups As New List(Of Backup)

        End Class

        ''' <summary>
        ''' Lists passed in are filtered here, so they may hold other clients' units or extra
        ''' histories without changing the result. Units whose IDUltimoHistoricoCompleto is Nothing
        ''' contribute no candidate.
        ''' </summary>
        <Runtime.CompilerServices.Extension>
        Public Async Function ActualizarUltimoHistoricoCompleto(pClientePrograma As Principal.V1.ClientePrograma, cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean, Optional pUnidadesControl As List(Of UnidadControl) = Nothing, Optional pHistoricos As List(Of UnidadControlHistorico) = Nothing) As Task
            If pUnidadesControl Is Nothing Then
                pUnidadesControl = Await UnidadControl.BuscarTodos(cn, sync, Nothing, Nothing, Nothing, PelmeRiaPCLExtensions.CList(pClientePrograma.ID))
            End If
            Dim unidadesControlProcesadas = pUnidadesControl.Where(Function(pUnidad) pUnidad.IDClientePrograma = pClientePrograma.ID).ToList
            Dim idsHistorico = unidadesControlProcesadas.Where(Function(pUnidad) pUnidad.IDUltimoHistoricoCompleto IsNot Nothing).Select(Function(pUnidad) pUnidad.IDUltimoHistoricoCompleto.Value).ToList
            If pHistoricos Is Nothing Then
                pHistoricos = Await UnidadControlHistorico.BuscarTodos(cn, sync, idsHistorico, Nothing, Nothing, Nothing, Nothing)
            End If
            Dim historicosProcesados = pHistoricos.Where(Function(pHistorico) idsHistorico.Contains(pHistorico.ID)).ToList
            ' Histories dumped at 10:00 and 12:00 give the 12:00 one; on equal times the stable
            ' sort keeps list order.
            Dim ultimoHistorico = historicosProcesados.OrderByDescending(Function(pHistorico) pHistorico.FechaHoraDump).FirstOrDefault
            ' With no matching history the property is set to Nothing, clearing any previous
            ' value.
            pClientePrograma.IDUltimoHistoricoCompleto = If(ultimoHistorico IsNot Nothing, New Integer?(ultimoHistorico.ID), Nothing)
        End Function
    End Module

End Namespace
