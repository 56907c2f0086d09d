''' <summary>
''' Permite medir el tiempo transcurrido entre instancias
''' </summary>
Public Class MedidorTiempo

    ''' <summary>
    ''' Both timestamps are taken when the instance is created, so the first lap and the total count
    ''' from construction.
    ''' </summary>
    Private _inicio As DateTime = DateTime.Now
    Private _ultimaMedicion As DateTime = DateTime.Now
    Private _logearAPartirDeMS As Integer
    Private _texto As String

    Sub New(pTexto As String, Optional pLogearAPartirDeMS As Integer = 0)
        _logearAPartirDeMS = pLogearAPartirDeMS
        _texto = pTexto
    End Sub

    Public Sub Medir(pTexto As String)

        Dim ahora = DateTime.Now
        ' Each Medir times the lap since the previous Medir, or since construction, and restarts
        ' the lap clock.
        Dim tiempoDesdeUltimaMedida = ahora - _ultimaMedicion
        _ultimaMedicion = ahora

        Dim ms = tiempoDesdeUltimaMedida.TotalMilliseconds
        ' Laps shorter than the threshold are not written; with the default of 0 every lap is
        ' written.
        If ms >= _logearAPartirDeMS Then Trace.WriteLine($"{_texto} {pTexto}: {ms:0} ms")

    End Sub

    Public Sub FinalizarMedida()
        ' Reports time since construction regardless of laps, under the same threshold.
        Dim MSTotal = (DateTime.Now - _inicio)
        If MSTotal.TotalMilliseconds >= _logearAPartirDeMS Then Trace.WriteLine($"{_texto}: {MSTotal.TotalMilliseconds:0} ms en total")
    End Sub

End Class
