Imports PelmeRia.PCL.Principal.V1

''' <summary>
''' The directory of services a client program asks the host for, and the utilities the library's
''' jobs rest on.
''' </summary>
<Collection("Principal V1")>
Public Class UtilidadesTests

    <Fact>
    Public Async Function TheHostGivesItsOwnServicesAddressesAndTheCallerKeepsThem() As Task
        ' The shared value is cleared after configuring, so the final Same check can only pass if
        ' this request set it.
        PrincipalTests.Configurar()
        Aplicacion.InformacionGlobal = Nothing
        ' The environment variable wins when it is set. Otherwise the local host on port 5080 is
        ' used, the same host and port the expected Principal address carries.
        Utilidades.V1.Configuracion.Conexion = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_UTILIDADES"), "http://127.0.0.1:5080/Utilidades/V1/UtilidadesService.svc")

        Dim respuesta = Await New Utilidades.V1.ObtenerInformacionGlobalSolicitud().Ejecutar(False)

        Assert.Equal("http://127.0.0.1:5080/Principal/V1/PrincipalService.svc", respuesta.InformacionGlobal.DireccionPrincipalV1)
        ' Same compares references, so the caller keeps the very object the response carries, not
        ' a copy of its values.
        Assert.Same(respuesta.InformacionGlobal, Aplicacion.InformacionGlobal)
    End Function

    ''' <summary>
    ''' Collects what MedidorTiempo reports.
    ''' </summary>
    Private Class Registro
        Inherits TraceListener
        ''' <summary>
        ''' Write and WriteLine each add one entry, so the count below reflects calls, not text
        ''' lines.
        ''' </summary>
        Public ReadOnly Lineas As New List(Of String)
        Public Overrides Sub Write(message As String)
            Lineas.Add(message)
        End Sub
        Public Overrides Sub WriteLine(message As String)
            Lineas.Add(message)
        End Sub
    End Class

    <Fact>
    Public Sub TextsAreEncryptedAndReadBackAndNumbersMonthsRangesAndTimesAreKept()
        ' Key and initialization vector are set before encrypting; decryption below relies on the
        ' same values still being in place.
        EncriptacionTexto.Clave = "clave de prueba"
        EncriptacionTexto.ClaveInicializacion = "vector"
        Dim cifrado = EncriptacionTexto.Encriptar("contraseña-BD-123")
        Assert.NotEqual("contraseña-BD-123", cifrado)
        Assert.Equal("contraseña-BD-123", EncriptacionTexto.DesEncriptar(cifrado))

        ' Each part of the dashed form is padded, 1 to 001, 2 to 002 and 123 to 0000123, and the
        ' undashed text is read as the number 10020000123.
        Assert.Equal(("001-002-0000123", 10020000123L), (New NumeroComprobante13Digitos("1-2-123").NumeroCombinadoConGuiones, New NumeroComprobante13Digitos("10020000123").NumeroCombinado))
        Dim mes As New AnioMes(2026, 11)
        ' The call changes mes itself: November 2026 plus three months is February 2027, whose
        ' last day is the 28th.
        mes.AddMonths(3)
        Assert.Equal((2027, 2, New Date(2027, 2, 28)), (mes.Anio, mes.Mes, mes.Fin.Date))
        ' Both ends count: the 30th and 31st of December and the 1st of January make 3 dates.
        Assert.Equal(3, New RangoFechas(New Date(2026, 12, 30), New Date(2027, 1, 1)).Fechas.Count)
        Assert.Equal({4, 5, 6}, New RangoIntegers(4, 6).ObtenerNumeros)

        Dim registro As New Registro
        ' The listener is removed in Finally, so later tests never write into it even when
        ' measuring throws.
        Trace.Listeners.Add(registro)
        Try
            Dim medidor As New MedidorTiempo("Carga")
            medidor.Medir("lectura")
            medidor.FinalizarMedida()
        Finally
            Trace.Listeners.Remove(registro)
        End Try
        ' Two entries are expected from the two calls. The first starts with the name given to the
        ' constructor, then the label given to Medir.
        Assert.Equal(2, registro.Lineas.Count)
        Assert.StartsWith("Carga lectura:", registro.Lineas(0))
    End Sub

End Class
