' Defines a request for log entries filtered by an optional date range and four level switches,
' the response that returns them as LogEnLogViewV1 items, and the operation that carries it. The
' operation sends the request through the client's ObtenerLogsEnLogViewV1 call, either directly or
' through the Begin/End pair. ProcessAsync requires administrator authentication and writes a
' detail entry. It then builds one query over db.Log, adding a Where clause for each bound and for
' each level switch that is off. It runs the query through EnLogViewV1 to fill the response.
Imports System.Runtime.Serialization

<DataContract()> Public Class SolicitudObtenerLogsEnLogViewV1
    Inherits PelmeRiaSolicitudV1

    <DataMember()> Public Property FechaInicio As Nullable(Of Date)
    <DataMember()> Public Property FechaFin As Nullable(Of Date)

    <DataMember()> Public Property IncluirNivelDetalle As Boolean
    <DataMember()> Public Property IncluirNivelInformacion As Boolean
    <DataMember()> Public Property IncluirNivelAdvertencia As Boolean
    <DataMember()> Public Property IncluirNivelExcepcion As Boolean

    Public Function Operacion() As OperacionObtenerLogsEnLogViewV1
        Return New OperacionObtenerLogsEnLogViewV1() With {.Request = Me}
    End Function

End Class

<DataContract()> Public Class RespuestaObtenerLogsEnLogViewV1
    Inherits PelmeRiaRespuestaV1

    <DataMember()> Public Property LogList As List(Of LogEnLogViewV1)

End Class

Public Class OperacionObtenerLogsEnLogViewV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerLogsEnLogViewV1, RespuestaObtenerLogsEnLogViewV1)

    Overrides Property Method() As Func(Of RespuestaObtenerLogsEnLogViewV1) = Function()
                                                                                  Return Client.ObtenerLogsEnLogViewV1(Request)
                                                                              End Function

    Overrides Property AsyncMethod() As Func(Of Task(Of RespuestaObtenerLogsEnLogViewV1)) = Function()
                                                                                                Return Task(Of RespuestaObtenerLogsEnLogViewV1).Factory.FromAsync(AddressOf Client.BeginObtenerLogsEnLogViewV1, AddressOf Client.EndObtenerLogsEnLogViewV1, Request, Nothing)
                                                                                            End Function

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Await AutenticarAdministradorAsync(sync, db)
        Await LogDetalle(sync, db, "Procesando solicitud")
        ' The query is only composed here; each following If adds a filter, and nothing runs until
        ' EnLogViewV1 is awaited.
        Dim Lista As IQueryable(Of Log) = (From l In db.Log Select l)
        ' Only the date part of FechaInicio is used, so a start of 15:30 on some day still
        ' includes entries from midnight of that day.
        If Request.FechaInicio IsNot Nothing Then Lista = Lista.Where(Function(l) l.FechaHora >= Request.FechaInicio.Value.Date)
        ' FechaFin's time of day is dropped before FinDelDia is applied, so any time on the end
        ' day gives the same bound.
        If Request.FechaFin IsNot Nothing Then Lista = Lista.Where(Function(l) l.FechaHora <= Request.FechaFin.Value.Date.FinDelDia)
        ' Each switch left False removes its level; since Boolean defaults to False, a request
        ' that sets none of them excludes all four levels.
        If Request.IncluirNivelDetalle = False Then Lista = Lista.Where(Function(l) l.Nivel <> Log.NivelLog.Detalle)
        If Request.IncluirNivelInformacion = False Then Lista = Lista.Where(Function(l) l.Nivel <> Log.NivelLog.Informacion)
        If Request.IncluirNivelAdvertencia = False Then Lista = Lista.Where(Function(l) l.Nivel <> Log.NivelLog.Advertencia)
        If Request.IncluirNivelExcepcion = False Then Lista = Lista.Where(Function(l) l.Nivel <> Log.NivelLog.Excepcion)
        ' The sync flag is passed on so the query runs in the same mode as the rest of
        ' ProcessAsync.
        Response.LogList = Await Lista.EnLogViewV1(sync)
        Response.Completed = True
    End Function

End Class

Public Class ObtenerLogsEnLogViewV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaObtenerLogsEnLogViewV1
        Get
            ' The stored exception, or a cancellation, is raised before results is read as an
            ' object array whose first element is the response.
            Me.RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerLogsEnLogViewV1)
        End Get
    End Property

End Class
