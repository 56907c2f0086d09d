Imports Microsoft.Win32
Imports Microsoft.Web.WebView2.WinForms

''' <summary>
''' The page's actions, clicked on the WebView2 stand-in as a user clicks them.
''' </summary>
Public Class AccionesTests

    ''' <summary>
    ''' The tests share this one settings object with the launcher, so the tests that write their
    ''' own values into it call Reset or Reload in Finally.
    ''' </summary>
    Shared ReadOnly Ajustes As Global.Horizon.Launcher.My.MySettings = Global.Horizon.Launcher.My.MySettings.Default

    ''' <summary>
    ''' Clicks the page element and answers each message box with its close button; gives the
    ''' texts of the boxes shown.
    ''' </summary>
    Private Shared Function Pulsar(form As Form2, id As String, Optional listo As Func(Of List(Of String), Boolean) = Nothing) As List(Of String)
        Dim mensajes As New List(Of String)
        ' A Windows Forms timer ticks on the UI thread, so it fires inside the DoEvents loop below
        ' and inside a message box's own modal loop, and closing the box lets the click's handler
        ' go on.
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   ' Each modal form counts as a message box. ToList copies the
                                   ' list first, because closing a form changes OpenForms.
                                   For Each caja In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList
                                       ' Every private string field of the box is collected, not
                                       ' only its text, so the checks use Contains. Assert.Empty
                                       ' holds only when no box was shown.
                                       mensajes.AddRange(caja.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                           Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) CStr(c.GetValue(caja))).Where(Function(t) t IsNot Nothing))
                                       caja.Close()
                                   Next
                               End Sub
        reloj.Start()
        ' OnClick is protected, so it is invoked by reflection on the control that has the
        ' element's id. This raises Click as a user's click would.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.WebView21.Controls(id), {EventArgs.Empty})
        ' Without a condition the click's own work is given 400 ms; with one, up to 30 s.
        Dim limite = Date.Now.AddSeconds(If(listo Is Nothing, 0.4, 30))
        ' DoEvents lets the click's async handler continue between awaits. A given condition ends
        ' the wait as soon as it holds for the texts gathered so far.
        While Date.Now < limite AndAlso Not (listo IsNot Nothing AndAlso listo(mensajes))
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' Boxes shown after this point are no longer closed or recorded.
        reloj.Stop()
        Return mensajes
    End Function

    Private Shared Function Entrada(form As Form2, id As String) As TextBox
        ' Its Text is the value the launcher reads for that id when it applies the settings.
        Return CType(form.WebView21.Controls(id), TextBox)
    End Function

    ''' <summary>
    ''' The settings as the launcher's first start finds them: none saved. Under Mono the saved
    ''' user settings are the newest user.config in the user's local data. A save writes only the
    ''' values read in this run, so they are read first: the save then writes the file, whether or
    ''' not one was there, and that file is deleted.
    ''' </summary>
    Private Shared Sub PrimerInicio()
        Dim leido = Ajustes.Servidor
        Ajustes.Save()
        Dim guardados = New IO.DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)).GetFiles("user.config", IO.SearchOption.AllDirectories)
        ' Ordered oldest to newest, Last is the file this Save has just written. Last throws if no
        ' user.config was found.
        guardados.OrderBy(Function(f) f.LastWriteTimeUtc).Last.Delete()
        ' Reload drops the values held in memory, so the defaults are read again.
        Ajustes.Reload()
    End Sub

    ''' <summary>
    ''' The settings the next start reads: a new settings object reads the saved ones.
    ''' </summary>
    Private Shared Function SiguienteInicio() As String()
        Dim siguiente As New Global.Horizon.Launcher.My.MySettings
        ' MantenerAbierto is turned into text ("False" or "True") so all four settings compare as
        ' one string array.
        Return {siguiente.Servidor, siguiente.Puerto, siguiente.BaseDatosPrincipal, siguiente.MantenerAbierto.ToString}
    End Function

    <Fact>
    Public Sub ApplyStoresTheTypedSettingsAndReloads()
        InicioTests.PrepararDatos()
        PrimerInicio()
        Using form = InicioTests.Abrir()
            Try
                Entrada(form, "server").Text = "localhost"
                Dim html = form.WebView21.Html

                ' No box means the reconnect after saving loaded everything again without a fault.
                Assert.Empty(Pulsar(form, "btn-apply"))

                ' Port and database are saved as the page showed them, and keepOpen stays at its
                ' default.
                Assert.Equal({"localhost", "3306", "horizon", "False"}, SiguienteInicio())
                Assert.Equal("localhost", HorizonLauncherAplicacion.Instance.Servidor)
                ' Conectar renders the page again after apply, so the page's HTML is a new string.
                Assert.NotSame(html, form.WebView21.Html)
                Assert.Contains("value=""localhost""", form.WebView21.Html)

                Entrada(form, "server").Text = "servidor-inexistente.invalid"
                ' A host that doesn't resolve is still saved before the reconnect fails, and the
                ' input keeps the typed text.
                Assert.Contains("Problema con la conexión al servidor", Pulsar(form, "btn-apply"))
                Assert.Equal("servidor-inexistente.invalid", SiguienteInicio()(0))
                Assert.Equal("servidor-inexistente.invalid", Entrada(form, "server").Text)
            Finally
                Ajustes.Reset()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The launcher started as its Sub Main starts it; its check box clicked with the X server's
    ''' pointer, as a user clicks (Debian's xdotool).
    ''' </summary>
    <Fact>
    Public Sub KeepOpenTogglesOncePerClickAndIsKept()
        InicioTests.PrepararDatos()
        PrimerInicio()
        ' Application.Run is called as Sub Main calls it, so the form has its own message loop.
        Dim form As New Form2
        Dim clic As Process = Nothing
        Dim limite = Date.Now.AddSeconds(30)
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   Dim casilla = form.WebView21.Controls("keepOpen")
                                   ' It clicks only once, and only when the check box exists and
                                   ' the form is enabled again after loading; a click on a
                                   ' disabled form would be lost.
                                   If clic Is Nothing AndAlso casilla IsNot Nothing AndAlso form.Enabled Then
                                       Dim punto = casilla.PointToScreen(New Drawing.Point(casilla.Width \ 2, casilla.Height \ 2))
                                       clic = Process.Start("xdotool", $"mousemove {punto.X} {punto.Y} click 1")
                                       ' After the click the form gets two more seconds. A second
                                       ' toggle in that time would turn the value back to False.
                                       limite = Date.Now.AddSeconds(2)
                                   End If
                                   ' Without a click the form still closes after 30 s, so the test
                                   ' ends and its checks fail.
                                   If Date.Now > limite Then form.Close()
                               End Sub
        reloj.Start()
        Try
            Application.Run(form)

            Assert.True(HorizonLauncherAplicacion.Instance.MantenerAbierto)
            Assert.Equal({"127.0.0.1", "3306", "horizon", "True"}, SiguienteInicio())
        Finally
            reloj.Stop()
            Ajustes.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub ResetDesignDeletesTheProgramsRegistryKey()
        Dim marca = InicioTests.PrepararDatos()
        ' PrepararDatos inserts Sucursal second, so it is program 2. The handler indexes the list
        ' with 2 - 1.
        Dim clave = $"Software\Horizon Systems\Sucursal {marca}"
        Registry.CurrentUser.CreateSubKey(clave).SetValue("Diseño", "guardado")
        Using form = InicioTests.Abrir()

            Dim mensajes = Pulsar(form, "btn-restablecer-disenio-2")

            Assert.Null(Registry.CurrentUser.OpenSubKey(clave))
            Assert.Contains($"Se restableció el diseño de Sucursal {marca}", mensajes)
        End Using
    End Sub

    <Fact>
    Public Sub RemoteHelpStartsFromTheUpdateFolderOrSaysItIsMissing()
        Dim marca = InicioTests.PrepararDatos()
        ' The client's update folder, as PrepararDatos stores it.
        Dim carpeta = "/tmp/act-" & marca
        Using form = InicioTests.Abrir()
            ' With two programs, btn-open-3 is the remote-help card. The folder doesn't exist yet.
            Assert.Contains($"No se encontró la ayuda remota en {carpeta}/HorizonConnect.exe", Pulsar(form, "btn-open-3"))

            IO.Directory.CreateDirectory(carpeta)
            ' The file is a shell script that creates iniciado when it runs, once chmod has made
            ' it executable.
            IO.File.WriteAllText(carpeta & "/HorizonConnect.exe", $"#!/bin/sh{vbLf}touch {carpeta}/iniciado{vbLf}")
            Process.Start("chmod", $"+x {carpeta}/HorizonConnect.exe").WaitForExit()
            Assert.Empty(Pulsar(form, "btn-open-3"))
            ' Process.Start doesn't wait for the script, so the marker file is polled for up to 10
            ' s.
            Dim limite = Date.Now.AddSeconds(10)
            While Not IO.File.Exists(carpeta & "/iniciado") AndAlso Date.Now < limite
                Threading.Thread.Sleep(50)
            End While

            Assert.True(IO.File.Exists(carpeta & "/iniciado"))
        End Using
    End Sub

    ''' <summary>
    ''' Stores a file in the file service, in two parts saved last first, and names it in the
    ''' version; the version's files are those stored here.
    ''' </summary>
    Private Shared Sub GuardarEnServicio(version As Integer, nombre As String, bytes As Byte())
        ' The MD5 is written as lowercase hex without dashes, and the same text goes into the
        ' version row.
        Dim suma = BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(bytes)).Replace("-", "").ToLowerInvariant()
        Dim archivo = Ejecutar(InicioTests.PelmeRia, "INSERT INTO archivo (Nombre, Checksum, EsCompleto) VALUES (@p0, @p1, 1)", nombre, suma)
        ' The second half goes in first as Orden 1, so the launcher must sort by Orden to rebuild
        ' the file. With 7 bytes, part 0 holds the first 3 bytes and part 1 the last 4.
        Ejecutar(InicioTests.PelmeRia, "INSERT INTO partearchivo (IDArchivo, Orden, Bytes) VALUES (@p0, 1, @p1), (@p0, 0, @p2)",
                 archivo, bytes.Skip(bytes.Length \ 2).ToArray, bytes.Take(bytes.Length \ 2).ToArray)
        ' With Tipo 'Horizon' the launcher keeps the file, and Direccion 'Horizon' places it under
        ' the folder's Horizon subfolder.
        Ejecutar(InicioTests.PelmeRia, "INSERT INTO versionhorizonarchivo (IDVersionHorizon, Tipo, Direccion, Nombre, Checksum) VALUES (@p0, 'Horizon', 'Horizon', @p1, @p2)", version, nombre, suma)
    End Sub

    ''' <summary>
    ''' The test's version, emptied of the files PrepararDatos names.
    ''' </summary>
    Private Shared Function VersionVacia() As Integer
        ' With the tests run one at a time, the highest ID is the version PrepararDatos just
        ' inserted.
        Dim version = CInt(Leer(InicioTests.PelmeRia, "SELECT MAX(ID) FROM versionhorizon"))
        ' This also removes the row with checksum 'a', which the service holds no file for.
        Ejecutar(InicioTests.PelmeRia, "DELETE FROM versionhorizonarchivo WHERE IDVersionHorizon = @p0", version)
        Return version
    End Function

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub OpenBringsTheVersionUpToDateStartsTheProgramAndClosesUnlessKeptOpen(mantenerAbierto As Boolean)
        Dim carpeta = "/tmp/act-" & InicioTests.PrepararDatos() & "/Horizon/"
        Dim version = VersionVacia()
        Dim programa = IO.File.ReadAllBytes("Horizon.Principal.exe")
        ' The folder name makes these bytes differ in each run.
        Dim datos = Text.Encoding.UTF8.GetBytes("versión nueva " & carpeta)
        GuardarEnServicio(version, "Horizon.Principal.exe", programa)
        GuardarEnServicio(version, "Horizon.Datos.txt", datos)
        IO.Directory.CreateDirectory(carpeta)
        ' The old text gives a different checksum, so this file is downloaded too.
        IO.File.WriteAllText(carpeta & "Horizon.Datos.txt", "versión vieja")
        Ajustes.MantenerAbierto = mantenerAbierto
        Try
            Using form = InicioTests.Abrir()

                ' The wait ends once Horizon.Principal.log exists in the folder, which the test
                ' also asserts.
                Dim mensajes = Pulsar(form, "btn-open-1", Function(m) IO.File.Exists(carpeta & "Horizon.Principal.log"))

                Assert.Empty(mensajes)
                Assert.Equal(programa, IO.File.ReadAllBytes(carpeta & "Horizon.Principal.exe"))
                Assert.Equal(datos, IO.File.ReadAllBytes(carpeta & "Horizon.Datos.txt"))
                Assert.True(IO.File.Exists(carpeta & "Horizon.Principal.log"))
                ' When MantenerAbierto is False the launcher calls Close, and closing the form
                ' disposes it.
                Assert.Equal(mantenerAbierto, Not form.IsDisposed)
            End Using
        Finally
            Ajustes.Reset()
        End Try
    End Sub

    <Fact>
    Public Sub OpenStartsNothingWhenTheServiceLacksAFileOfTheVersion()
        Dim carpeta = "/tmp/act-" & InicioTests.PrepararDatos() & "/Horizon/"
        Dim version = VersionVacia()
        ' No archivo row has checksum 'no-guardado', so the launcher finds this file missing in
        ' the service.
        Ejecutar(InicioTests.PelmeRia, "INSERT INTO versionhorizonarchivo (IDVersionHorizon, Tipo, Direccion, Nombre, Checksum) VALUES (@p0, 'Horizon', 'Horizon', 'Horizon.Principal.exe', 'no-guardado')", version)
        Using form = InicioTests.Abrir()

            Dim mensajes = Pulsar(form, "btn-open-1", Function(m) m.Any)

            Assert.Contains("El servicio de archivos no tiene Horizon.Principal.exe de la versión", mensajes)
            ' Nothing was downloaded and nothing was started, so the form stays open.
            Assert.False(IO.File.Exists(carpeta & "Horizon.Principal.exe"))
            Assert.False(form.IsDisposed)
        End Using
    End Sub

End Class
