' Stand-in for the Edge WebView2 control, which is Windows-only: no JavaScript engine and no HTML
' layout. Only the members the launcher uses. A page loaded with NavigateToString is shown as
' WinForms controls: its text inputs (by id, with their values) and every element that the page
' script posts from (buttons, the checkbox, menu items). Clicking one raises WebMessageReceived
' with the JSON the page script would post. Below them, the page's text without its markup. The last
' page's HTML stays in Html, for a browser.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Global.Microsoft.Web.WebView2.Core

    Public Class CoreWebView2
        Public Event WebMessageReceived As EventHandler(Of CoreWebView2WebMessageReceivedEventArgs)

        Friend Sub Publicar(sender As Object, json As String)
            RaiseEvent WebMessageReceived(sender, New CoreWebView2WebMessageReceivedEventArgs(json))
        End Sub
    End Class

    Public Class CoreWebView2WebMessageReceivedEventArgs
        Inherits EventArgs

        Public Sub New(json As String)
            WebMessageAsJson = json
        End Sub

        Public ReadOnly Property WebMessageAsJson As String
    End Class

End Namespace

Namespace Global.Microsoft.Web.WebView2.WinForms

    Public Class WebView2
        Inherits FlowLayoutPanel

        Public Sub New()
            AutoScroll = True
        End Sub

        Public ReadOnly Property CoreWebView2 As Microsoft.Web.WebView2.Core.CoreWebView2

        ''' <summary>
        ''' The last page given to NavigateToString.
        ''' </summary>
        Public ReadOnly Property Html As String

        Public Function EnsureCoreWebView2Async() As Task
            If _CoreWebView2 Is Nothing Then _CoreWebView2 = New Microsoft.Web.WebView2.Core.CoreWebView2
            Return Task.CompletedTask
        End Function

        Public Sub NavigateToString(html As String)
            _Html = html
            Controls.Clear()
            For Each m As Match In Regex.Matches(html, "<input\b[^>]*>")
                Dim id = Atributo(m.Value, "id")
                If id Is Nothing OrElse Atributo(m.Value, "type") = "checkbox" Then Continue For
                Controls.Add(New Label With {.Text = If(Etiqueta(id), id), .AutoSize = True})
                Controls.Add(New TextBox With {.Name = id, .Text = If(Atributo(m.Value, "value"), ""), .Width = 200})
            Next
            Dim vistos As New HashSet(Of String)
            For Each m As Match In Regex.Matches(html, "postMessage\(\{\s*type:\s*'(\w+)',\s*id:\s*'([^']+)'\s*\}\)")
                Dim tipo = m.Groups(1).Value, id = m.Groups(2).Value
                If Not vistos.Add(id) Then Continue For
                Dim json = $"{{""type"":""{tipo}"",""id"":""{id}""}}"
                Dim control As ButtonBase
                If tipo = "CheckBoxClicked" Then
                    control = New CheckBox With {.Text = If(Etiqueta(id), id), .Checked = Regex.IsMatch(html, $"<input id=""{Regex.Escape(id)}""[^>]*\bchecked")}
                Else
                    control = New Button With {.Text = $"{Texto(id)} ({id})"}
                End If
                control.Name = id
                control.AutoSize = True
                AddHandler control.Click, Sub() _CoreWebView2.Publicar(Me, json)
                Controls.Add(control)
            Next
            Dim pagina = Regex.Replace(html, "<!--.*?-->|<(script|style)\b.*?</\1>", "", RegexOptions.Singleline)
            pagina = Net.WebUtility.HtmlDecode(Regex.Replace(pagina, "<[^>]*>", " "))
            Dim lineas = pagina.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Trim).Where(Function(l) l <> "")
            Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Width = 900, .Height = 500,
                                           .Text = String.Join(vbCrLf, lineas)})
        End Sub

        ''' <summary>
        ''' Answers document.getElementById('x').value from the shown inputs, as a JSON string; any
        ''' other script answers null.
        ''' </summary>
        Public Function ExecuteScriptAsync(script As String) As Task(Of String)
            Dim m = Regex.Match(script, "^document\.getElementById\('([^']+)'\)\.value$")
            Dim entrada = If(m.Success, TryCast(Controls(m.Groups(1).Value), TextBox), Nothing)
            If entrada IsNot Nothing Then
                Return Task.FromResult(Newtonsoft.Json.JsonConvert.SerializeObject(entrada.Text))
            End If
            Return Task.FromResult("null")
        End Function

        Private Shared Function Atributo(etiquetaHtml As String, nombre As String) As String
            Dim m = Regex.Match(etiquetaHtml, $"\b{nombre}=""([^""]*)""")
            Return If(m.Success, Net.WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
        End Function

        Private Function Etiqueta(id As String) As String
            Dim m = Regex.Match(_Html, $"<label for=""{Regex.Escape(id)}"">([^<]*)<")
            Return If(m.Success, Net.WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
        End Function

        Private Function Texto(id As String) As String
            Dim m = Regex.Match(_Html, $"id=""{Regex.Escape(id)}""[^>]*>([^<]*)<")
            Return If(m.Success, Net.WebUtility.HtmlDecode(m.Groups(1).Value).Trim, id)
        End Function
    End Class

End Namespace
