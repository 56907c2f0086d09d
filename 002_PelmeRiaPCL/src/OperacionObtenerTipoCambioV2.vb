Imports System.Net.Http
Imports System.Net.Mail
Imports System.Threading.Tasks
Imports Microsoft.EntityFrameworkCore

Public Class OperacionObtenerTipoCambioV2
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerTipoCambioV2, RespuestaObtenerTipoCambioV2)

    ''' <summary>
    ''' Method calls the service synchronously with the current Request, and AsyncMethod wraps the
    ''' Begin/End pair of the same call in a Task through FromAsync.
    ''' </summary>
    Overrides Property Method As Func(Of RespuestaObtenerTipoCambioV2) = Function() Client.ObtenerTipoCambioV2(Request)
    Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerTipoCambioV2)) = Function() Task(Of RespuestaObtenerTipoCambioV2).Factory.FromAsync(AddressOf Client.BeginObtenerTipoCambioV2, AddressOf Client.EndObtenerTipoCambioV2, Request, Nothing)

    Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim Response As New RespuestaObtenerTipoCambioV2
        Dim Moneda As String = Request.Moneda
        ' In VB, comparing a String with Nothing by = is true for both Nothing and "", so either
        ' one falls back to USD.
        If Moneda = Nothing Then
            Moneda = "USD"
        End If

        ' All rows are loaded and filtered in memory by currency and calendar day, and the last
        ' match in list order is kept.
        Dim TipoCambio As TipoCambio = (Await db.TipoCambio.ToListAsync)?.FindAll(Function(tc As TipoCambio) tc.Moneda = Moneda AndAlso tc.Fecha.Date = Request.Fecha.Date)?.LastOrDefault
        If TipoCambio Is Nothing Then
            ' The caller is the client of the API key; the rate is read as Principal.V1 reads it,
            ' from the published page, which also stores it. A failure there leaves no rate.
            Dim Cliente As Cliente = Await AutenticarClienteAsync(sync, db)
            If Cliente Is Nothing Then
                Throw New Exception("No se ha encontrado Cliente")
            Else
                ' The external request runs with the same sync flag and this operation's
                ' Connection.
                Dim Obtenido = Await New Principal.V1.ObtenerTipoCambioSolicitud(Moneda, Request.Fecha) With {
                    .Conexion = Connection, .ExcepcionHandler = Function(s, ex, sy) Task.FromResult(False)}.Ejecutar(sync)
                ' If the request returns no rate, ?. leaves UltimoTipoCambio as Nothing.
                Dim UltimoTipoCambio As TipoCambioDTOV2 = Obtenido.TipoCambio?.ToDTO
                If UltimoTipoCambio IsNot Nothing Then
                    ' The table is searched again by the fetched rate's own day, which may differ
                    ' from Request.Fecha.
                    TipoCambio = (Await db.TipoCambio.ToListAsync)?.FindAll(Function(tc As TipoCambio) tc.Moneda = Moneda AndAlso tc.Fecha.Date = UltimoTipoCambio.Fecha.Date)?.LastOrDefault
                End If
                If TipoCambio Is Nothing Then
                    Dim NewTC As TipoCambioDTOV2 = UltimoTipoCambio
                    ' With neither a stored row nor a fetched rate, the call ends in a fault.
                    If NewTC Is Nothing Then
                        Throw FaultException("No se encontro el Tipo de Cambio.")
                    Else
                        Response.TipoCambio = NewTC
                        Response.UltimoTipoCambio = UltimoTipoCambio
                        If Response.TipoCambio.Fecha < UltimoTipoCambio.Fecha Then
                            Response.TipoCambio.TipoCambioCompra = UltimoTipoCambio.TipoCambioCompra
                            Response.TipoCambio.TipoCambioVenta = UltimoTipoCambio.TipoCambioVenta
                        End If
                        ' The DTO becomes a model that takes the resolved currency and ID 0, so
                        ' AddAsync adds it as a new row.
                        Dim me2 = Response.TipoCambio
                        TipoCambio = me2.ToModel
                        TipoCambio.Moneda = Moneda
                        TipoCambio.ID = 0

                        Await db.TipoCambio.AddAsync(TipoCambio)
                        Await db.SaveChangesAsync
                    End If
                Else
                    ' A stored row for the fetched day takes priority over the fetched values, and
                    ' the fetched DTO is still returned as UltimoTipoCambio.
                    Response.TipoCambio = TipoCambio.ToDTO
                    Response.UltimoTipoCambio = UltimoTipoCambio
                End If
            End If
        Else
            ' The rate was found by the first lookup, so UltimoTipoCambio stays unset.
            Response.TipoCambio = TipoCambio.ToDTO
        End If

        Response.Completed = True
        Me.Response = Response
    End Function

End Class
