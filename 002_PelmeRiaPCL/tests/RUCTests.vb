Imports System.ServiceModel

''' <summary>
''' The RUC register and SIFEN's queries through the host (stubs/Servicios serves the newest
''' operations, UtilidadesHorizon V1, and replacements of SIFEN and of the published list of RUCs).
''' </summary>
<Collection("Principal V1")>
Public Class RUCTests

    Public Sub New()
        PrincipalTests.Configurar()
        UtilidadesHorizon.V1.Configuracion.Conexion = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_UTILIDADES_HORIZON"),
            "http://127.0.0.1:5080/UtilidadesHorizon/V1/UtilidadesHorizonService.svc")
    End Sub

    Private Shared Function Administrador() As String
        Dim apiKey = OperacionLocalTests.CrearCliente()
        OperacionLocalTests.Ejecutar("UPDATE cliente SET EsAdministrador = 1 WHERE APIKey = @p0", apiKey)
        Return apiKey
    End Function

    Private Shared Function NumeroNuevo() As Integer
        Return 10000000 + CInt(Guid.NewGuid.GetHashCode And &H3FFFFFF)
    End Function

    <Fact>
    Public Async Function SavedNumbersAreListed() As Task
        Dim numero = NumeroNuevo().ToString
        Dim apiKey = Administrador()

        Await PelmeRiaOperacionesTests.PorServicio(New SolicitudGuardarRUCsV1 With {.RUCs = {New RUCDTOV1 With {.Numero = numero, .DV = 1, .Nombre = "Guardado"}}.ToList}.Operacion(), apiKey).ExecuteAsync()

        Assert.Contains(numero, (Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerNumerosRUCsV1().Operacion(), apiKey).ExecuteAsync()).Numeros)
    End Function

    <Fact>
    Public Async Function AKnownRUCComesWithSIFENsAnswerAndItsCheckDigitAndAnUnknownOneWithout() As Task
        Dim apiKey = OperacionLocalTests.CrearCliente()

        Dim conocido = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerRUCV1 With {.Numero = "80012345"}.Operacion(), apiKey).ExecuteAsync()
        Dim desconocido = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerRUCV2 With {.Numero = "80099999"}.Operacion(), apiKey).ExecuteAsync()

        Assert.Equal({"80012345", PelmeRiaPCLUtilidades.ObtenerDVRUC("80012345"), "COMERCIAL DEL ESTE S.A."}, {conocido.RUC.Numero, conocido.RUC.DV.ToString, conocido.RUC.Nombre})
        Assert.Equal("0502 - RUC encontrado", conocido.RespuestaSIFEN)
        Assert.Null(desconocido.RUC)
        Assert.Equal("0500 - RUC inexistente", desconocido.RespuestaSIFEN)
    End Function

    <Fact>
    Public Async Function AWrongCheckDigitAndAnUnregisteredRUCAreInvalid() As Task
        Dim registrado = NumeroNuevo()
        Dim dv = PelmeRiaPCLUtilidades.ObtenerDVRUC(registrado.ToString)
        OperacionLocalTests.Ejecutar("INSERT INTO ruc (Numero, DV, Nombre) VALUES (@p0, @p1, 'Registrado')", registrado, dv)
        Dim otro = NumeroNuevo()
        Dim lista = {$"{registrado}-{dv}", $"{registrado}-{(CInt(dv) + 1) Mod 10}", $"{otro}-{PelmeRiaPCLUtilidades.ObtenerDVRUC(otro.ToString)}", "sin-guion-x"}.ToList

        Dim respuesta = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudValidarRUCListV1 With {.RUCList = lista}.Operacion()).ExecuteAsync()

        Assert.Equal(lista.Skip(1).OrderBy(Function(r) r), respuesta.RUCInvalidoList.OrderBy(Function(r) r))
    End Function

    <Fact>
    Public Async Function AnImportCountsItsChangesAndItsInvalidLines() As Task
        OperacionLocalTests.Ejecutar("DELETE FROM rucv2 WHERE Numero IN ('80012345', '4567890')")
        Dim apiKey = Administrador()

        Dim primera = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudImportarRUCsV1().Operacion(), apiKey).ExecuteAsync()
        Dim segunda = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudImportarRUCsV1().Operacion(), apiKey).ExecuteAsync()

        Assert.Equal({2, 2, 1}, {primera.CantidadCambios, primera.CantidadLineasInvalidas, primera.CantidadNombresInvalidos})
        Assert.Equal(0, segunda.CantidadCambios)
        Assert.Equal("80012345-" & PelmeRiaPCLUtilidades.ObtenerDVRUC("80012345"), CStr(BaseDatosPrueba.Leer(OperacionLocalTests.Conexion, "SELECT NumeroConDV FROM rucv2 WHERE Numero = '80012345'")))
    End Function

    <Fact>
    Public Async Function ACDCGivesItsXMLAndIsCountedOnTheClient() As Task
        Dim apiKey = OperacionLocalTests.CrearCliente()
        Const cdc = "01800123451001001000000122026120110000000011"

        Dim respuesta = Await PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerDocumentosElectronicosV1 With {.CDCList = {cdc}.ToList}.Operacion(), apiKey).ExecuteAsync()

        Assert.Contains($"<DE Id=""{cdc}"">", respuesta.XMLList.Single)
        Assert.Equal(1, CInt(BaseDatosPrueba.Leer(OperacionLocalTests.Conexion, "SELECT CantidadDocumentosElectronicosConsultados FROM cliente WHERE APIKey = @p0", apiKey)))
        Dim desconocido = Await Assert.ThrowsAnyAsync(Of FaultException)(Function() PelmeRiaOperacionesTests.PorServicio(New SolicitudObtenerDocumentosElectronicosV1 With {.CDCList = {"0"}.ToList}.Operacion(), apiKey).ExecuteAsync())
        Assert.Equal("0: 0420 - CDC inexistente", desconocido.Message)
    End Function

    <Fact>
    Public Async Function TheRegisterOfUtilidadesHorizonSavesListsFindsAndValidates() As Task
        Dim numero = NumeroNuevo()
        Dim dv = CShort(PelmeRiaPCLUtilidades.ObtenerDVRUC(numero.ToString))

        Await New UtilidadesHorizon.V1.GuardarRUCsSolicitud({New UtilidadesHorizon.V1.RUC With {.Numero = numero, .DV = dv, .Nombre = "Cargado | Centro\Sur"}}.ToList).Ejecutar(False)

        Assert.Contains(numero, (Await New UtilidadesHorizon.V1.ObtenerNumerosRUCsSolicitud().Ejecutar(False)).Numeros)
        Assert.Equal("Cargado | Centro\Sur", (Await New UtilidadesHorizon.V1.ObtenerRUCsSolicitud(numero).Ejecutar(False)).RUCs.Single.Nombre)
        Dim validacion = Await New UtilidadesHorizon.V1.ValidarRUCsSolicitud({$"{numero}-{dv}", $"{numero}-{(dv + 1) Mod 10}", "44444401-7"}.ToList).Ejecutar(False)
        Assert.Equal({$"{numero}-{(dv + 1) Mod 10}"}, validacion.RUCsNoExistentes)
    End Function

End Class
