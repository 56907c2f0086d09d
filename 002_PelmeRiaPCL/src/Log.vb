' Describes one log record: severity, timestamp, request, device, user, application, optional
' client and API key, description and exception text. Map stores it in table log, keyed by ID. No
' relationships are configured, so IDCliente and IDAPIKey are plain nullable columns with no
' navigation.
Imports Microsoft.EntityFrameworkCore

Public Class Log
    Inherits PelmeRiaPCLBaseModel

    ''' <summary>
    ''' The enum is backed by Short, so the column holds 0 for Detalle up to 3 for Excepcion.
    ''' </summary>
    Public Enum NivelLog As Short
        Detalle = 0
        Informacion = 1
        Advertencia = 2
        Excepcion = 3
    End Enum

    Public Property Nivel As NivelLog
    Public Property FechaHora As Date
    Public Property NombreSolicitud As String
    Public Property NombreDispositivo As String
    Public Property Username As String
    Public Property NombreAplicacion As String
    Public Property VersionAplicacion As String
    Public Property IDCliente As Integer?
    Public Property Descripcion As String
    Public Property Excepcion As String
    Public Property NombreAPIKey As String
    Public Property IDAPIKey As Integer?
    Public Overrides ReadOnly Property Display As String
        Get
            Return Me.Descripcion
        End Get
    End Property

    Public Shared Sub Map(ByVal modelBuilder As ModelBuilder)
        Dim entity = modelBuilder.Entity(Of Log)()

        entity.ToTable("log")
        entity.HasKey(Function(x) x.ID)
    End Sub

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.Log
    End Function



End Class
