' Stand-in for the PelmeRia web services, which can't be had: hosts the library's own contracts over
' SOAP (SoapCore) on http://127.0.0.1:<port>. Each operation runs the library's own request locally
' against MariaDB; nothing here holds logic of its own.
'   dotnet run --project stubs/Servicios -- --urls http://127.0.0.1:5080
' The database comes from PELMERIA_DB (default: the local pelmeria database).
Imports Microsoft.AspNetCore.Builder
Imports Microsoft.AspNetCore.Http
Imports Microsoft.Extensions.DependencyInjection
Imports SoapCore

Module Conexion
    Public ReadOnly BaseDatos As String = If(Environment.GetEnvironmentVariable("PELMERIA_DB"),
        "Server=127.0.0.1;Port=3306;Database=pelmeria;Uid=pelmeria;Pwd=pelmeria")
End Module

Module Program
    Sub Main(args As String())
        Dim builder = WebApplication.CreateBuilder(args)
        builder.Services.AddSoapCore()
        builder.Services.AddSingleton(Of PelmeRiaService)()
        builder.Services.AddSingleton(Of PrincipalService)()
        builder.Services.AddSingleton(Of ArchivosService)()
        builder.Services.AddSingleton(Of BackupsService)()
        builder.Services.AddSingleton(Of UtilidadesHorizonService)()
        builder.Services.AddSingleton(Of RalraLorService)()
        builder.Services.AddSingleton(Of UtilidadesService)()
        ' The Principal V1 requests (and those built on them) read their connection and error
        ' handler from these shared settings; a request that fails here reaches the caller as a fault.
        Principal.V1.PrincipalConfiguracion.Conexion = Conexion.BaseDatos
        Archivos.V2.Configuracion.Conexion = Conexion.BaseDatos
        Backups.V2.Configuracion.Conexion = Conexion.BaseDatos
        UtilidadesHorizon.V1.Configuracion.Conexion = Conexion.BaseDatos & ";AllowLoadLocalInfile=true"
        ' The tax office's pages and SIFEN are this host's own replacements (Cotizaciones.vb, Sifen.vb).
        Dim propia = If(Environment.GetEnvironmentVariable("PELMERIA_HOST"), "http://127.0.0.1:5080")
        SifenConsultaRUCClient.SifenConfiguracion.DireccionConsultaRUC = propia & "/sifen/consulta-ruc"
        SifenConsultaRUCClient.SifenConfiguracion.DireccionConsultaDE = propia & "/sifen/consulta"
        SifenConsultaRUCClient.SifenConfiguracion.DireccionListaRUCs = propia & "/rucs.txt"
        RalraLorClient.DireccionProduccion = propia & "/ralralor-api/"
        RalraLorClient.DireccionPruebas = propia & "/ralralor-api/"
        RalraLorClient.ArchivoClavePrivada = If(Environment.GetEnvironmentVariable("RALRALOR_CLAVE_PRIVADA"), IO.Path.Combine(IO.Path.GetTempPath(), "ralralor-clave-privada.pem"))
        Global.PelmeRia.PCL.RalraLor.V1.RalraLorServiceConfiguracion.Conexion = Conexion.BaseDatos
        ' The directory of services this host answers, from here: its own addresses.
        Utilidades.V1.Configuracion.Conexion = Conexion.BaseDatos
        Principal.V1.Aplicacion.InformacionGlobal = New Utilidades.V1.InformacionGlobal With {
            .DireccionPrincipalV1 = propia & "/Principal/V1/PrincipalService.svc", .DireccionArchivosV2 = propia & "/Archivos/V2/ArchivosService.svc",
            .DireccionBackupsV2 = propia & "/Backups/V2/BackupsService.svc", .DireccionUtilidadesHorizonV1 = propia & "/UtilidadesHorizon/V1/UtilidadesHorizonService.svc",
            .DireccionRalraLorV1 = propia & "/RalraLor/V1/RalraLorService.svc"}
        Principal.V1.PrincipalConfiguracion.DireccionCotizaciones = If(Environment.GetEnvironmentVariable("PELMERIA_COTIZACIONES"), propia & "/cotizaciones")
        Principal.V1.Aplicacion.ExcepcionHandler = Function(solicitud, ex, sync) Task.FromException(Of Boolean)(ex)
        Dim app = builder.Build()
        ' WebApplication is both an application and an endpoint builder: the application form is meant.
        Dim pipeline As IApplicationBuilder = app
        pipeline.UseSoapEndpoint(Of PelmeRiaService, MensajeSoap)("/PelmeRiaService.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        pipeline.UseSoapEndpoint(Of PrincipalService, MensajeSoap)("/Principal/V1/PrincipalService.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        pipeline.UseSoapEndpoint(Of ArchivosService, MensajeSoap)("/Archivos/V2/ArchivosService.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        pipeline.UseSoapEndpoint(Of BackupsService, MensajeSoap)("/Backups/V2/BackupsService.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        pipeline.UseSoapEndpoint(Of UtilidadesService, MensajeSoap)("/Utilidades/V1/UtilidadesService.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        pipeline.UseSoapEndpoint(Of RalraLorService, MensajeSoap)("/RalraLor/V1/RalraLorService.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        pipeline.UseSoapEndpoint(Of UtilidadesHorizonService, MensajeSoap)("/UtilidadesHorizon/V1/UtilidadesHorizonService.svc", New SoapEncoderOptions(), SoapSerializer.DataContractSerializer)
        RalraLorApi.Mapear(app)
        app.MapGet("/cotizaciones", New Func(Of IResult)(Function() Results.Content(Cotizaciones.Pagina(), "text/html; charset=utf-8")))
        app.MapGet("/rucs.txt", New Func(Of IResult)(Function() Results.Text(IO.File.ReadAllText(Sifen.Ruta("rucs.txt")), "text/plain; charset=utf-8")))
        app.MapPost("/sifen/consulta-ruc", New Func(Of HttpRequest, Task(Of IResult))(Async Function(r) Results.Content(Sifen.ConsultaRUC(Await New IO.StreamReader(r.Body).ReadToEndAsync()), "text/xml; charset=utf-8")))
        app.MapPost("/sifen/consulta", New Func(Of HttpRequest, Task(Of IResult))(Async Function(r) Results.Content(Sifen.ConsultaDE(Await New IO.StreamReader(r.Body).ReadToEndAsync()), "text/xml; charset=utf-8")))
        app.Run()
    End Sub
End Module
