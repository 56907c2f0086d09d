Imports Microsoft.EntityFrameworkCore
Imports System.Security.Cryptography

Public Class Cliente
    Inherits PelmeRiaPCLBaseModel
    
    ''' <summary>
    ''' Short flags start at 0 and most strings start non-null, while Nombre, Username, PasswordHash
    ''' and Comentario stay Nothing.
    ''' </summary>
    Public Sub New
        Controlar = 0
        DireccionActualizacion = "C:\Sistema\Actualizaciones"
        DireccionVersionesAnteriores = "C:\Sistema\Versiones Anteriores"
        DireccionCarpetaServicio = ""
        DireccionCarpetaTareas = ""
            
        ServidorBD = "localhost"
        PuertoBD = 3306
        UsuarioBD = "root"
        ContraseniaBD = "ENCODED_DB_PASSWORD_PLACEHOLDER"
        NombreBDPrincipal = "horizon"
            
        EsAdministrador = 0
        BloquearActualizacion = 0
        TieneContratoBackup = 0
        TieneContratoSoporte = 0
        TieneContratoActualizaciones = 0
        ContactoBackup = ""
        APIKey = ""
        CantidadDocumentosElectronicosConsultados = 0
        ContraseniaRedEncoded = ""
        NoGenerarContraseniaRed = 0
        APIKeyRalralor = ""
        NumeroCuentaRalraLor = ""
    End Sub
    
    '' Propiedades ''
    
    Public Property IDPaqueteDescargaVersionHorizon As Integer?
    Public Property Nombre As String
    Public Property Controlar As Short
    Public Property DireccionActualizacion As String
    Public Property DireccionVersionesAnteriores As String
    Public Property DireccionCarpetaServicio As String
    Public Property DireccionCarpetaTareas As String
    Public Property ServidorBD As String
    Public Property PuertoBD As Integer
    Public Property UsuarioBD As String
    Public Property ContraseniaBD As String
    Public Property NombreBDPrincipal As String
    Public Property Username As String
    Public Property PasswordHash As String
    Public Property EsAdministrador As Short
    Public Property BloquearActualizacion As Short
    Public Property TieneContratoBackup As Short
    Public Property TieneContratoSoporte As Short
    Public Property TieneContratoActualizaciones As Short
    Public Property ContactoBackup As String
    Public Property Comentario As String
    Public Property APIKey As String
    Public Property CantidadDocumentosElectronicosConsultados As Integer
    Public Property ContraseniaRedEncoded As String
    Public Property NoGenerarContraseniaRed As Short
    Public Property FechaVencimientoDemo As Date?
    Public Property APIKeyRalralor As String
    Public Property AmbientePruebasRalraLor As Short
    Public Property NumeroCuentaRalraLor As String
    Public Property CooperativaRalraLor As Short
    Public Property NumeroDocumentoRalraLor As String
    Public Property TipoDocumentoRalraLor As String
    Public Property NombreMiembroRalraLor As String

    '' Navigation ''
        
    Public Property ClienteArchivoList As IEnumerable(Of ClienteArchivo)
    Public Property ClienteProgramaList As IEnumerable(Of ClientePrograma)
    Public Property RalraLorTransaccionList As IEnumerable(Of RalraLorTransaccion)
    
    '' Computed Properties ''
    
    Public Overrides ReadOnly Property Display As String
        Get
            Return Nombre
        End Get
    End Property
    
    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.Cliente
    End Function
    
    ''' <summary>
    ''' Base columns are mapped first; each list is one-to-many through the child's IDCliente.
    ''' </summary>
    Public Shared Sub Map(modelBuilder As ModelBuilder)
        With modelBuilder.Entity(Of Cliente)().ToTable("cliente")
            .MapBaseModelProperties()
            
            .HasMany(Function(x) x.ClienteArchivoList).WithOne(Function(x) x.Cliente).
                HasForeignKey(Function(x) x.IDCliente)
            
            .HasMany(Function(x) x.ClienteProgramaList).WithOne(Function(x) x.Cliente).
                HasForeignKey(Function(x) x.IDCliente)
            
            .HasMany(Function(x) x.RalraLorTransaccionList).WithOne(Function(x) x.Cliente).
                HasForeignKey(Function(x) x.IDCliente)
        End With
    End Sub
    
    ''' <summary>
    ''' The result has four letters, "@", four letters and three digits, for example "bexq@ziko417",
    ''' and it is stored only after Encode().
    ''' </summary>
    Public Sub GenerarContraseniaRed()
        Dim asl = "abeghijkloqruvwxyz"
        ' Each Repeat copy gives one independent draw from the 18 letters; the suffix runs 100 to
        ' 998 because the upper bound is exclusive.
        Me.ContraseniaRedEncoded = New String(Enumerable.Repeat(asl, 4).Select(Function(x) x.Chars(SiguienteAleatorio(0, asl.Length))).ToArray()) & "@" & New String(Enumerable.Repeat(asl, 4).Select(Function(x) x.Chars(SiguienteAleatorio(0, asl.Length))).ToArray()) & SiguienteAleatorio(100, 999)
        Me.ContraseniaRedEncoded = Me.ContraseniaRedEncoded.Encode()
    End Sub

    ''' <summary>
    ''' Returns minimo up to maximo - 1. maximo must exceed minimo: equal bounds make Mod divide by
    ''' zero, and a smaller maximo overflows CUInt.
    ''' </summary>
    Private Shared Function SiguienteAleatorio(minimo As Integer, maximo As Integer) As Integer
        Using generador = RandomNumberGenerator.Create()
            Dim bytes(3) As Byte
            generador.GetBytes(bytes)
            ' Four random bytes give 0 to 4294967295 before reduction; with a span of 18, a value
            ' of 40 gives 40 Mod 18 = 4.
            Dim valor = BitConverter.ToUInt32(bytes, 0)
            Return minimo + CInt(valor Mod CUInt(maximo - minimo))
        End Using
    End Function
End Class
