Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Win32
Imports Newtonsoft.Json.Linq
Imports PelmeRia.PCL

Partial Public Class Form2

    Private _lastUpdated As Date

    <STAThread>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New Form2)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Every service call goes to the address the settings name. The load runs once the window is
    ''' shown: under Mono a form disabled (PopupCargando) before it is first shown takes no input again.
    ''' </summary>
    Private Async Sub Form2_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HorizonLauncherAplicacion.Instance.MainForm = Me
        HorizonLauncherAplicacion.Instance.LabelEstado = LabelEstado
        LeerAjustes()
        PelmeRiaPCLConfiguration.Instance.ConexionPelmeRiaOperacionV1 = My.Settings.ServicioPelmeRia
        ' The file service's requests hand their failures to the caller, which shows them.
        Archivos.V2.Configuracion.Conexion = My.Settings.ServicioArchivos
        Principal.V1.Aplicacion.ExcepcionHandler = Function(solicitud, ex, sync) Task.FromException(Of Boolean)(ex)

        Await WebView21.EnsureCoreWebView2Async()
        AddHandler WebView21.CoreWebView2.WebMessageReceived, AddressOf WebView21_WebMessageReceived
        Await Conectar()
    End Sub

    ''' <summary>
    ''' The page shows the settings from HorizonLauncherAplicacion.
    ''' </summary>
    Private Sub LeerAjustes()
        HorizonLauncherAplicacion.Instance.Servidor = My.Settings.Servidor
        HorizonLauncherAplicacion.Instance.Puerto = My.Settings.Puerto
        HorizonLauncherAplicacion.Instance.BaseDatosPrincipal = My.Settings.BaseDatosPrincipal
        HorizonLauncherAplicacion.Instance.MantenerAbierto = My.Settings.MantenerAbierto
    End Sub

    ''' <summary>
    ''' Loads the data and renders the page; a fault is shown to the user.
    ''' </summary>
    Private Async Function Conectar() As Task
        Try
            Await AplicarConexion(Sub(m) Me.PopupCargando(m))
        Catch ex As Exception
            MostrarMensajeError(ex.Message)
        Finally
            Me.PopupCargando(Nothing)
            MostrarEstado()
        End Try
    End Function

    ''' <summary>
    ''' HTML-encodes the text and bolds a leading label: "Ventas: nuevo filtro" gives
    ''' "&lt;strong&gt;Ventas:&lt;/strong&gt; nuevo filtro".
    ''' </summary>
    Private Function FormatLeadingLabelBold(texto As String) As String
        Dim primeraPalabra = texto.Split({" "}, StringSplitOptions.None)(0)
        If Not primeraPalabra.EndsWith(":") Then Return System.Net.WebUtility.HtmlEncode(texto)
        Return $"<strong>{System.Net.WebUtility.HtmlEncode(primeraPalabra)}</strong>{System.Net.WebUtility.HtmlEncode(texto.Substring(primeraPalabra.Length))}"
    End Function

    ''' <summary>
    ''' The page posts objects: {type, id}. N in btn-open-N is the program's place in the list; the
    ''' remote-help card comes after the programs.
    ''' </summary>
    Private Async Sub WebView21_WebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs)
        Dim mensaje = JObject.Parse(e.WebMessageAsJson)
        Dim id As String = mensaje("id")
        Dim programas = HorizonLauncherAplicacion.Instance.ClienteProgramaList.ConvertNullToEmptyList()
        Dim numero = CInt(Val(id.Split("-"c).Last))
        If id = "btn-apply" Then
            My.Settings.Servidor = Await ValorEntrada("server")
            My.Settings.Puerto = Await ValorEntrada("port")
            My.Settings.BaseDatosPrincipal = Await ValorEntrada("db")
            My.Settings.Save()
            LeerAjustes()
            Await Conectar()
        ElseIf id = "keepOpen" Then
            HorizonLauncherAplicacion.Instance.MantenerAbierto = Not HorizonLauncherAplicacion.Instance.MantenerAbierto
            My.Settings.MantenerAbierto = HorizonLauncherAplicacion.Instance.MantenerAbierto
            My.Settings.Save()
        ElseIf id.StartsWith("btn-options-") Then
            Await WebView21.ExecuteScriptAsync($"document.getElementById('mnu-options-{numero}').style.display = 'block'")
        ElseIf id.StartsWith("btn-restablecer-disenio-") Then
            Dim nombre = programas(numero - 1).Nombre
            Registry.CurrentUser.DeleteSubKeyTree($"Software\Horizon Systems\{nombre}", False)
            MostrarMensajeInformacion($"Se restableció el diseño de {nombre}")
        ElseIf id = $"btn-open-{programas.Count + 1}" Then
            Dim programa = IO.Path.Combine(HorizonLauncherAplicacion.Instance.DireccionCarpetaActualizaciones.ConvertNullToEmpty, "HorizonConnect.exe")
            If Not IO.File.Exists(programa) Then
                MostrarMensajeError($"No se encontró la ayuda remota en {programa}")
            Else
                Process.Start(programa)
            End If
        ElseIf id.StartsWith("btn-open-") Then
            Await AbrirPrograma(numero)
        End If
    End Sub

    ''' <summary>
    ''' Brings the update folder up to the version's files, fetching each missing or changed one
    ''' from the file service (the downloader's own files first), then starts Horizon Systems and
    ''' closes unless the portal is to stay open. A file the service doesn't hold starts nothing.
    ''' The file service is called synchronously on a worker thread: under Mono a Task-based WCF
    ''' operation whose name doesn't end in Async never completes.
    ''' </summary>
    Private Async Function AbrirPrograma(numero As Integer) As Task
        Dim carpeta = HorizonLauncherAplicacion.Instance.DireccionCarpetaActualizaciones.ConvertNullToEmpty
        Dim version = HorizonLauncherAplicacion.Instance.VersionHorizonArchivoList.ConvertNullToEmptyList
        Dim ruta = Function(f As VersionHorizonArchivoEnActualizarViewV1) IO.Path.Combine(carpeta, f.Direccion.ConvertNullToEmpty, f.Nombre)
        Dim pendientes = version.Where(Function(f) Not IO.File.Exists(ruta(f)) OrElse PelmeRiaPCLUtilidades.CalcularMD5Checksum(ruta(f)) <> f.Checksum).ToList
        Try
            Dim archivos As New List(Of Archivos.V2.Archivo)
            If pendientes.Any Then
                Dim consulta = New Archivos.V2.ObtenerArchivosSolicitud With {.Nombres = pendientes.Select(Function(f) f.Nombre).ToList,
                                                                              .Checksums = pendientes.Select(Function(f) f.Checksum).ToList}
                archivos = (Await Task.Run(Function() consulta.Ejecutar(True))).Archivos
            End If
            Dim faltante = pendientes.FirstOrDefault(Function(f) Not archivos.Any(Function(a) a.Nombre = f.Nombre AndAlso a.Checksum = f.Checksum))
            If faltante IsNot Nothing Then
                MostrarMensajeError($"El servicio de archivos no tiene {faltante.Nombre} de la versión")
                Return
            End If
            Dim descargas = ArchivosDescargador(archivos).Concat(ArchivosPrograma(archivos)).ToList
            For i = 0 To descargas.Count - 1
                Dim archivo = descargas(i)
                Await MostrarProgreso(numero, $"Descargando {archivo.Nombre}...", 100 * i \ descargas.Count)
                Dim consultaPartes = New Archivos.V2.ObtenerParteArchivosSolicitud(True) With {.IDArchivos = {archivo.ID}.ToList}
                Dim partes = (Await Task.Run(Function() consultaPartes.Ejecutar(True))).ParteArchivos
                Dim bytes = partes.OrderBy(Function(p) p.Orden).SelectMany(Function(p) p.Bytes).ToArray
                For Each f In pendientes.Where(Function(x) x.Nombre = archivo.Nombre AndAlso x.Checksum = archivo.Checksum)
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ruta(f)))
                    IO.File.WriteAllBytes(ruta(f), bytes)
                Next
            Next
            Await MostrarProgreso(numero, "Actualizado", 100)
        Catch ex As Exception
            MostrarMensajeError(ex.Message)
            Return
        Finally
            MostrarEstado()
        End Try
        Dim principal = version.FirstOrDefault(Function(f) f.Nombre = "Horizon.Principal.exe")
        Dim programa = If(principal IsNot Nothing, ruta(principal), IO.Path.Combine(carpeta, "Horizon.Principal.exe"))
        If Not IO.File.Exists(programa) Then
            MostrarMensajeError($"No se encontró el programa en {programa}")
            Return
        End If
        Process.Start(programa)
        If Not HorizonLauncherAplicacion.Instance.MantenerAbierto Then Close()
    End Function

    ''' <summary>
    ''' The step on program card N (status-N, progress-bar-N) and in the status label.
    ''' </summary>
    Private Async Function MostrarProgreso(numero As Integer, texto As String, porcentaje As Integer) As Task
        MostrarEstado(texto)
        Await WebView21.ExecuteScriptAsync($"document.getElementById('status-{numero}').innerText = {Newtonsoft.Json.JsonConvert.ToString(texto)}; " &
                                           $"document.getElementById('progress-bar-{numero}').style.width = '{porcentaje}%'")
    End Function

    ''' <summary>
    ''' The value of the page's input; the script answers it as a JSON string.
    ''' </summary>
    Private Async Function ValorEntrada(id As String) As Task(Of String)
        Return JToken.Parse(Await WebView21.ExecuteScriptAsync($"document.getElementById('{id}').value")).ToString()
    End Function

End Class
