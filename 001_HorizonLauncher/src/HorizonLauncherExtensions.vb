' Fluent extension methods register prompt handlers on PelmeRia operations and return the same
' operation, so calls can be chained. The module also holds WinForms helpers: message boxes, a
' status label with a cursor, and a centred "loading" overlay. Two more helpers split a file list
' into downloader files and program files. The UI helpers read the main form and the status label
' from HorizonLauncherAplicacion.Instance, so they need that singleton set up and must run on the
' UI thread.
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports System.Windows.Forms
Imports System.Reflection
Imports PelmeRia.PCL
Imports PelmeRia.PCL.Archivos.V2

Public Module HorizonLauncherExtensions

    <Extension>
    Public Function AddNombreDispositivoPromptHandler(Of T As PelmeRia.PCL.IOperation)(operation As T) As T
        ' The handler answers the device-name prompt with the local machine name and reports
        ' success.
        operation.AddNombreDispositivoPromptHandler(Function(x)
                                                        x.NombreDispositivo = My.Computer.Name
                                                        Return PelmeRia.PCL.HandlePromptResponses.Successful
                                                    End Function)
        Return operation
    End Function

    <Extension>
    Public Function AddHorizonLauncherPromptHandlers(Of T As PelmeRia.PCL.IOperation)(operation As T, pForm As Control) As T
        ' The API key comes from the application singleton, then the device-name, application-name
        ' and version handlers are added through AddWinformsPromptHandlers.
        operation.AddAPIKeyPromptHandler(HorizonLauncherAplicacion.Instance.APIKey)
        AddWinformsPromptHandlers(operation, pForm)
        Return operation
    End Function

    <Extension>
    Public Function AddWinformsPromptHandlers(Of T As PelmeRia.PCL.IOperation)(operation As T, pForm As Control, Optional pTouchUI As Boolean = False) As T
        AddBasicPromptHandlers(operation)
        Return operation
    End Function

    <Extension>
    Public Function AddBasicPromptHandlers(Of T As PelmeRia.PCL.IOperation)(operation As T) As T
        operation.AddNombreDispositivoPromptHandler()
        operation.AddNombreAplicacionPromptHandler()
        operation.AddVersionAplicacionPromptHandler()
        Return operation
    End Function

    Public Sub MostrarMensajeError(ByVal pTexto As String)
        ' Formatting with "{0}" yields the text itself, and a Nothing argument shows as an empty
        ' message.
        MessageBox.Show(String.Format("{0}", pTexto), "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    Public Sub MostrarMensajeInformacion(ByVal pTexto As String)
        MessageBox.Show(String.Format("{0}", pTexto), "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Function MostrarMensajeConfirmar(ByVal pTexto As String, Optional ByVal pCaption As String = "Confirmar", Optional ByVal pRepetirMostrar As Boolean = False) As Boolean
        ' In single mode No is the default button. In repeat mode Cancel is the default, and
        ' Cancel or closing the box shows it again until the user picks Yes or No.
        If Not pRepetirMostrar Then
            Return MessageBox.Show(String.Format("{0}", pTexto), pCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes
        Else
            Do Until False
                Select Case MessageBox.Show(String.Format("{0}", pTexto), pCaption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button3)
                    Case DialogResult.Yes
                        Return True
                    Case DialogResult.No
                        Return False
                End Select
            Loop
        End If
    End Function

    <DebuggerStepThrough()>
    Public Function IsNullOrWhiteSpace(ByVal pString As String) As Boolean
        Return String.IsNullOrWhiteSpace(pString)
    End Function

    <DebuggerStepThrough()>
    Public Function IsNullOrEmpty(ByVal pString As String) As Boolean
        Return String.IsNullOrEmpty(pString)
    End Function

    <DebuggerStepThrough()>
    Public Sub MostrarEstado(Optional ByVal pString As String = "")
        ' Text containing "..." (for example "Descargando...") turns on the wait cursor, while ""
        ' or "Listo" restores the default. DoEvents lets the label repaint during synchronous
        ' work. A Nothing argument throws at Contains.
        HorizonLauncherAplicacion.Instance.LabelEstado.Text = pString
        If pString.Contains("...") Then
            HorizonLauncherAplicacion.Instance.MainForm.Cursor = Cursors.WaitCursor
        Else
            HorizonLauncherAplicacion.Instance.MainForm.Cursor = Cursors.Default
        End If
        Application.DoEvents()
    End Sub

    <Extension>
    Public Sub PopupCargando(pControl As Control, Optional pMensaje As String = Nothing)
        Dim lbEstado As Label = Nothing
        Dim form As Control = pControl
        ' The overlay is always placed on the main form, whatever control was passed in.
        form = HorizonLauncherAplicacion.Instance.MainForm
        For Each temp As Control In form.Controls
            ' The Tag marks the overlay label, so later calls reuse it instead of adding another.
            ' Only direct children of the form are searched.
            If TypeOf temp Is Label AndAlso temp.Tag = "lbEstado" Then
                lbEstado = CType(temp, Label)
                Exit For
            End If
        Next
        If lbEstado Is Nothing Then
            lbEstado = New Label
            lbEstado.Tag = "lbEstado"
            lbEstado.Parent = form
            lbEstado.Font = New Font(lbEstado.Font.FontFamily, 20)
            lbEstado.AutoSize = True
            form.Controls.Add(lbEstado)
            ' The recentring handler is attached once, when the label is created, so it keeps the
            ' label centred when the form is resized.
            Dim reubicarLB = Sub(s As Object, ev As EventArgs)
                                 ' Example: a form of 800x600 with a label of 200x40 puts the
                                 ' label at (400-100, 300-20) = (300, 280).
                                 lbEstado.Location = New Point(Math.Round(form.Width / 2) - Math.Round(lbEstado.Width / 2), Math.Round(form.Height / 2) - Math.Round(lbEstado.Height / 2))
                             End Sub
            AddHandler form.SizeChanged, reubicarLB
        End If
        lbEstado.Text = pMensaje
        ' The label's Text is tested because an empty or Nothing message both read back as empty.
        ' That case re-enables the form, while any other text locks it.
        If String.IsNullOrEmpty(lbEstado.Text) Then
            form.Enabled = True
            form.Cursor = Cursors.Default
        Else
            form.Enabled = False
            form.Cursor = Cursors.WaitCursor
        End If
        ' The label is recentred here because AutoSize has just changed its width to fit the new
        ' text.
        lbEstado.Location = New Point(Math.Round(form.Width / 2) - Math.Round(lbEstado.Width / 2), Math.Round(form.Height / 2) - Math.Round(lbEstado.Height / 2))
        lbEstado.BringToFront()
        Application.DoEvents()
    End Sub

    Public Function ArchivosDescargador(pArchivos As List(Of Archivo)) As List(Of Archivo)
        Dim archivosAActualizar As New List(Of Archivo)
        For Each f As Archivo In pArchivos
            ' Names must match exactly and with the same case. ArchivosPrograma keeps the
            ' complement, so the two lists split the input and keep its order.
            If {"PelmeRiaDescargador.exe", "PelmeRiaDescargador.exe.config", "PelmeRiaDescargador.pdb", "PelmeRiaDescargador.xml"}.Contains(f.Nombre) Then
                archivosAActualizar.Add(f)
            End If
        Next
        Return archivosAActualizar
    End Function

    Public Function ArchivosPrograma(pArchivos As List(Of Archivo)) As List(Of Archivo)
        Dim archivosAActualizar As New List(Of Archivo)
        For Each f As Archivo In pArchivos
            If Not {"PelmeRiaDescargador.exe", "PelmeRiaDescargador.exe.config", "PelmeRiaDescargador.pdb", "PelmeRiaDescargador.xml"}.Contains(f.Nombre) Then
                archivosAActualizar.Add(f)
            End If
        Next
        Return archivosAActualizar
    End Function

End Module
