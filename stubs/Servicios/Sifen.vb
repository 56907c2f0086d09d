' Stand-in for the tax office's servers, which can't be had: SIFEN's queries of a RUC and of an
' electronic document (SOAP, answered from sifen-rucs.csv and the sifen-de folder, a CDC's XML in
' <CDC>.xml) and the published list of RUCs (rucs.txt), all from this host's own small data.
Imports System.Xml.Linq

Module Sifen
    Private ReadOnly Ns As XNamespace = "http://ekuatia.set.gov.py/sifen/xsd"
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

    Function Ruta(nombre As String) As String
        Return IO.Path.Combine(AppContext.BaseDirectory, nombre)
    End Function

    Private Function EnSobre(cuerpo As XElement) As String
        Return New XDocument(New XElement(Soap + "Envelope", New XElement(Soap + "Body", cuerpo))).ToString()
    End Function

    Private Function Dato(sobre As String, nombre As String) As String
        Return XDocument.Parse(sobre).Descendants(Ns + nombre).Single().Value
    End Function

    ''' <summary>
    ''' 0502 with the taxpayer when the number is in sifen-rucs.csv (RUC; name; state code; state;
    ''' electronic invoicing), otherwise 0500.
    ''' </summary>
    Function ConsultaRUC(sobre As String) As String
        Dim numero = Dato(sobre, "dRUCCons")
        Dim fila = IO.File.ReadAllLines(Ruta("sifen-rucs.csv")).Skip(1).Select(Function(l) l.Split(";"c)).FirstOrDefault(Function(c) c(0) = numero)
        Dim respuesta As New XElement(Ns + "rResEnviConsRUC",
            New XElement(Ns + "dCodRes", If(fila Is Nothing, "0500", "0502")), New XElement(Ns + "dMsgRes", If(fila Is Nothing, "RUC inexistente", "RUC encontrado")))
        If fila IsNot Nothing Then
            respuesta.Add(New XElement(Ns + "xContRUC", New XElement(Ns + "dRUCCons", fila(0)), New XElement(Ns + "dRazCons", fila(1)),
                New XElement(Ns + "dCodEstCons", fila(2)), New XElement(Ns + "dDesEstCons", fila(3)), New XElement(Ns + "dRUCFactElec", fila(4))))
        End If
        Return EnSobre(respuesta)
    End Function

    ''' <summary>
    ''' 0422 with the XML of sifen-de/&lt;CDC&gt;.xml when there is one, otherwise 0420.
    ''' </summary>
    Function ConsultaDE(sobre As String) As String
        Dim archivo = Ruta(IO.Path.Combine("sifen-de", Dato(sobre, "dCDC") & ".xml"))
        Dim respuesta As New XElement(Ns + "rEnviConsDeResponse",
            New XElement(Ns + "dCodRes", If(IO.File.Exists(archivo), "0422", "0420")), New XElement(Ns + "dMsgRes", If(IO.File.Exists(archivo), "CDC encontrado", "CDC inexistente")))
        If IO.File.Exists(archivo) Then respuesta.Add(New XElement(Ns + "xContenDE", IO.File.ReadAllText(archivo)))
        Return EnSobre(respuesta)
    End Function
End Module
