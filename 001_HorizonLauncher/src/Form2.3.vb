Imports Microsoft.Web.WebView2.Core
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
    ''' The page reads the settings from HorizonLauncherAplicacion, and every service call goes to
    ''' the address the settings name.
    ''' </summary>
    Private Async Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        HorizonLauncherAplicacion.Instance.MainForm = Me
        HorizonLauncherAplicacion.Instance.LabelEstado = LabelEstado
        HorizonLauncherAplicacion.Instance.Servidor = My.Settings.Servidor
        HorizonLauncherAplicacion.Instance.Puerto = My.Settings.Puerto
        HorizonLauncherAplicacion.Instance.BaseDatosPrincipal = My.Settings.BaseDatosPrincipal
        HorizonLauncherAplicacion.Instance.MantenerAbierto = My.Settings.MantenerAbierto
        PelmeRiaPCLConfiguration.Instance.ConexionPelmeRiaOperacionV1 = My.Settings.ServicioPelmeRia

        Await WebView21.EnsureCoreWebView2Async()
        AddHandler WebView21.CoreWebView2.WebMessageReceived, AddressOf WebView21_WebMessageReceived
        Await Conectar()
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
    ''' The page posts objects: {type, id}.
    ''' </summary>
    Private Sub WebView21_WebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs)
        Dim mensaje = JObject.Parse(e.WebMessageAsJson)
        Dim id As String = mensaje("id")
        Select Case id
        End Select
    End Sub

End Class
