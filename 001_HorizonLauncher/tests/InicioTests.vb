Imports System.Reflection
Imports System.ServiceModel
Imports Microsoft.Web.WebView2.WinForms

' The tests share one launcher (HorizonLauncherAplicacion.Instance, the settings, opcionessistema).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The launcher's start: its own database, the service (stubs/Servicios at the address of its
''' setting) and the portal page. Each test writes the rows it reads.
''' </summary>
Public Class InicioTests

    Shared ReadOnly Horizon As String = "server=127.0.0.1;port=3306;uid=horizon;pwd=<password>;database=horizon"
    Friend Shared ReadOnly PelmeRia As String = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_DB"),
        "Server=127.0.0.1;Port=3306;Database=pelmeria;Uid=pelmeria;Pwd=pelmeria")
    Shared ReadOnly Ajustes As Global.Horizon.Launcher.My.MySettings = Global.Horizon.Launcher.My.MySettings.Default

    ''' <summary>
    ''' A client with two programs and a version with a program file and a file of another type,
    ''' named in the launcher's options; two versions of changelog with both types.
    ''' </summary>
    Friend Shared Function PrepararDatos() As String
        Dim marca = Guid.NewGuid.ToString("N").Substring(0, 8)
        Ejecutar(PelmeRia, "INSERT INTO cliente (Nombre, Username, APIKey, DireccionActualizacion) VALUES ('Cliente', @p0, @p0, @p1)", marca, "/tmp/act-" & marca)
        For Each programa In {"Casa " & marca, "Sucursal " & marca}
            Ejecutar(PelmeRia, "INSERT INTO clienteprograma (IDCliente, Nombre, TipoArchivo, NombreBD) SELECT ID, @p1, 1, 'horizon' FROM cliente WHERE APIKey = @p0", marca, programa)
        Next
        Dim version = Ejecutar(PelmeRia, "INSERT INTO versionhorizon (Nombre, Version) VALUES ('prueba', '1.02.4.0')")
        Ejecutar(PelmeRia, "INSERT INTO versionhorizonarchivo (IDVersionHorizon, Tipo, Direccion, Nombre, Checksum) VALUES (@p0, 'Horizon', 'Horizon', 'Horizon.Principal.exe', 'a'), (@p0, 'Servicio', 'Servicio', 'Servicio.exe', 'b')", version)
        Ejecutar(Horizon, "DELETE FROM opcionessistema")
        Ejecutar(Horizon, "INSERT INTO opcionessistema (APIKeyPelmeRiaServicios, IDVersionHorizon, VersionMinimaSistema) VALUES (@p0, @p1, '1.02.4.0')", marca, version)
        Ejecutar(Horizon, "INSERT INTO changelog (VersionCodigo, Fecha, Tipo, Modulo, Descripcion) VALUES " &
                 "(10203000, '2026-11-02', 'Novedad', 'Ventas', @p0), (10203000, '2026-11-03', 'Corrección', 'Compras', 'Total <IVA> corregido'), " &
                 "(10204000, '2026-12-01', 'Novedad', 'Stock', 'Inventario por depósito'), (10204000, '2026-12-02', 'Corrección', 'Ventas', 'Redondeo corregido')",
                 "Ventas: filtro " & marca)
        Return marca
    End Function

    ''' <summary>
    ''' Shows the form and pumps its messages until the page is there or the time is up.
    ''' </summary>
    Friend Shared Function Abrir() As Form2
        Ajustes.Servidor = "127.0.0.1"
        Dim form As New Form2
        form.Show()
        Dim limite = Date.Now.AddSeconds(30)
        While form.WebView21.Html Is Nothing AndAlso Date.Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return form
    End Function

    <Fact>
    Public Sub StartShowsTheClientsProgramsAndTheChangelog()
        Dim marca = PrepararDatos()

        Using form = Abrir()
            Dim html = form.WebView21.Html

            Assert.NotNull(html)
            Assert.Contains("Casa " & marca, html)
            Assert.Contains("Sucursal " & marca, html)
            Assert.Contains("id=""btn-open-3""", html)
            Assert.Contains("value=""/tmp/act-" & marca & """", html)
            Assert.Contains("Versión 1.02.3.0", html)
            Assert.Contains("Versión 1.02.4.0", html)
            Assert.Contains("<span class=""badge new"">Novedades</span>", html)
            Assert.Contains("<span class=""badge fix"">Correcciones</span>", html)
            Assert.Contains("<li><strong>Ventas:</strong> filtro " & marca & "</li>", html)
            Assert.Contains("<li>Total &lt;IVA&gt; corregido</li>", html)
            Assert.Equal({"Horizon.Principal.exe"}, HorizonLauncherAplicacion.Instance.VersionHorizonArchivoList.Select(Function(a) a.Nombre).ToArray)
        End Using
    End Sub

    Private Shared Function AplicarConexion(form As Form2) As Task
        Dim metodo = GetType(Form2).GetMethod("AplicarConexion", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return metodo.Invoke(form, {New Action(Of String)(Sub(m) Return)})
    End Function

    ''' <summary>
    ''' The faults the start shows: a server that doesn't resolve, a database the user may not use.
    ''' </summary>
    <Fact>
    Public Async Function ConnectionFaultsAreTranslated() As Task
        Using form As New Form2
            HorizonLauncherAplicacion.Instance.MainForm = form
            HorizonLauncherAplicacion.Instance.LabelEstado = New Label
            Try
                Ajustes.Servidor = "servidor-inexistente.invalid"
                Dim sinServidor = Await Assert.ThrowsAsync(Of FaultException)(Function() AplicarConexion(form))
                Ajustes.Servidor = "127.0.0.1"
                Ajustes.BaseDatosPrincipal = "no_existe"
                Dim sinBase = Await Assert.ThrowsAsync(Of FaultException)(Function() AplicarConexion(form))

                Assert.Equal("Problema con la conexión al servidor", sinServidor.Message)
                Assert.Equal("Base de datos no existe o permisos insuficientes", sinBase.Message)
            Finally
                Ajustes.Reload()
            End Try
        End Using
    End Function

End Class
