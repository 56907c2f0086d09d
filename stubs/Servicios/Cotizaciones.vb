' Stand-in for the published page of exchange rates, which can't be had: built from
' cotizaciones.csv (date; currency as the page names it; buy; sell) in the shape the library's
' Principal.V1.ObtenerTipoCambioSolicitud reads: per month its heading twice, then a table with two
' cells per currency and a row per day, the amounts with a dot between thousands.
Imports System.Globalization

Module Cotizaciones
    Function Pagina() As String
        Dim filas = IO.File.ReadAllLines(IO.Path.Combine(AppContext.BaseDirectory, "cotizaciones.csv")).Skip(1).Select(Function(l) l.Split(";"c)).
            Select(Function(c) (Fecha:=Date.ParseExact(c(0), "yyyy-MM-dd", CultureInfo.InvariantCulture), Moneda:=c(1), Compra:=CInt(c(2)), Venta:=CInt(c(3)))).ToList
        Dim html As New Text.StringBuilder("<html><body>")
        For Each mes In filas.GroupBy(Function(f) New Date(f.Fecha.Year, f.Fecha.Month, 1))
            Dim titulo = $"Tipos de cambios del mes de {PelmeRiaPCLUtilidades.NombreMes(mes.Key.Month)} {mes.Key.Year}"
            Dim monedas = mes.Select(Function(f) f.Moneda).Distinct.ToList
            html.Append($"<h2>{titulo}</h2><h3>{titulo}</h3><table><tr><td>Día</td>")
            monedas.ForEach(Sub(m) html.Append($"<td align=""center"" colspan=""2"">{m}</td>"))
            html.Append("</tr>")
            For Each dia In mes.GroupBy(Function(f) f.Fecha).OrderBy(Function(d) d.Key)
                html.Append($"<tr><td align=""center"">{dia.Key.Day:00}</td>")
                For Each moneda In monedas
                    Dim fila = dia.Single(Function(f) f.Moneda = moneda)
                    html.Append($"<td align=""center"">{Monto(fila.Compra)}</td><td align=""center"">{Monto(fila.Venta)}</td>")
                Next
                html.Append("</tr>")
            Next
            html.Append("</table>")
        Next
        Return html.Append("</body></html>").ToString
    End Function

    Private Function Monto(valor As Integer) As String
        Return valor.ToString("#,0", CultureInfo.InvariantCulture).Replace(",", ".")
    End Function
End Module
