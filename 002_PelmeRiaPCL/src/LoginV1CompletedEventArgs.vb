Imports System.ComponentModel

Public Class LoginV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Public Sub New(ByVal results As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
	    Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaLoginV1
        Get
            ' Reading Result after an error or a cancellation throws instead of returning a
            ' response.
            Me.RaiseExceptionIfNecessary
            ' The response is the first item of the results array given to the constructor.
            Return CType(CType(Me.results, Object())(0),RespuestaLoginV1)
        End Get
    End Property

    Private results As Object
End Class
