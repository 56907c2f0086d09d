' Holds one client record, with its database connection settings, contract flags and RalraLor
' account data, and moves it to and from the cliente table in two ways. Map configures an Entity
' Framework Core model with three one-to-many collections keyed by IDCliente. Guardar and
' BuscarTodosAsync instead issue hand-written MySQL commands. Both SQL paths build their column
' and parameter lists from the shared Columnas array and read or write each property by
' reflection, so that array and the property names must stay in step. GenerarContraseniaRed fills
' ContraseniaRedEncoded with characters drawn through SiguienteAleatorio from a cryptographic
' random source.
Imports Microsoft.EntityFrameworkCore
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient

Public Class Cliente
    Inherits PelmeRiaPCLBaseModel
    
    ''' <summary>
    ''' These defaults hold only for objects created in code; BuscarTodosAsync overwrites every
    ''' property named in Columnas after construction.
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
            ' The client's name is the display text, so it stays Nothing until Nombre is set.
            Return Nombre
        End Get
    End Property
    
    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        ' Returns the context's Cliente set, typed as Object to fit the overridden signature.
        Return db.Cliente
    End Function
    
    Public Shared Sub Map(modelBuilder As ModelBuilder)
        ' Each collection is a one-to-many relation whose child points back through its Cliente
        ' navigation and IDCliente key; the table name is the same one the SQL methods below use.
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
    
    Public Sub GenerarContraseniaRed()
        Dim asl = "abeghijkloqruvwxyz"
        ' Builds four letters, an at sign, four more letters and a number from 100 to 998, for
        ' example qxya@bhkl512. Repeat yields asl four times and each pass picks one of its 18
        ' characters at an index from 0 to 17.
        Me.ContraseniaRedEncoded = New String(Enumerable.Repeat(asl, 4).Select(Function(x) x.Chars(SiguienteAleatorio(0, asl.Length))).ToArray()) & "@" & New String(Enumerable.Repeat(asl, 4).Select(Function(x) x.Chars(SiguienteAleatorio(0, asl.Length))).ToArray()) & SiguienteAleatorio(100, 999)
        ' The plain text is replaced by its Encode result, so only the encoded form stays on the
        ' object.
        Me.ContraseniaRedEncoded = Me.ContraseniaRedEncoded.Encode()
    End Sub

    ''' <summary>
    ''' Adds the remainder of a random 32-bit value, divided by the range width, to minimo, so the
    ''' result runs from minimo to maximo minus one; for (0, 18) it lies in 0..17. Equal bounds
    ''' divide by zero, and a maximo below minimo overflows in CUInt.
    ''' </summary>
    Private Shared Function SiguienteAleatorio(minimo As Integer, maximo As Integer) As Integer
        Using generador = RandomNumberGenerator.Create()
            Dim bytes(3) As Byte
            generador.GetBytes(bytes)
            Dim valor = BitConverter.ToUInt32(bytes, 0)
            Return minimo + CInt(valor Mod CUInt(maximo - minimo))
        End Using
    End Function

    '' Base de datos (Principal.V1) ''

    ''' <summary>
    ''' The cliente columns besides id, fh_creacion, fh_modificacion and rstatus; each holds the
    ''' property of the same name.
    ''' </summary>
    Private Shared ReadOnly Columnas As String() = {
        "IDPaqueteDescargaVersionHorizon", "Nombre", "Controlar", "DireccionActualizacion", "DireccionVersionesAnteriores",
        "DireccionCarpetaServicio", "DireccionCarpetaTareas", "ServidorBD", "PuertoBD", "UsuarioBD", "ContraseniaBD",
        "NombreBDPrincipal", "Username", "PasswordHash", "EsAdministrador", "BloquearActualizacion", "TieneContratoBackup",
        "TieneContratoSoporte", "TieneContratoActualizaciones", "ContactoBackup", "Comentario", "APIKey",
        "CantidadDocumentosElectronicosConsultados", "ContraseniaRedEncoded", "NoGenerarContraseniaRed", "FechaVencimientoDemo",
        "APIKeyRalralor", "AmbientePruebasRalraLor", "NumeroCuentaRalraLor", "CooperativaRalraLor", "NumeroDocumentoRalraLor",
        "TipoDocumentoRalraLor", "NombreMiembroRalraLor"}

    ''' <summary>
    ''' ID 0 inserts and takes the generated id; any other ID updates that row and stamps its change
    ''' time.
    ''' </summary>
    Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
        Dim cm = cn.CreateCommand
        If ID = 0 Then
            FH_Creacion = Date.Now.FechaHora
            ' Column names and parameter names both come from Columnas, so values line up by name;
            ' for Nombre and Controlar the joins give "Nombre, Controlar" and "?Nombre,
            ' ?Controlar".
            cm.CommandText = $"insert into cliente (fh_creacion, fh_modificacion, rstatus, {String.Join(", ", Columnas)}) " &
                             $"values (?fh_creacion, ?fh_modificacion, ?rstatus, ?{String.Join(", ?", Columnas)})"
        Else
            FH_Modificacion = Date.Now.FechaHora
            ' fh_creacion is rewritten too, so FH_Creacion must still hold the loaded value or the
            ' stored creation time changes.
            cm.CommandText = "update cliente set fh_creacion = ?fh_creacion, fh_modificacion = ?fh_modificacion, rstatus = ?rstatus, " &
                             String.Join(", ", Columnas.Select(Function(c) $"{c} = ?{c}")) & " where id = ?id"
            cm.Parameters.AddWithValue("id", ID)
        End If
        cm.Parameters.AddWithValue("fh_creacion", FH_Creacion)
        cm.Parameters.AddWithValue("fh_modificacion", FH_Modificacion)
        cm.Parameters.AddWithValue("rstatus", RStatus)
        For Each columna In Columnas
            ' Each entry in Columnas must name a public property of Cliente exactly; otherwise
            ' GetProperty returns Nothing and GetValue throws.
            cm.Parameters.AddWithValue(columna, GetType(Cliente).GetProperty(columna).GetValue(Me))
        Next
        ' With sync the command blocks, and the function returns an already completed Task.
        If sync Then
            cm.ExecuteNonQuery()
        Else
            Await cm.ExecuteNonQueryAsync
        End If
        ' ID is still 0 only after an insert, so the generated key is copied back and a later
        ' Guardar updates the same row.
        If ID = 0 Then ID = CInt(cm.LastInsertedId)
    End Function

    ''' <summary>
    ''' Active clients (rstatus 1). A filter left as Nothing applies no condition; an empty list of
    ''' IDs or usernames matches nothing, while an empty exclusion list excludes nothing.
    ''' </summary>
    Public Shared Async Function BuscarTodosAsync(cn As MySqlConnection, sync As Boolean,
                                                  Optional pIDs As IEnumerable(Of Integer) = Nothing,
                                                  Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                                                  Optional pUsernames As IEnumerable(Of String) = Nothing) As Task(Of List(Of Cliente))
        Dim cm = cn.CreateCommand
        ' The select order fixes the reader indexes used below: id is 0, fh_creacion 1,
        ' fh_modificacion 2, and Columnas start at 3.
        cm.CommandText = $"select id, fh_creacion, fh_modificacion, {String.Join(", ", Columnas)} from cliente where rstatus = 1"
        ' Returns before touching the database when a given inclusion list is empty.
        If (pIDs IsNot Nothing AndAlso Not pIDs.Any) OrElse (pUsernames IsNot Nothing AndAlso Not pUsernames.Any) Then Return New List(Of Cliente)
        ' Each tuple holds the SQL condition, the parameter prefix and the values; pIDs is cast to
        ' IEnumerable so all three tuples share one element type.
        For Each filtro In {("id in", "id", CType(pIDs, IEnumerable)), ("id not in", "iddiferente", pIDDiferentes), ("username in", "username", pUsernames)}
            If filtro.Item3 Is Nothing OrElse Not filtro.Item3.Cast(Of Object).Any Then Continue For
            Dim valores = filtro.Item3.Cast(Of Object).ToList
            ' For three IDs this gives " and id in (?id1,?id2,?id3)".
            cm.CommandText &= $" and {filtro.Item1} (" & String.Join(",", valores.Select(Function(v, n) $"?{filtro.Item2}{n + 1}")) & ")"
            ' Numbering starts at 1 to match the placeholders built from the zero-based index plus
            ' one.
            For n = 1 To valores.Count
                cm.Parameters.AddWithValue($"?{filtro.Item2}{n}", valores(n - 1))
            Next
        Next
        Dim lista As New List(Of Cliente)
        ' The sync flag picks blocking or awaited calls both for opening the reader and for
        ' advancing it.
        Using dr = If(sync, cm.ExecuteReader, Await cm.ExecuteReaderAsync)
            Do While If(sync, dr.Read, Await dr.ReadAsync)
                ' RStatus is set to 1 directly because the where clause returns no other status.
                Dim o As New Cliente With {.ID = dr.GetInt32(0), .FH_Creacion = dr.GetDateTime(1), .RStatus = 1}
                If Not dr.IsDBNull(2) Then o.FH_Modificacion = dr.GetDateTime(2)
                ' A NULL column reads as Nothing, not as the constructor's default.
                For n = 0 To Columnas.Length - 1
                    Dim propiedad = GetType(Cliente).GetProperty(Columnas(n))
                    ' ChangeType targets the underlying type of a nullable property, so a value
                    ' for IDPaqueteDescargaVersionHorizon becomes Integer and one for a Short
                    ' property becomes Short, whatever numeric type the reader returns.
                    propiedad.SetValue(o, If(dr.IsDBNull(n + 3), Nothing, Convert.ChangeType(dr.GetValue(n + 3), If(Nullable.GetUnderlyingType(propiedad.PropertyType), propiedad.PropertyType))))
                Next
                lista.Add(o)
            Loop
        End Using
        Return lista
    End Function
End Class
