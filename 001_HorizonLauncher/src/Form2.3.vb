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
    ''' Every service call goes to the address the settings name.
    ''' </summary>
    Private Async Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        HorizonLauncherAplicacion.Instance.MainForm = Me
        HorizonLauncherAplicacion.Instance.LabelEstado = LabelEstado
        LeerAjustes()
        PelmeRiaPCLConfiguration.Instance.ConexionPelmeRiaOperacionV1 = My.Settings.ServicioPelmeRia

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
        End If
    End Sub

    ''' <summary>
    ''' The value of the page's input; the script answers it as a JSON string.
    ''' </summary>
    Private Async Function ValorEntrada(id As String) As Task(Of String)
        Return JToken.Parse(Await WebView21.ExecuteScriptAsync($"document.getElementById('{id}').value")).ToString()
    End Function

End Class
