''' <summary>
''' Representa un número de comprobante para un RUC
''' </summary>
Public Class NumeroComprobante13Digitos

    Public Property Establecimiento As String

    Public Property PuntoExpedicion As String

    Public Property NumeroComprobante As String

    ''' <summary>
    ''' Devuelve el número con el formato [EST] [PCT] [COMP]
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property NumeroCombinadoConFormato As String
        Get
            Return String.Format("{0} {1} {2}", Establecimiento, PuntoExpedicion, NumeroComprobante)
        End Get
    End Property

    ''' <summary>
    ''' Devuelve el número con el formato [EST]-[PCT]-[COMP]
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property NumeroCombinadoConGuiones As String
        Get
            Return String.Format("{0}-{1}-{2}", Establecimiento, PuntoExpedicion, NumeroComprobante)
        End Get
    End Property

    ''' <summary>
    ''' Devuelve el número combinado
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property NumeroCombinado As Long
        Get
            ' Leading zeros are lost. For example, 001-002-0000345 gives 10020000345. Thirteen
            ' digits always fit in a Long.
            Return Convert.ToInt64(String.Format("{0}{1}{2}", Establecimiento, PuntoExpedicion, NumeroComprobante))
        End Get
    End Property

    ''' <summary>
    ''' Crea una nueva instancia de <see cref="NumeroComprobante13Digitos"/>
    ''' </summary>
    ''' <param name="pNumeroComprobante">Número de comprobante</param>
    Public Sub New(pNumeroComprobante As String)
        ' Accepts either "EST-PCT-COMP" or a plain string of 11 to 13 digits. Both end as 13
        ' digits split 3/3/7.
        If pNumeroComprobante.Contains("-") Then

            Dim numero = ""
            ' Fewer than three hyphen parts make Split(...)(2) throw IndexOutOfRangeException.
            numero = String.Format("{0}{1}", pNumeroComprobante.Split("-")(2), numero)
            ' Each part is padded as it is added from the right: the receipt to 7 digits, with the
            ' point to 10, with the establishment to 13, so "1-2-345" gives "001-002-0000345".
            While numero.Length < 7
                numero = String.Format("0{0}", numero)
            End While
            numero = String.Format("{0}{1}", pNumeroComprobante.Split("-")(1), numero)
            While numero.Length < 10
                numero = String.Format("0{0}", numero)
            End While
            numero = String.Format("{0}{1}", pNumeroComprobante.Split("-")(0), numero)
            While numero.Length < 13
                numero = String.Format("0{0}", numero)
            End While

            Establecimiento = numero.Substring(0, 3)
            PuntoExpedicion = numero.Substring(3, 3)
            NumeroComprobante = numero.Substring(6, 7)

        Else

            Dim Numero As Long
            If Not Long.TryParse(pNumeroComprobante, Numero) Then
                Throw New Exception(String.Format("Número comprobante inválido: {0}", pNumeroComprobante))
            End If

            ' Only 11 to 13 characters are accepted. Shorter input is padded with zeros on the
            ' left, e.g. "10020000345" becomes 001, 002, 0000345.
            If pNumeroComprobante.Length < 11 Then
                Throw New Exception(String.Format("Número comprobante inválido: {0}", pNumeroComprobante))
            ElseIf pNumeroComprobante.Length > 13 Then
                Throw New Exception(String.Format("Número comprobante inválido: {0}", pNumeroComprobante))
            End If

            While pNumeroComprobante.Length < 13
                pNumeroComprobante = String.Format("0{0}", pNumeroComprobante)
            End While

            Establecimiento = pNumeroComprobante.Substring(0, 3)
            PuntoExpedicion = pNumeroComprobante.Substring(3, 3)
            NumeroComprobante = pNumeroComprobante.Substring(6, 7)
        End If


    End Sub

    Public Overrides Function ToString() As String
        Return NumeroCombinadoConGuiones
    End Function

End Class
