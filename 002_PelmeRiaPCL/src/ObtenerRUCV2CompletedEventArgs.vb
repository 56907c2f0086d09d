' Holds the outcome of an asynchronous ObtenerRUCV2 call. The base class keeps the error, the
' cancellation flag and the user state. Result first rethrows any stored error, then casts the
' first element of the results array.
Imports System.ComponentModel

#Region "ObtenerRUCV2"

Public Class ObtenerRUCV2CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaObtenerRUCV2
        Get
            RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaObtenerRUCV2)
        End Get
    End Property

End Class

#End Region
