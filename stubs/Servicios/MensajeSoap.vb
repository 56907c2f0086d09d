Imports System.Xml
Imports SoapCore

''' <summary>
''' The host's replies as SoapCore writes them but for the texts' carriage returns: SoapCore's
''' writer turns every line end into this system's (LF), and a CR survives XML only as a character
''' reference. The body is written first with each CR as one, then handed on as it is.
''' </summary>
Public Class MensajeSoap
    Inherits CustomMessage

    Protected Overrides Sub OnWriteBodyContents(writer As XmlDictionaryWriter)
        Dim cuerpo As New IO.StringWriter
        Using escritor = XmlDictionaryWriter.CreateDictionaryWriter(XmlWriter.Create(cuerpo, New XmlWriterSettings With {
                .ConformanceLevel = ConformanceLevel.Fragment, .NewLineHandling = NewLineHandling.Entitize}))
            MyBase.OnWriteBodyContents(escritor)
        End Using
        writer.WriteRaw(cuerpo.ToString)
    End Sub

End Class
