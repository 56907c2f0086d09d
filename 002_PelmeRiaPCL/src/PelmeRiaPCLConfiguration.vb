Imports System.Threading

''' <summary>
''' Process-wide singleton holding the service endpoint and the prompt handlers.
''' </summary>
Public Class PelmeRiaPCLConfiguration

    Private Shared _instance As PelmeRiaPCLConfiguration = Nothing
    ''' <summary>
    ''' Unnamed, so it is local to the process. A Mutex belongs to the thread that took it,
    ''' which is why it is released in Finally on the same thread.
    ''' </summary>
    Private Shared _mutex As New Mutex

    Private _conexionPelmeRiaOperacionV1 As String = "https://servicios.facturas.example/OperacionService.svc"
    Private _promptHandlersPelmeRiaOperacionV1 As List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?))) = New List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?)))

    Private Sub New()
    End Sub

    Public Shared ReadOnly Property Instance As PelmeRiaPCLConfiguration
        Get
            _mutex.WaitOne()
            Try
                If _instance Is Nothing Then
                    _instance = New PelmeRiaPCLConfiguration
                End If
            Finally
                _mutex.ReleaseMutex()
            End Try
            ' Reading after release is fine because _instance is only ever set once, inside
            ' the lock.
            Return _instance
        End Get
    End Property

    Public Property ConexionPelmeRiaOperacionV1() As String
        Get
            Return _conexionPelmeRiaOperacionV1.Clone()
        End Get
        Set(ByVal value As String)
            _conexionPelmeRiaOperacionV1 = value
        End Set
    End Property

    ''' <summary>
    ''' Funciones que tienen que ser registradas para poder preguntar al
    ''' usuario. Depende de la plataforma, pero la mayoria de los casos van 
    ''' a ser modales (aparecen por encima de la ventana actual y es 
    ''' bloqueante
    ''' </summary>
    Public Property PromptHandlersPelmeRiaOperacionV1() As List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?)))
        Get
            ' Returns a shallow copy, so Add or Remove on the result leaves the registered
            ' handlers unchanged. To change them, assign a list through the setter. A null
            ' list stays null.
            Return If(_promptHandlersPelmeRiaOperacionV1 Is Nothing, Nothing, _promptHandlersPelmeRiaOperacionV1.Select(Function(x) x).ToList())
        End Get
        Set(ByVal value As List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?))))
            ' Stores the caller's list itself, so later edits to that list are seen here.
            _promptHandlersPelmeRiaOperacionV1 = value
        End Set
    End Property

End Class
