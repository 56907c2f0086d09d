' Carries the outcome of an asynchronous EliminarChangelogV1 call and exposes the first element of
' its result array as a RespuestaEliminarChangelogV1.
Imports System.ComponentModel

Public Class EliminarChangelogV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaEliminarChangelogV1
        Get
            ' Throws if the call failed or was cancelled, before the result array is read.
            Me.RaiseExceptionIfNecessary()
            Return CType(CType(Me.results, Object())(0), RespuestaEliminarChangelogV1)
        End Get
    End Property

End Class
