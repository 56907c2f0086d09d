' Keeps a single shared object that holds form and label references, server and database
' connection settings, version values, an API key and three lists, so any part of the launcher
' reads and writes the same state through Instance.
Imports PelmeRia.PCL

Public Class HorizonLauncherAplicacion

    ''' <summary>
    ''' Lazy(Of T) with a factory defaults to thread-safe creation, so the first read of Instance
    ''' builds the one object even when several threads ask at once.
    ''' </summary>
    Private Shared ReadOnly _instance As New Lazy(Of HorizonLauncherAplicacion)(Function() New HorizonLauncherAplicacion())
    ''' <summary>
    ''' The private constructor keeps other code from calling New, so Instance is the only way to
    ''' get the object.
    ''' </summary>
    Private Sub New()

    End Sub

    Public Shared ReadOnly Property Instance As HorizonLauncherAplicacion
        Get
            Return _instance.Value
        End Get
    End Property
    Public Property LabelEstado As Label

    Public Property MainForm As Form

    Public Property DireccionCarpetaActualizaciones As String

    Public Property VersionHorizon As String
    Public Property Servidor As String
    Public Property Puerto As String
    Public Property BaseDatosPrincipal As String
    Public Property IDVersionHorizon As Integer
    Public Property APIKey As String

    ''' <summary>
    ''' These lists start as Nothing until something assigns them, so readers must check before use.
    ''' </summary>
    Public Property ClienteProgramaList As List(Of ClienteProgramaEnActualizadorV1)
    Public Property VersionHorizonArchivoList As List(Of VersionHorizonArchivoEnActualizarViewV1)
    Public Property ChangelogList As List(Of ChangelogDTOV1)


    Public Property MantenerAbierto As Boolean


End Class
