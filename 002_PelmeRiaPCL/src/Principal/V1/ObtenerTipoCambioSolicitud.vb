' Answers an exchange-rate request for one currency and date. Ejecutar either forwards the request
' over a service channel, when the connection setting is a web address, or runs Procesar locally.
' Procesar returns the stored TipoCambio for that currency and day if one exists. Otherwise it
' downloads the configured quotes page, scrapes the buy and sell values from that month's table,
' saves the result and returns it. Any exception goes to the exception handler, which decides
' whether the whole call is rerun or an empty response is returned.
Imports System.Net
Imports System.Runtime.Serialization

Namespace Principal.V1

    <DataContract>
    Public Class ObtenerTipoCambioSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)>
        Public Property Moneda As String

        <DataMember(Order:=101)>
        Public Property Fecha As Date

        Public Sub New(ByVal moneda As String, ByVal fecha As Date)
            Me.Moneda = moneda
            Me.Fecha = fecha
        End Sub

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Reads from the database first, so the page is only downloaded and parsed when no row
        ''' exists, and the saved row serves later requests for the same currency and day.
        ''' </summary>
        Private Async Function Procesar(ByVal sync As Boolean) As Task(Of ObtenerTipoCambioRespuesta)
            Using con As New MySql.Data.MySqlClient.MySqlConnection(ObtenerConexion)
                con.Open()
                Try
                    ' Only the date part of Fecha is used as a filter, so any time of day maps to
                    ' the same stored row.
                    Dim tipoCambio = (Await Principal.V1.TipoCambio.BuscarTodos(con, sync, Nothing, Nothing, {Me.Moneda}, {Me.Fecha.Date})).FirstOrDefault
                    If tipoCambio Is Nothing Then
                        Dim webClient As New WebClient
                        Dim result As String = webClient.DownloadString(PrincipalConfiguracion.DireccionCotizaciones)
                        Dim year As String = Me.Fecha.Year
                        Dim month As String = ""
                        ' The Spanish month name and year build the heading text that marks the
                        ' month's section in the downloaded page.
                        Select Case Fecha.Month
                            Case 1
                                month = "Enero"
                            Case 2
                                month = "Febrero"
                            Case 3
                                month = "Marzo"
                            Case 4
                                month = "Abril"
                            Case 5
                                month = "Mayo"
                            Case 6
                                month = "Junio"
                            Case 7
                                month = "Julio"
                            Case 8
                                month = "Agosto"
                            Case 9
                                month = "Septiembre"
                            Case 10
                                month = "Octubre"
                            Case 11
                                month = "Noviembre"
                            Case 12
                                month = "Diciembre"
                        End Select
                        ' Takes the text after the second occurrence of this month's heading, up
                        ' to the next "Tipos de cambios del mes de" heading, which is that month's
                        ' table.
                        Dim result2 As String = result.Split({$"Tipos de cambios del mes de {month} {year}"}, StringSplitOptions.None)(2).Split({"Tipos de cambios del mes de"}, StringSplitOptions.None)(0)
                        Dim result2Split As String() = result2.Split({"<td align=""center"" colspan=""2"">"}, StringSplitOptions.None)
                        Dim monedasList As New List(Of String)
                        ' Starts at 1 because element 0 is the text before the first header cell,
                        ' so list positions match the currency columns in order.
                        For i = 1 To result2Split.Length - 1
                            Dim parseado As String = result2Split(i).Split({"</td>"}, StringSplitOptions.None)(0).Replace("&Oacute;", "Ó").Replace("Ã""", "Ó")
                            ' Any six-character name beginning with "D" and ending with "LAR"
                            ' becomes "DÓLAR", so the lookup below finds it however the accented
                            ' letter arrived.
                            If parseado.StartsWith("D") AndAlso parseado.EndsWith("LAR") AndAlso parseado.Length = 6 Then
                                parseado = "DÓLAR"
                            End If
                            monedasList.Add(parseado)
                        Next
                        Dim monedaIndex As Integer = -1
                        Select Case Me.Moneda
                            Case "USD"
                                monedaIndex = monedasList.IndexOf("DÓLAR")
                        End Select
                        ' The day is padded to two digits, so day 5 matches the cell text "05".
                        ' With no match the split gives a single element and the request fails.
                        Dim result3 As String() = result2.Split({$"<td align=""center"">{Me.Fecha.Day:00}</td>"}, StringSplitOptions.None)
                        If result3.Count < 2 Then
                            Throw FaultException("Día no encontrado")
                        End If
                        ' Each currency takes two cells in the row after the day cell: buy at 1 +
                        ' 2·index and sell at 2 + 2·index. Index 0 reads cells 1 and 2, and index
                        ' 1 reads cells 3 and 4.
                        Dim result4 = result3(1).Split({"<td align=""center"">", "<td align=""text-align: center;"">"}, StringSplitOptions.None)(1 + (2 * monedaIndex)).Split({"</td>"}, StringSplitOptions.None)(0)
                        Dim result5 = result3(1).Split({"<td align=""center"">", "<td align=""text-align: center;"">"}, StringSplitOptions.None)(2 + (2 * monedaIndex)).Split({"</td>"}, StringSplitOptions.None)(0)
                        ' Dots are removed before conversion, so "7.150" is converted from "7150".
                        tipoCambio = New TipoCambio With {
                            .TipoCambioCompra = Convert.ToDecimal(result4.Replace(".", "")),
                            .TipoCambioVenta = Convert.ToDecimal(result5.Replace(".", "")),
                            .Moneda = Me.Moneda,
                            .Fecha = Me.Fecha.Date
                        }
                        Await tipoCambio.Guardar(con, sync)
                    End If
                    Return New ObtenerTipoCambioRespuesta(tipoCambio)
                Catch ex As Exception
                    Throw
                Finally
                    con.Close()
                End Try
            End Using
        End Function

        ''' <summary>
        ''' The sync flag is passed to every step, so the same path serves both blocking and awaited
        ''' calls.
        ''' </summary>
        Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of ObtenerTipoCambioRespuesta)
            Dim excepcion As Exception = Nothing
            Try
                If EsDireccionWeb(ObtenerConexion) Then
                    If sync Then
                        Return ObtenerChannel(ObtenerConexion, SegundosTimeout).Llamar(Function(canal) canal.ObtenerTipoCambio(Me))
                    Else
                        Return (Await ObtenerAsyncChannel(ObtenerConexion, SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerTipoCambio(Me)))
                    End If
                End If
                Await LogDetalle(sync, "Procesando solicitud")
                Return (Await Procesar(sync))
            Catch ex As Exception
                excepcion = ex
            End Try
            ' If the handler returns True, the whole Ejecutar runs again, including the
            ' remote-or-local choice. If it returns False, the caller gets a response whose
            ' TipoCambio is Nothing.
            If Await ObtenerExcepcionHandler.Invoke(Me, excepcion, sync) Then
                Return (Await Ejecutar(sync))
            Else
                Return New ObtenerTipoCambioRespuesta(Nothing)
            End If
        End Function

    End Class

End Namespace
