Imports PelmeRia.PCL.Principal.V1

''' <summary>
''' The directory of services a client program asks the host for, and the utilities the library's
''' jobs rest on.
''' </summary>
<Collection("Principal V1")>
Public Class UtilidadesTests

    <Fact>
    Public Async Function TheHostGivesItsOwnServicesAddressesAndTheCallerKeepsThem() As Task
        PrincipalTests.Configurar()
        Aplicacion.InformacionGlobal = Nothing
        Utilidades.V1.Configuracion.Conexion = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_UTILIDADES"), "http://127.0.0.1:5080/Utilidades/V1/UtilidadesService.svc")

        Dim respuesta = Await New Utilidades.V1.ObtenerInformacionGlobalSolicitud().Ejecutar(False)

        Assert.Equal("http://127.0.0.1:5080/Principal/V1/PrincipalService.svc", respuesta.InformacionGlobal.DireccionPrincipalV1)
        Assert.Same(respuesta.InformacionGlobal, Aplicacion.InformacionGlobal)
    End Function

End Class
