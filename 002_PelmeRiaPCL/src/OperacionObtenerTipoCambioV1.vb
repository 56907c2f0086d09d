Imports System.Net.Http
Imports System.Net.Mail
Imports System.Threading.Tasks
Imports Microsoft.EntityFrameworkCore

Public Class OperacionObtenerTipoCambioV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerTipoCambioV1, RespuestaObtenerTipoCambioV1)

    Overrides Property Method As Func(Of RespuestaObtenerTipoCambioV1) = Function() Client.ObtenerTipoCambioV1(Request)
    Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerTipoCambioV1)) = Function() Task(Of RespuestaObtenerTipoCambioV1).Factory.FromAsync(AddressOf Client.BeginObtenerTipoCambioV1, AddressOf Client.EndObtenerTipoCambioV1, Request, Nothing)

    Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
#If ISSUE_11 Then
        Dim Response As New RespuestaObtenerTipoCambioV1

        Dim TipoCambio As TipoCambio

        If Request.Fecha = Nothing Then
            TipoCambio = (Await db.TipoCambio.ToListAsync)?.FindAll(Function(tc As TipoCambio) tc.Moneda = Request.Moneda)?.LastOrDefault
        Else
            TipoCambio = (Await db.TipoCambio.ToListAsync)?.Find(Function(tc As TipoCambio) tc.Moneda = Request.Moneda AndAlso tc.Fecha.Date = Request.Fecha.Date)
        End If

        If TipoCambio Is Nothing And Request.Fecha = Nothing Then
            Response.Informacion = "No se encontro el Tipo de Cambio, se utilizará el Tipo de Cambio manual"
            TipoCambio = New TipoCambio With {
                .Moneda = Request.Moneda,
                .Fecha = Date.Now.Date,
                .TipoCambioCompra = "63.75",
                .TipoCambioVenta = "63.75"
            }
            Await db.TipoCambio.AddAsync(TipoCambio)
            Await db.SaveChangesAsync
            Response.TipoCambio = TipoCambio.ToDTO
        ElseIf TipoCambio Is Nothing Then
            Response.Error = "No se encontro el Tipo de Cambio."
        Else
            Response.TipoCambio = TipoCambio.ToDTO
        End If

        Me.Response = Response
#Else
        Throw New NotImplementedException("ISSUE_11 exchange rates")
#End If
    End Function

End Class
