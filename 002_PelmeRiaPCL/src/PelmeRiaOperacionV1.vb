''' <summary>
''' Base for typed operations on this service: the constructor copies the connection and prompt
''' handlers from the shared configuration instance, and Client builds its PelmeRiaClient from those
''' on first read.
''' </summary>
Public MustInherit Class PelmeRiaOperacionV1(Of TRequest As PelmeRiaSolicitudV1, TResponse As PelmeRiaRespuestaV1)
    Inherits ServiceOperation(Of TRequest, TResponse)

    Public Sub New()
        Connection = PelmeRiaPCLConfiguration.Instance.ConexionPelmeRiaOperacionV1
        PromptHandlers = PelmeRiaPCLConfiguration.Instance.PromptHandlersPelmeRiaOperacionV1
    End Sub

    Private _client As PelmeRiaClient
    Public Property Client() As PelmeRiaClient
        Get
            ' Connection and TimeoutInSeconds are read only on this first access.
            If (_client Is Nothing) Then
                _client = New PelmeRiaClient(Connection, TimeoutInSeconds)
            End If

            Return _client
        End Get
        Set(value As PelmeRiaClient)
            _client = value
        End Set
    End Property
End Class
