' Soft-deletes a horizon version and its files by setting RStatus to 0 on each row, then saves.
' ProcessAsync works directly on the database context. Method and AsyncMethod instead send the
' same Request through the client proxy, either as a blocking call or by wrapping its Begin/End
' pair in a Task. The event-args class gives a typed view of the proxy's completed result.
Imports System.ComponentModel

Partial Public Class OperacionEliminarVersionHorizonV1
    Inherits PelmeRiaOperacionV1(Of SolicitudEliminarVersionHorizonV1, RespuestaEliminarVersionHorizonV1)

    ''' <summary>
    ''' The version and its files keep their rows with RStatus 0.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' The files must be included here, or the loop below would not see them to mark.
        ' FirstOrDefault yields Nothing when no version has Request.ID.
        Dim version = Await db.VersionHorizon.IncludeVersionHorizonArchivos.Where(Function(v) v.ID = Request.ID).FirstOrDefaultAsyncSync(sync)
        ' An unknown ID throws before anything is changed, so nothing is saved.
        If version Is Nothing Then Throw FaultException("No se encontró la versión indicada.")
        version.RStatus = 0
        For Each archivo In version.VersionHorizonArchivos
            archivo.RStatus = 0
        Next
        ' One save after every flag is set, so the version and its files are written in the same
        ' call.
        Await db.SaveChangesAsyncSync(sync)
        Response.Completed = True
    End Function

    Public Overrides Property Method As Func(Of RespuestaEliminarVersionHorizonV1) = Function()
                                                                                           Return Client.EliminarVersionHorizonV1(Request)
                                                                                       End Function
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaEliminarVersionHorizonV1)) = Function()
                                                                                                        ' FromAsync passes Request as the single argument to
                                                                                                        ' the Begin method, with no state object.
                                                                                                        Return Task(Of RespuestaEliminarVersionHorizonV1).Factory.FromAsync(
                                                                                                                AddressOf Client.BeginEliminarVersionHorizonV1,
                                                                                                                AddressOf Client.EndEliminarVersionHorizonV1,
                                                                                                                Request,
                                                                                                                Nothing)
                                                                                                    End Function
End Class

Public Class EliminarVersionHorizonV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaEliminarVersionHorizonV1
        Get
            ' If the call failed or was cancelled, this throws before the result is read.
            Me.RaiseExceptionIfNecessary()
            ' The results are expected to be an Object array whose first element is the response.
            Return CType(CType(Me.results, Object())(0), RespuestaEliminarVersionHorizonV1)
        End Get
    End Property
End Class
