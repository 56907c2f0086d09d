Imports System.Net.Http
Imports System.Net.Mail
Imports System.Threading.Tasks
Imports Microsoft.EntityFrameworkCore

Public Class OperacionObtenerTipoCambioV2
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerTipoCambioV2, RespuestaObtenerTipoCambioV2)

    Overrides Property Method As Func(Of RespuestaObtenerTipoCambioV2) = Function() Client.ObtenerTipoCambioV2(Request)
    Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerTipoCambioV2)) = Function() Task(Of RespuestaObtenerTipoCambioV2).Factory.FromAsync(AddressOf Client.BeginObtenerTipoCambioV2, AddressOf Client.EndObtenerTipoCambioV2, Request, Nothing)

    Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
#If ISSUE_11 Then
        Dim Response As New RespuestaObtenerTipoCambioV2
        Dim Moneda As String = Request.Moneda
        If Moneda = Nothing Then
            Moneda = "USD"
        End If

        Dim TipoCambio As TipoCambio = (Await db.TipoCambio.ToListAsync)?.FindAll(Function(tc As TipoCambio) tc.Moneda = Request.Moneda AndAlso tc.Fecha.Date = Request.Fecha.Date)?.LastOrDefault
        If TipoCambio Is Nothing Then
            Dim Cliente As Cliente = (Await db.Cliente.ToListAsync)?.Find(Function(cl As Cliente) cl.IDCliente = Request.IDCliente)
            If Cliente Is Nothing Then
                Throw New Exception("No se ha encontrado Cliente")
            ElseIf Not Cliente.RUT.Equals("30000000001") Then
                Throw New Exception("No eres Informática Chaco")
            Else
                Await Client.ObtenerTipoCambioAsync(sync, db)
                Dim UltimoTipoCambio As TipoCambioDTOV2 = Client.Response.TipoCambio
                If UltimoTipoCambio IsNot Nothing Then
                    TipoCambio = (Await db.TipoCambio.ToListAsync)?.FindAll(Function(tc As TipoCambio) tc.Moneda = Moneda AndAlso tc.Fecha.Date = UltimoTipoCambio.Fecha.Date)?.LastOrDefault
                End If
                If TipoCambio Is Nothing Then
                    Dim NewTC As TipoCambioDTOV2 = Client.Response.TipoCambio
                    If NewTC Is Nothing Then
                        Response.Error = Client.Response.Error
                    Else
                        Response.TipoCambio = NewTC
                        Response.UltimoTipoCambio = UltimoTipoCambio
                        If Response.TipoCambio.Fecha < UltimoTipoCambio.Fecha Then
                            Response.TipoCambio.TipoCambioCompra = UltimoTipoCambio.TipoCambioCompra
                            Response.TipoCambio.TipoCambioVenta = UltimoTipoCambio.TipoCambioVenta
                        End If
                        Dim me2 = Response.TipoCambio
                        TipoCambio = me2.ToModel
                        TipoCambio.Moneda = Moneda
                        TipoCambio.ID = 0

                        Await db.TipoCambio.AddAsync(TipoCambio)
                        Await db.SaveChangesAsync
                    End If
                Else
                    Response.TipoCambio = TipoCambio.ToDTO
                    Response.UltimoTipoCambio = UltimoTipoCambio
                End If
            End If
        Else
            Response.TipoCambio = TipoCambio.ToDTO
        End If

        Me.Response = Response
#Else
        Throw New NotImplementedException("ISSUE_11 exchange rates")
#End If
    End Function

End Class
