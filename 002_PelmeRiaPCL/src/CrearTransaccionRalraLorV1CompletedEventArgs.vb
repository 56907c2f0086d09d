Imports System.ComponentModel

Public Class CrearTransaccionRalraLorV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs
    ''' <summary>
    ''' Raw results passed in by the async caller; Result expects element 0 of an Object array to
    ''' hold the response.
    ''' </summary>
    Private results As Object
    Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    ''' <summary>
    ''' Throws first if the call failed or was cancelled; only then is element 0 of results cast to
    ''' the create-transaction response.
    ''' </summary>
    Public ReadOnly Property Result As RespuestaCrearTransaccionRalraLorV1
        Get
            MyBase.RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaCrearTransaccionRalraLorV1)
        End Get
    End Property
End Class
