' Holds backup settings, here a certificate password that is stored only in encrypted form.
' SetContraseniaCertificado and GetContraseniaCertificado pass the same key text to Encriptar and
' Desencriptar, so changing it in one place leaves stored values unreadable by the other. Buscar
' returns the configuration row and creates it on first use.
Imports Microsoft.EntityFrameworkCore

Public Class ConfiguracionBackupStudio
    Inherits PelmeRiaPCLBaseModel


    Public Property ContraseniaCertificadoEncriptado As String

    Public Sub SetContraseniaCertificado(pContraseniaCertificado As String)
        Me.ContraseniaCertificadoEncriptado = pContraseniaCertificado.Encriptar("BackupStudio")
    End Sub

    Public Function GetContraseniaCertificado() As String
        Return Me.ContraseniaCertificadoEncriptado.Desencriptar("BackupStudio")
    End Function

#Region "Métodos Base"

    Public Overrides ReadOnly Property Display As String
        Get
            Return "Configuración"
        End Get
    End Property

    Public Shared Sub Map(ByVal modelBuilder As ModelBuilder)
        Dim entity = modelBuilder.Entity(Of ConfiguracionBackupStudio)()

        entity.ToTable("configuracionbackupstudio")

        entity.MapBaseModelProperties()

    End Sub

    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.ConfiguracionBackupStudio
    End Function

    Public Shared Async Function Buscar(sync As Boolean, db As PelmeRiaPCLDBContext) As Task(Of ConfiguracionBackupStudio)
        ' On an empty table, a blank row is added and saved at once, so later calls find and
        ' return that row instead of making another.
        Dim config = Await db.ConfiguracionBackupStudio.FirstOrDefaultAsyncSync(sync)
        If config Is Nothing Then
            config = New ConfiguracionBackupStudio()
            Await db.AddAsyncSync(sync, config)
            Await db.SaveChangesAsyncSync(sync)
        End If

        Return config
    End Function

#End Region

End Class
