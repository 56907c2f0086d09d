Imports System.ServiceModel.Channels
Imports System.Text.Json
Imports System.Text.Json.Serialization

''' <summary>
''' Holds the raw results array of an asynchronous V1 exchange-rate call beside the error,
''' cancellation and user state kept by the base class.
''' </summary>
Public Class ObtenerTipoCambioV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result() As RespuestaObtenerTipoCambioV1
        Get
            ' A failed or cancelled call throws here; otherwise Result is the first element of the
            ' results array, cast to the V1 response.
            RaiseExceptionIfNecessary()
            Return DirectCast(DirectCast(Me.results, Object())(0), RespuestaObtenerTipoCambioV1)
        End Get
    End Property
End Class
