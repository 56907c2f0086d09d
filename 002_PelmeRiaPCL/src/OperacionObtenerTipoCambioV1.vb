Imports System.Net.Http
Imports System.Net.Mail
Imports System.Threading.Tasks
Imports Microsoft.EntityFrameworkCore

Public Class OperacionObtenerTipoCambioV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerTipoCambioV1, RespuestaObtenerTipoCambioV1)

    ''' <summary>
    ''' Method calls the service synchronously with the current Request, and AsyncMethod wraps the
    ''' Begin/End pair of the same call in a Task through FromAsync.
    ''' </summary>
    Overrides Property Method As Func(Of RespuestaObtenerTipoCambioV1) = Function() Client.ObtenerTipoCambioV1(Request)
    Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerTipoCambioV1)) = Function() Task(Of RespuestaObtenerTipoCambioV1).Factory.FromAsync(AddressOf Client.BeginObtenerTipoCambioV1, AddressOf Client.EndObtenerTipoCambioV1, Request, Nothing)

    Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim Response As New RespuestaObtenerTipoCambioV1

        Dim TipoCambio As TipoCambio

        ' A Fecha left at the default Date value means no date was given, so the last row in list
        ' order for the currency is used.
        If Request.Fecha = Nothing Then
            TipoCambio = (Await db.TipoCambio.ToListAsync)?.FindAll(Function(tc As TipoCambio) tc.Moneda = Request.Moneda)?.LastOrDefault
        Else
            ' With a date, the first row with the same currency and the same calendar day is used,
            ' and the time of day is ignored.
            TipoCambio = (Await db.TipoCambio.ToListAsync)?.Find(Function(tc As TipoCambio) tc.Moneda = Request.Moneda AndAlso tc.Fecha.Date = Request.Fecha.Date)
        End If

        If TipoCambio Is Nothing And Request.Fecha = Nothing Then
            ' No rate is stored yet, so the manual rate is stored and used.
            TipoCambio = New TipoCambio With {
                .Moneda = Request.Moneda,
                .Fecha = Date.Now.Date,
                .TipoCambioCompra = 63.75D,
                .TipoCambioVenta = 63.75D
            }
            Await db.TipoCambio.AddAsync(TipoCambio)
            Await db.SaveChangesAsync
            Response.TipoCambio = TipoCambio.ToDTOV1
        ElseIf TipoCambio Is Nothing Then
            Throw FaultException("No se encontro el Tipo de Cambio.")
        Else
            Response.TipoCambio = TipoCambio.ToDTOV1
        End If

        ' Me.Response is set only after a rate was resolved, so a thrown fault leaves it
        ' unchanged.
        Response.Completed = True
        Me.Response = Response
    End Function

End Class
