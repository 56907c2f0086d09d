<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        Me.LabelEstado = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'WebView21
        '
        Me.WebView21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView21.Name = "WebView21"
        '
        'LabelEstado
        '
        Me.LabelEstado.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LabelEstado.Name = "LabelEstado"
        Me.LabelEstado.Size = New System.Drawing.Size(1000, 22)
        '
        'Form2
        '
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.WebView21)
        Me.Controls.Add(Me.LabelEstado)
        Me.Name = "Form2"
        Me.Text = "Horizon Launcher"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents WebView21 As Microsoft.Web.WebView2.WinForms.WebView2
    Friend WithEvents LabelEstado As System.Windows.Forms.Label
End Class
