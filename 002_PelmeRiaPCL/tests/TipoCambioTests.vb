Imports System.ServiceModel
Imports PelmeRia.PCL.Principal.V1

''' <summary>
''' Exchange rates through the host: Principal V1 reads a missing rate from the published page
''' (stubs/Servicios serves its replacement from cotizaciones.csv) and stores it; the newest
''' operations answer from the same table.
''' </summary>
<Collection("Principal V1")>
Public Class TipoCambioTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so this configuration runs again
    ''' before every test in the file.
    ''' </summary>
    Public Sub New()
        PrincipalTests.Configurar()
    End Sub

    ''' <summary>
    ''' The rate of the day is left for the page to give.
    ''' </summary>
    Private Shared Sub Olvidar(moneda As String, fecha As Date)
        ' The row is matched on both currency and date, so other days of the same currency stay
        ' stored.
        OperacionLocalTests.Ejecutar("DELETE FROM tipocambio WHERE Moneda = @p0 AND Fecha = @p1", moneda, fecha)
    End Sub

    ''' <summary>
    ''' Each call builds a fresh request for one currency and one day and hands back the pending
    ''' task for the caller to await.
    ''' </summary>
    Private Shared Function Obtener(moneda As String, fecha As Date) As Task(Of ObtenerTipoCambioRespuesta)
        Return New ObtenerTipoCambioSolicitud(moneda, fecha).Ejecutar(False)
    End Function

    <Fact>
    Public Async Function AMissingRateIsReadFromThePageStoredAndThenReadFromTheDatabase() As Task
        Dim fecha = New Date(2026, 12, 1)
        ' Deleting the day first means the first read cannot find a row left by an earlier run and
        ' has to go to the page.
        Olvidar("USD", fecha)

        Dim leido = (Await Obtener("USD", fecha)).TipoCambio
        Assert.Equal({7310D, 7350D}, {leido.TipoCambioCompra, leido.TipoCambioVenta})
        ' The stored buy rate is overwritten with 1 behind the service's back. A second read that
        ' gives 1 rather than the page's 7310 proves it was answered from the table.
        OperacionLocalTests.Ejecutar("UPDATE tipocambio SET TipoCambioCompra = 1 WHERE ID = @p0", leido.ID)
        Assert.Equal(1D, (Await Obtener("USD", fecha)).TipoCambio.TipoCambioCompra)

        ' The fifth of December has neither a stored row nor a day on the page, so the request
        ' faults with this exact message.
        Assert.Equal("Día no encontrado", (Await Assert.ThrowsAnyAsync(Of FaultException)(Function() Obtener("USD", New Date(2026, 12, 5)))).Message)
        ' A currency the page does not give for the day also faults; its message is not checked.
        Await Assert.ThrowsAnyAsync(Of FaultException)(Function() Obtener("EUR", New Date(2026, 12, 2)))
    End Function

    <Fact>
    Public Async Function AnAdministratorSavesRatesThatAreListedByCurrencyAndDate() As Task
        ' The save is made after signing in as an administrator.
        Await PrincipalTests.Entrar(administrador:=True)
        Dim fecha = New Date(2025, 1, 15)
        ' Removing the day first leaves the saved rate as the only PYG row for that date, so the
        ' listing below can expect a single entry.
        Olvidar("PYG", fecha)

        Dim guardado = (Await New GuardarTipoCambioSolicitud(New Principal.V1.TipoCambio With {.Moneda = "PYG", .Fecha = fecha, .TipoCambioCompra = 1, .TipoCambioVenta = 1.5D}).Ejecutar(False)).TipoCambio

        ' The listing is filtered on both lists, currency and date.
        Dim lista = (Await New ObtenerTipoCambiosSolicitud With {.Monedas = {"PYG"}.ToList, .Fechas = {fecha}.ToList}.Ejecutar(False)).TipoCambios
        Assert.Equal(guardado.ID, lista.Single.ID)
        Assert.Equal(1.5D, lista.Single.TipoCambioVenta)
    End Function

    <Fact>
    Public Async Function TheNewestOperationsAnswerStoredRatesAndV2ReadsAMissingOneFromThePage() As Task
        ' The key goes with each V2 call; the V1 calls in this test are made without one.
        Dim apiKey = OperacionLocalTests.CrearCliente()
        Dim fecha = New Date(2026, 12, 2)
        ' The day is removed so that V2 must read it from the page, which gives 7305 and 7345 for
        ' it.
        Olvidar("USD", fecha)

        Dim v2 = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerTipoCambioV2 With {.Moneda = "USD", .Fecha = fecha}.Operacion(), apiKey).ExecuteAsync()
        Assert.Equal({7305D, 7345D}, {v2.TipoCambio.TipoCambioCompra, v2.TipoCambio.TipoCambioVenta})
        ' V1 runs after V2 on the same date and must give the same amounts.
        Dim v1 = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerTipoCambioV1 With {.Moneda = "USD", .Fecha = fecha}.Operacion()).ExecuteAsync()
        ' V1 gives its amounts as text, so each is turned into a decimal and formatted without
        ' decimals before comparing. For example, "7305" becomes 7305D and then "7305" again.
        Assert.Equal({"7305", "7345"}, {v1.TipoCambio.TipoCambioCompra, v1.TipoCambio.TipoCambioVenta}.Select(Function(t) CDec(t).ToString("0")).ToArray)

        ' Each pair is deleted first, so V2 has no stored row to fall back on, and each must fault
        ' with the same message.
        For Each faltante In {("EUR", fecha), ("USD", New Date(2026, 10, 15))}
            Olvidar(faltante.Item1, faltante.Item2)
            Dim sinCotizacion = Await Assert.ThrowsAnyAsync(Of FaultException)(Function() PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerTipoCambioV2 With {.Moneda = faltante.Item1, .Fecha = faltante.Item2}.Operacion(), apiKey).ExecuteAsync())
            Assert.Equal("No se encontro el Tipo de Cambio.", sinCotizacion.Message)
        Next
        ' An unknown currency code faults in V1 with the same message, and nothing needs deleting
        ' first.
        Dim sinTipo = Await Assert.ThrowsAnyAsync(Of FaultException)(Function() PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerTipoCambioV1 With {.Moneda = "XXX", .Fecha = fecha}.Operacion()).ExecuteAsync())
        Assert.Equal("No se encontro el Tipo de Cambio.", sinTipo.Message)
    End Function

End Class
