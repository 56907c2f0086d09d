' Defines the serializable data contracts for a client account (Cliente), its RALRALOR
' transactions (RalraLorTransaccion), its files (ClienteArchivo) and a zip history entry
' (ZipHistorico), exchanged with a remote service. Each class keeps one private backing field per
' member and exposes it through a property marked DataMember, so DataContractSerializer reads and
' writes the properties. SerializableAttribute and OptionalField on the fields serve field-based
' formatters instead. Every setter first compares the old and new value, and only on a difference
' stores the value and calls RaisePropertyChanged with the property's own name. Cliente holds
' arrays of transactions and files, each of which points back to a Cliente and carries an
' IDCliente, and none of these links is kept in step by this code.
Option Strict On
Option Explicit On

Imports System
Imports System.Runtime.Serialization

Namespace PelmeRiaServiceReference
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Cliente", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class Cliente
        Inherits PelmeRiaPCLBaseModel
        
        ''' <summary>
        ''' OptionalField matters only to field-based formatters such as BinaryFormatter, which
        ''' honour SerializableAttribute: a stream from an older build that lacks this field still
        ''' deserializes, and the field keeps its default. DataContractSerializer ignores
        ''' SerializableAttribute when DataContractAttribute is present, so it works only through
        ''' the DataMember properties further down. Adding a new field without OptionalField makes
        ''' older formatter streams fail to load.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private APIKeyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private APIKeyRalralorField As String
        
        ''' <summary>
        ''' AmbientePruebasRalraLor and the other Short flags in this class accept any Short from
        ''' -32768 to 32767. Nothing here limits them to particular values, so readers decide how an
        ''' unexpected value is treated.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private AmbientePruebasRalraLorField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloquearActualizacionField As Short
        
        ''' <summary>
        ''' Array fields start as Nothing, not as an empty array, and stay Nothing when the payload
        ''' omits them. A loop over RalraLorTransaccionList must therefore test for Nothing first.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RalraLorTransaccionListField() As Horizon.Launcher.PelmeRiaServiceReference.RalraLorTransaccion
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CantidadDocumentosElectronicosConsultadosField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteArchivoListField() As Horizon.Launcher.PelmeRiaServiceReference.ClienteArchivo
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteProgramaListField() As Horizon.Launcher.PelmeRiaServiceReference.ClientePrograma
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ComentarioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactoBackupField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContraseniaBDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContraseniaRedEncodedField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ControlarField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CooperativaRalraLorField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionActualizacionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionCarpetaServicioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionCarpetaTareasField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionVersionesAnterioresField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EsAdministradorField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaVencimientoDemoField? As Date
        
        ''' <summary>
        ''' Nothing and 0 are distinct values for this nullable Integer, so "no package" can be told
        ''' apart from an ID of 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDPaqueteDescargaVersionHorizonField? As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NoGenerarContraseniaRedField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreBDPrincipalField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreMiembroRalraLorField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroCuentaRalraLorField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroDocumentoRalraLorField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PasswordHashField As String
        
        ''' <summary>
        ''' PuertoBD is a plain Integer, so a payload without it leaves 0 here rather than any other
        ''' default port.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PuertoBDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServidorBDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TieneContratoActualizacionesField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TieneContratoBackupField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TieneContratoSoporteField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoDocumentoRalraLorField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsernameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsuarioBDField As String
        
        '''<summary>
        '''Clave alfa numérica para autenticar los webservices.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property APIKey() As String
            Get
                ' The getter hands back the stored reference as is, with no default substituted. A
                ' key the service omitted therefore reads as Nothing, not as an empty string.
                Return Me.APIKeyField
            End Get
            Set
                ' String setters compare by reference, not by content. Assigning a different
                ' String instance with the same text, such as one built by concatenation, still
                ' stores it and raises a notification. Assigning the very same instance, or
                ' Nothing while Nothing is stored, does neither.
                If (Object.ReferenceEquals(Me.APIKeyField, value) <> true) Then
                    Me.APIKeyField = value
                    ' The name passed is a string literal that the compiler does not check against
                    ' the property. Renaming the property without renaming this literal leaves
                    ' listeners that filter on the name waiting for a name that is no longer
                    ' raised.
                    Me.RaisePropertyChanged("APIKey")
                End If
            End Set
        End Property
        
        '''<summary>
        '''Credencial de acceso para la API RALRALOR.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property APIKeyRalralor() As String
            Get
                Return Me.APIKeyRalralorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.APIKeyRalralorField, value) <> true) Then
                    Me.APIKeyRalralorField = value
                    Me.RaisePropertyChanged("APIKeyRalralor")
                End If
            End Set
        End Property
        
        '''<summary>
        '''Indica si debe acceder al ambiente de pruebas de RALRALOR, o del ambiente real.
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property AmbientePruebasRalraLor() As Short
            Get
                Return Me.AmbientePruebasRalraLorField
            End Get
            Set
                ' Value-type setters use Equals, which for a Short is plain numeric equality. With
                ' 1 stored, assigning 1 again stores nothing and raises nothing, while assigning 2
                ' does both.
                If (Me.AmbientePruebasRalraLorField.Equals(value) <> true) Then
                    Me.AmbientePruebasRalraLorField = value
                    Me.RaisePropertyChanged("AmbientePruebasRalraLor")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloquearActualizacion() As Short
            Get
                Return Me.BloquearActualizacionField
            End Get
            Set
                If (Me.BloquearActualizacionField.Equals(value) <> true) Then
                    Me.BloquearActualizacionField = value
                    Me.RaisePropertyChanged("BloquearActualizacion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' No Order or Name is given on any DataMember, so the element name is the property name.
        ''' Within this class DataContractSerializer writes members in ordinal alphabetical order,
        ''' after the base class's members. RalraLorTransaccionList is therefore written between
        ''' PuertoBD and ServidorBD ('P' before 'R' before 'S'), not at its place in the source.
        ''' Renaming a property moves its element, and the other side must expect the same order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RalraLorTransaccionList() As Horizon.Launcher.PelmeRiaServiceReference.RalraLorTransaccion()
            Get
                Return Me.RalraLorTransaccionListField
            End Get
            Set
                ' Only a different array reference counts as a change. Writing into an element of
                ' the current array alters the data without any notification.
                If (Object.ReferenceEquals(Me.RalraLorTransaccionListField, value) <> true) Then
                    Me.RalraLorTransaccionListField = value
                    Me.RaisePropertyChanged("RalraLorTransaccionList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CantidadDocumentosElectronicosConsultados() As Integer
            Get
                Return Me.CantidadDocumentosElectronicosConsultadosField
            End Get
            Set
                ' With default DataMember settings, EmitDefaultValue is true, so a count of 0 is
                ' still written on the wire. A payload lacking the element also deserializes to 0,
                ' so the two cases look the same here.
                If (Me.CantidadDocumentosElectronicosConsultadosField.Equals(value) <> true) Then
                    Me.CantidadDocumentosElectronicosConsultadosField = value
                    Me.RaisePropertyChanged("CantidadDocumentosElectronicosConsultados")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same as RalraLorTransaccionList: Nothing when omitted, zero-length when sent empty. Only a
        ''' new array assignment is detected by the setter.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteArchivoList() As Horizon.Launcher.PelmeRiaServiceReference.ClienteArchivo()
            Get
                Return Me.ClienteArchivoListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ClienteArchivoListField, value) <> true) Then
                    Me.ClienteArchivoListField = value
                    Me.RaisePropertyChanged("ClienteArchivoList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteProgramaList() As Horizon.Launcher.PelmeRiaServiceReference.ClientePrograma()
            Get
                Return Me.ClienteProgramaListField
            End Get
            Set
                ' The ClientePrograma array is replaced, never merged. Assigning a new array drops
                ' the reference to the old one rather than appending to it.
                If (Object.ReferenceEquals(Me.ClienteProgramaListField, value) <> true) Then
                    Me.ClienteProgramaListField = value
                    Me.RaisePropertyChanged("ClienteProgramaList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Comentario() As String
            Get
                Return Me.ComentarioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ComentarioField, value) <> true) Then
                    Me.ComentarioField = value
                    Me.RaisePropertyChanged("Comentario")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContactoBackup() As String
            Get
                Return Me.ContactoBackupField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContactoBackupField, value) <> true) Then
                    Me.ContactoBackupField = value
                    Me.RaisePropertyChanged("ContactoBackup")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContraseniaBD() As String
            Get
                Return Me.ContraseniaBDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContraseniaBDField, value) <> true) Then
                    Me.ContraseniaBDField = value
                    Me.RaisePropertyChanged("ContraseniaBD")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' No encoding or decoding happens in this class. The string is stored and returned exactly
        ''' as assigned.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContraseniaRedEncoded() As String
            Get
                Return Me.ContraseniaRedEncodedField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContraseniaRedEncodedField, value) <> true) Then
                    Me.ContraseniaRedEncodedField = value
                    Me.RaisePropertyChanged("ContraseniaRedEncoded")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Controlar() As Short
            Get
                Return Me.ControlarField
            End Get
            Set
                If (Me.ControlarField.Equals(value) <> true) Then
                    Me.ControlarField = value
                    Me.RaisePropertyChanged("Controlar")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CooperativaRalraLor() As Short
            Get
                Return Me.CooperativaRalraLorField
            End Get
            Set
                If (Me.CooperativaRalraLorField.Equals(value) <> true) Then
                    Me.CooperativaRalraLorField = value
                    Me.RaisePropertyChanged("CooperativaRalraLor")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Stored exactly as assigned, with no validation or normalization. Trailing separators,
        ''' relative values and empty strings pass through unchanged to the wire.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionActualizacion() As String
            Get
                Return Me.DireccionActualizacionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DireccionActualizacionField, value) <> true) Then
                    Me.DireccionActualizacionField = value
                    Me.RaisePropertyChanged("DireccionActualizacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionCarpetaServicio() As String
            Get
                Return Me.DireccionCarpetaServicioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DireccionCarpetaServicioField, value) <> true) Then
                    Me.DireccionCarpetaServicioField = value
                    Me.RaisePropertyChanged("DireccionCarpetaServicio")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionCarpetaTareas() As String
            Get
                Return Me.DireccionCarpetaTareasField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DireccionCarpetaTareasField, value) <> true) Then
                    Me.DireccionCarpetaTareasField = value
                    Me.RaisePropertyChanged("DireccionCarpetaTareas")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionVersionesAnteriores() As String
            Get
                Return Me.DireccionVersionesAnterioresField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DireccionVersionesAnterioresField, value) <> true) Then
                    Me.DireccionVersionesAnterioresField = value
                    Me.RaisePropertyChanged("DireccionVersionesAnteriores")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A Short, not a Boolean. A caller testing it with CBool or a bare If treats every nonzero
        ''' value, including -1 and 2, as true, whereas a comparison with = 1 treats 2 as false.
        ''' Pick one reading and keep it across the code.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EsAdministrador() As Short
            Get
                Return Me.EsAdministradorField
            End Get
            Set
                If (Me.EsAdministradorField.Equals(value) <> true) Then
                    Me.EsAdministradorField = value
                    Me.RaisePropertyChanged("EsAdministrador")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Because this Date is nullable, an omitted value stays Nothing. The non-nullable dates in
        ''' RalraLorTransaccion and ZipHistorico fall back to Date.MinValue instead.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaVencimientoDemo() As Date?
            Get
                Return Me.FechaVencimientoDemoField
            End Get
            Set
                ' Nullable(Of Date).Equals treats two Nothing values as equal and otherwise defers
                ' to Date.Equals, which compares ticks only. Changing only the Kind, for example
                ' Local to Utc with the same ticks, is therefore not stored and raises nothing.
                If (Me.FechaVencimientoDemoField.Equals(value) <> true) Then
                    Me.FechaVencimientoDemoField = value
                    Me.RaisePropertyChanged("FechaVencimientoDemo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDPaqueteDescargaVersionHorizon() As Integer?
            Get
                Return Me.IDPaqueteDescargaVersionHorizonField
            End Get
            Set
                ' Going from Nothing to 0 or back counts as a change, because Nullable.Equals
                ' compares HasValue first. Either switch stores the value and raises a
                ' notification.
                If (Me.IDPaqueteDescargaVersionHorizonField.Equals(value) <> true) Then
                    Me.IDPaqueteDescargaVersionHorizonField = value
                    Me.RaisePropertyChanged("IDPaqueteDescargaVersionHorizon")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NoGenerarContraseniaRed() As Short
            Get
                Return Me.NoGenerarContraseniaRedField
            End Get
            Set
                ' As with the other Short flags, any value is stored; the setter only checks that
                ' it differs from the current one.
                If (Me.NoGenerarContraseniaRedField.Equals(value) <> true) Then
                    Me.NoGenerarContraseniaRedField = value
                    Me.RaisePropertyChanged("NoGenerarContraseniaRed")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreField, value) <> true) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreBDPrincipal() As String
            Get
                Return Me.NombreBDPrincipalField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreBDPrincipalField, value) <> true) Then
                    Me.NombreBDPrincipalField = value
                    Me.RaisePropertyChanged("NombreBDPrincipal")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreMiembroRalraLor() As String
            Get
                Return Me.NombreMiembroRalraLorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreMiembroRalraLorField, value) <> true) Then
                    Me.NombreMiembroRalraLorField = value
                    Me.RaisePropertyChanged("NombreMiembroRalraLor")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroCuentaRalraLor() As String
            Get
                Return Me.NumeroCuentaRalraLorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumeroCuentaRalraLorField, value) <> true) Then
                    Me.NumeroCuentaRalraLorField = value
                    Me.RaisePropertyChanged("NumeroCuentaRalraLor")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' NumeroDocumentoRalraLor, NumeroCuentaRalraLor, TipoDocumentoRalraLor and
        ''' NombreMiembroRalraLor are independent strings. No format, length or cross-field check is
        ''' done, and leading zeros are kept because the values are not numbers.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroDocumentoRalraLor() As String
            Get
                Return Me.NumeroDocumentoRalraLorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumeroDocumentoRalraLorField, value) <> true) Then
                    Me.NumeroDocumentoRalraLorField = value
                    Me.RaisePropertyChanged("NumeroDocumentoRalraLor")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Only a string is carried. No hashing or comparison happens in this class, so whatever is
        ''' assigned is what gets serialized and returned.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PasswordHash() As String
            Get
                Return Me.PasswordHashField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PasswordHashField, value) <> true) Then
                    Me.PasswordHashField = value
                    Me.RaisePropertyChanged("PasswordHash")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PuertoBD() As Integer
            Get
                Return Me.PuertoBDField
            End Get
            Set
                ' Any Integer is accepted here, including 0, negative numbers and values above
                ' 65535. No range check is made before the value is stored.
                If (Me.PuertoBDField.Equals(value) <> true) Then
                    Me.PuertoBDField = value
                    Me.RaisePropertyChanged("PuertoBD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ServidorBD() As String
            Get
                Return Me.ServidorBDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ServidorBDField, value) <> true) Then
                    Me.ServidorBDField = value
                    Me.RaisePropertyChanged("ServidorBD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TieneContratoActualizaciones() As Short
            Get
                Return Me.TieneContratoActualizacionesField
            End Get
            Set
                ' TieneContratoActualizaciones, TieneContratoBackup and TieneContratoSoporte are
                ' separate members. Setting one never changes the others, and each raises its own
                ' notification.
                If (Me.TieneContratoActualizacionesField.Equals(value) <> true) Then
                    Me.TieneContratoActualizacionesField = value
                    Me.RaisePropertyChanged("TieneContratoActualizaciones")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TieneContratoBackup() As Short
            Get
                Return Me.TieneContratoBackupField
            End Get
            Set
                If (Me.TieneContratoBackupField.Equals(value) <> true) Then
                    Me.TieneContratoBackupField = value
                    Me.RaisePropertyChanged("TieneContratoBackup")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TieneContratoSoporte() As Short
            Get
                Return Me.TieneContratoSoporteField
            End Get
            Set
                If (Me.TieneContratoSoporteField.Equals(value) <> true) Then
                    Me.TieneContratoSoporteField = value
                    Me.RaisePropertyChanged("TieneContratoSoporte")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoDocumentoRalraLor() As String
            Get
                Return Me.TipoDocumentoRalraLorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoDocumentoRalraLorField, value) <> true) Then
                    Me.TipoDocumentoRalraLorField = value
                    Me.RaisePropertyChanged("TipoDocumentoRalraLor")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Username() As String
            Get
                Return Me.UsernameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsernameField, value) <> true) Then
                    Me.UsernameField = value
                    Me.RaisePropertyChanged("Username")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Like ServidorBD, PuertoBD, NombreBDPrincipal and ContraseniaBD, this is stored on its
        ''' own. Nothing checks that these values are filled together or agree with each other.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UsuarioBD() As String
            Get
                Return Me.UsuarioBDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsuarioBDField, value) <> true) Then
                    Me.UsuarioBDField = value
                    Me.RaisePropertyChanged("UsuarioBD")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Clase que almacena la información de cada transacción efectuada por un Cliente con RALRALOR.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RalraLorTransaccion", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RalraLorTransaccion
        Inherits PelmeRiaPCLBaseModel
        
        ''' <summary>
        ''' Until assigned or deserialized, the string fields of a transaction are Nothing and its
        ''' numeric fields are 0, Importe included. A new RalraLorTransaccion therefore has no
        ''' identifying values of its own.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ApprovalTokenField As String
        
        ''' <summary>
        ''' This back-reference and Cliente.RalraLorTransaccionList can point at each other. The
        ''' contract does not set IsReference. If a Cliente's list holds a transaction whose Cliente
        ''' is that same object, DataContractSerializer with default settings throws on the cycle
        ''' instead of writing the message. Without cycles, an object reached twice is written as
        ''' two separate copies.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As Horizon.Launcher.PelmeRiaServiceReference.Cliente
        
        ''' <summary>
        ''' Integer here, while Cliente.CooperativaRalraLor is a Short. Copying this value into that
        ''' property needs a narrowing conversion, which Option Strict On forces to be written
        ''' explicitly, for example with CShort. That conversion throws OverflowException for 40000,
        ''' which is above 32767.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CooperativaDebitoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CuentaDebitoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionAprobacionField As String
        
        ''' <summary>
        ''' Estado is a raw Integer. Any value is accepted, and this class holds no mapping from
        ''' numbers to named states.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EstadoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaCreacionField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private GUIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDClienteField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImporteField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreDebitoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OperationIDField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SFATokenField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SFATypeField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ApprovalToken() As String
            Get
                Return Me.ApprovalTokenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ApprovalTokenField, value) <> true) Then
                    Me.ApprovalTokenField = value
                    Me.RaisePropertyChanged("ApprovalToken")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this never adds the transaction to that Cliente's RalraLorTransaccionList and
        ''' never changes IDCliente. Keeping the three consistent is left to the caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As Horizon.Launcher.PelmeRiaServiceReference.Cliente
            Get
                Return Me.ClienteField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ClienteField, value) <> true) Then
                    Me.ClienteField = value
                    Me.RaisePropertyChanged("Cliente")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CooperativaDebito() As Integer
            Get
                Return Me.CooperativaDebitoField
            End Get
            Set
                If (Me.CooperativaDebitoField.Equals(value) <> true) Then
                    Me.CooperativaDebitoField = value
                    Me.RaisePropertyChanged("CooperativaDebito")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CuentaDebito() As String
            Get
                Return Me.CuentaDebitoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CuentaDebitoField, value) <> true) Then
                    Me.CuentaDebitoField = value
                    Me.RaisePropertyChanged("CuentaDebito")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionAprobacion() As String
            Get
                Return Me.DireccionAprobacionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DireccionAprobacionField, value) <> true) Then
                    Me.DireccionAprobacionField = value
                    Me.RaisePropertyChanged("DireccionAprobacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Estado() As Integer
            Get
                Return Me.EstadoField
            End Get
            Set
                If (Me.EstadoField.Equals(value) <> true) Then
                    Me.EstadoField = value
                    Me.RaisePropertyChanged("Estado")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaCreacion() As Date
            Get
                Return Me.FechaCreacionField
            End Get
            Set
                ' Date.Equals compares ticks only. With 10:00 Local stored, assigning 10:00 Utc
                ' with the same tick count is treated as unchanged, so the stored Kind stays Local
                ' and no notification is raised.
                If (Me.FechaCreacionField.Equals(value) <> true) Then
                    Me.FechaCreacionField = value
                    Me.RaisePropertyChanged("FechaCreacion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Guid Operacion en Tabla
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property GUID() As String
            Get
                Return Me.GUIDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.GUIDField, value) <> true) Then
                    Me.GUIDField = value
                    Me.RaisePropertyChanged("GUID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Identificador de cliente
        ''' </summary>
        ''' <value>Integer</value>
        ''' <returns>Integer</returns>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDCliente() As Integer
            Get
                Return Me.IDClienteField
            End Get
            Set
                If (Me.IDClienteField.Equals(value) <> true) Then
                    Me.IDClienteField = value
                    Me.RaisePropertyChanged("IDCliente")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Importe a debitar
        ''' </summary>
        ''' <value>Decimal</value>
        ''' <returns>Decimal</returns>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Importe() As Decimal
            Get
                Return Me.ImporteField
            End Get
            Set
                ' Decimal.Equals ignores scale. With 1.0 stored, assigning 1.00 compares equal, so
                ' the stored value keeps its single decimal place and no notification is raised.
                ' Assigning 1.01 is a real change and is stored.
                If (Me.ImporteField.Equals(value) <> true) Then
                    Me.ImporteField = value
                    Me.RaisePropertyChanged("Importe")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nombre de Debito en la transacción
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreDebito() As String
            Get
                Return Me.NombreDebitoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreDebitoField, value) <> true) Then
                    Me.NombreDebitoField = value
                    Me.RaisePropertyChanged("NombreDebito")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' If operation is approved, save operation id
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OperationID() As String
            Get
                Return Me.OperationIDField
            End Get
            Set
                ' OperationID is not tied to Estado. The setter stores any string whatever the
                ' transaction's state, and clearing Estado leaves OperationID as it was.
                If (Object.ReferenceEquals(Me.OperationIDField, value) <> true) Then
                    Me.OperationIDField = value
                    Me.RaisePropertyChanged("OperationID")
                End If
            End Set
        End Property
        
        '''<summary>
        '''Token de debito (un solo uso)
        '''</summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SFAToken() As String
            Get
                Return Me.SFATokenField
            End Get
            Set
                ' The class keeps no record of reads. The getter returns the same token every time
                ' until a different string instance is assigned.
                If (Object.ReferenceEquals(Me.SFATokenField, value) <> true) Then
                    Me.SFATokenField = value
                    Me.RaisePropertyChanged("SFAToken")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SFAType() As String
            Get
                Return Me.SFATypeField
            End Get
            Set
                ' SFAType is a free string. No set of allowed values is checked, and it is not
                ' linked to SFAToken, so changing one leaves the other unchanged.
                If (Object.ReferenceEquals(Me.SFATypeField, value) <> true) Then
                    Me.SFATypeField = value
                    Me.RaisePropertyChanged("SFAType")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ClienteArchivo", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ClienteArchivo
        Inherits PelmeRiaPCLBaseModel
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As Horizon.Launcher.PelmeRiaServiceReference.Cliente
        
        ''' <summary>
        ''' Defaults to 0 when neither assigned nor present in the payload. A file whose Cliente
        ''' object is set but whose IDCliente was never filled still reports 0 here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDClienteField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        ''' <summary>
        ''' A file in its owner's ClienteArchivoList that points back to that owner here forms the
        ''' same cycle as RalraLorTransaccion.Cliente, and default serializer settings reject it.
        ''' Setting this property never updates IDCliente.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As Horizon.Launcher.PelmeRiaServiceReference.Cliente
            Get
                Return Me.ClienteField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ClienteField, value) <> true) Then
                    Me.ClienteField = value
                    Me.RaisePropertyChanged("Cliente")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDCliente() As Integer
            Get
                Return Me.IDClienteField
            End Get
            Set
                If (Me.IDClienteField.Equals(value) <> true) Then
                    Me.IDClienteField = value
                    Me.RaisePropertyChanged("IDCliente")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                ' The same reference test as elsewhere applies. An identical file name held in a
                ' new string instance is stored again and re-raises Nombre.
                If (Object.ReferenceEquals(Me.NombreField, value) <> true) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ZipHistorico", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class ZipHistorico
        Inherits PelmeRiaPCLBaseModel
        
        ''' <summary>
        ''' Carried as a string only. This class neither computes it nor verifies it against any
        ''' file content.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChecksumField As String
        
        ''' <summary>
        ''' EsCompleto is a Short like the flags in Cliente, so the same caution holds: If and CBool
        ''' treat any nonzero value as true.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EsCompletoField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        ''' <summary>
        ''' An Integer, so it holds whole numbers only, up to Integer.MaxValue (2,147,483,647).
        ''' Values above that cannot be represented in this member.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TamanioKBField As Integer
        
        ''' <summary>
        ''' Nothing until assigned or received, as with the array members of Cliente. Test for
        ''' Nothing before enumerating.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadControlHistoricoListField() As Horizon.Launcher.PelmeRiaServiceReference.UnidadControlHistorico
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Checksum() As String
            Get
                Return Me.ChecksumField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ChecksumField, value) <> true) Then
                    Me.ChecksumField = value
                    Me.RaisePropertyChanged("Checksum")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EsCompleto() As Short
            Get
                Return Me.EsCompletoField
            End Get
            Set
                If (Me.EsCompletoField.Equals(value) <> true) Then
                    Me.EsCompletoField = value
                    Me.RaisePropertyChanged("EsCompleto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHora() As Date
            Get
                Return Me.FechaHoraField
            End Get
            Set
                ' FechaHora uses the same ticks-only comparison as FechaCreacion. A change in Kind
                ' alone is not stored and raises nothing.
                If (Me.FechaHoraField.Equals(value) <> true) Then
                    Me.FechaHoraField = value
                    Me.RaisePropertyChanged("FechaHora")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreField, value) <> true) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TamanioKB() As Integer
            Get
                Return Me.TamanioKBField
            End Get
            Set
                If (Me.TamanioKBField.Equals(value) <> true) Then
                    Me.TamanioKBField = value
                    Me.RaisePropertyChanged("TamanioKB")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UnidadControlHistoricoList() As Horizon.Launcher.PelmeRiaServiceReference.UnidadControlHistorico()
            Get
                Return Me.UnidadControlHistoricoListField
            End Get
            Set
                ' Only assigning another array raises UnidadControlHistoricoList. Replacing an
                ' element inside the current array changes the data silently.
                If (Object.ReferenceEquals(Me.UnidadControlHistoricoListField, value) <> true) Then
                    Me.UnidadControlHistoricoListField = value
                    Me.RaisePropertyChanged("UnidadControlHistoricoList")
                End If
            End Set
        End Property
    End Class
    
End Namespace
