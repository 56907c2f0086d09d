''' <summary>
''' Completion arguments for an asynchronous ObtenerInformacionesActualizarViewV1 call. Reading
''' Result first throws if the call failed or was cancelled. It then casts the constructor's results
''' to an object array and returns the response at index 0.
''' </summary>
Public Class ObtenerInformacionesActualizarViewV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(ByVal results As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaObtenerInformacionesActualizarViewV1
        Get
            Me.RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaObtenerInformacionesActualizarViewV1)
        End Get
    End Property

End Class
