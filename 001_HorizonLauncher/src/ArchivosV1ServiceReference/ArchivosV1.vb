' Declares the data contracts that the data contract serializer reads and writes for file,
' download-package and file-part exchanges. There are three families of types. Request classes
' derive from SolicitudServicio and carry lists of integers or strings, or one model object. Model
' classes derive from BaseModel, which supplies ID, creation and modification timestamps and
' RStatus. Response classes derive from RespuestaServicio. Every property setter first compares
' the new value with the stored one, by reference for objects and by Equals for value types, and
' only on a difference stores it and calls RaisePropertyChanged with the property's name.
' KnownType lists on the two base classes tell the serializer which derived types may appear where
' the base type is declared.
Option Strict On
Option Explicit On


Namespace ArchivosV1ServiceReference
    
    ''' <summary>
    ''' The DataContract Name and Namespace values, not the class name, set the XML names the
    ''' serializer matches on, so the class can be renamed freely but these strings must stay as
    ''' they are. DebuggerStepThrough makes the debugger step over these accessors rather than into
    ''' them.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ObtenerPaqueteDescargasSolicitud", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class ObtenerPaqueteDescargasSolicitud
        Inherits SolicitudServicio
        
        ''' <summary>
        ''' OptionalField only matters for formatter-based serialization, enabled by Serializable: a
        ''' stream that lacks this field still deserializes and leaves the list as Nothing. For the
        ''' data contract serializer, members are already optional because no DataMember here sets
        ''' IsRequired.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDDiferentesField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDsField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TiposField As System.Collections.Generic.List(Of PaqueteDescarga.TipoPaquete)
        
        ''' <summary>
        ''' Members without an Order value are written first, sorted by ordinal name comparison. In
        ''' this class that gives IDDiferentes, IDs, Tipos. When reading, the data contract
        ''' serializer expects elements in that sequence, so renaming a member can move its position
        ''' on the wire.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDDiferentes() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDDiferentesField
            End Get
            Set
                ' ReferenceEquals makes only a different list instance count as a change. Adding
                ' or removing items in the list already held raises no notification. Assigning
                ' Nothing when the field is already Nothing does nothing.
                If (Object.ReferenceEquals(Me.IDDiferentesField, value) <> true) Then
                    Me.IDDiferentesField = value
                    Me.RaisePropertyChanged("IDDiferentes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDs() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDsField, value) <> true) Then
                    Me.IDsField = value
                    Me.RaisePropertyChanged("IDs")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each TipoPaquete element is written by its member name, so a list holding a number
        ''' outside the enum's four values cannot be serialized.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tipos() As System.Collections.Generic.List(Of PaqueteDescarga.TipoPaquete)
            Get
                Return Me.TiposField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TiposField, value) <> true) Then
                    Me.TiposField = value
                    Me.RaisePropertyChanged("Tipos")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one PaqueteDescarga together with a list of PaqueteDescargaArchivo. Both derive from
    ''' BaseModel, so every nested object brings its own ID, timestamps and RStatus along with it.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GuardarPaqueteDescargaSolicitud", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class GuardarPaqueteDescargaSolicitud
        Inherits SolicitudServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PaqueteDescargaField As PaqueteDescarga
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PaqueteDescargaArchivosField As System.Collections.Generic.List(Of PaqueteDescargaArchivo)
        
        ''' <summary>
        ''' The name string passed to RaisePropertyChanged must match the property name exactly,
        ''' because listeners get nothing else to tell which property changed.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PaqueteDescarga() As PaqueteDescarga
            Get
                Return Me.PaqueteDescargaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PaqueteDescargaField, value) <> true) Then
                    Me.PaqueteDescargaField = value
                    Me.RaisePropertyChanged("PaqueteDescarga")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Sorted after PaqueteDescarga because, without Order values, the ordinal comparison
        ''' places the shorter prefix first.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PaqueteDescargaArchivos() As System.Collections.Generic.List(Of PaqueteDescargaArchivo)
            Get
                Return Me.PaqueteDescargaArchivosField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PaqueteDescargaArchivosField, value) <> true) Then
                    Me.PaqueteDescargaArchivosField = value
                    Me.RaisePropertyChanged("PaqueteDescargaArchivos")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Worked ordering: comparing the third characters 'D' (68), 'P' (80) and 's' (115) gives
    ''' IDDiferentes, IDPaqueteDescargas, IDs. That matches the declaration sequence and the order
    ''' the elements appear in the XML.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ObtenerPaqueteDescargaArchivosSolicitud", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class ObtenerPaqueteDescargaArchivosSolicitud
        Inherits SolicitudServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDDiferentesField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDPaqueteDescargasField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDsField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDDiferentes() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDDiferentesField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDDiferentesField, value) <> true) Then
                    Me.IDDiferentesField = value
                    Me.RaisePropertyChanged("IDDiferentes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDPaqueteDescargas() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDPaqueteDescargasField
            End Get
            Set
                ' As with the other list setters, only replacing the list instance raises
                ' IDPaqueteDescargas; changing its contents in place raises nothing.
                If (Object.ReferenceEquals(Me.IDPaqueteDescargasField, value) <> true) Then
                    Me.IDPaqueteDescargasField = value
                    Me.RaisePropertyChanged("IDPaqueteDescargas")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDs() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDsField, value) <> true) Then
                    Me.IDsField = value
                    Me.RaisePropertyChanged("IDs")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one PaqueteDescargaArchivo on its own, unlike the request above that pairs a package
    ''' with its whole file list.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GuardarPaqueteDescargaArchivoSolicitud", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class GuardarPaqueteDescargaArchivoSolicitud
        Inherits SolicitudServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PaqueteDescargaArchivoField As PaqueteDescargaArchivo
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PaqueteDescargaArchivo() As PaqueteDescargaArchivo
            Get
                Return Me.PaqueteDescargaArchivoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PaqueteDescargaArchivoField, value) <> true) Then
                    Me.PaqueteDescargaArchivoField = value
                    Me.RaisePropertyChanged("PaqueteDescargaArchivo")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Combines three integer lists with a Boolean flag. It is the only request here with a
    ''' value-type member, so that member always has a value even when never set.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ObtenerParteArchivosSolicitud", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class ObtenerParteArchivosSolicitud
        Inherits SolicitudServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDArchivosField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDDiferentesField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDsField As System.Collections.Generic.List(Of Integer)
        
        ''' <summary>
        ''' Boolean fields start as False, so a new request sends IncluirBytes as False unless the
        ''' caller sets it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IncluirBytesField As Boolean
        
        ''' <summary>
        ''' Ordinal order puts IDArchivos, IDDiferentes and IDs ('A' 65 &lt; 'D' 68 &lt; 's' 115 at
        ''' the third character) before IncluirBytes ('D' 68 &lt; 'n' 110 at the second).
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDArchivos() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDArchivosField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDArchivosField, value) <> true) Then
                    Me.IDArchivosField = value
                    Me.RaisePropertyChanged("IDArchivos")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDDiferentes() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDDiferentesField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDDiferentesField, value) <> true) Then
                    Me.IDDiferentesField = value
                    Me.RaisePropertyChanged("IDDiferentes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDs() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDsField, value) <> true) Then
                    Me.IDsField = value
                    Me.RaisePropertyChanged("IDs")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IncluirBytes() As Boolean
            Get
                Return Me.IncluirBytesField
            End Get
            Set
                ' A value-type comparison, so setting True twice raises one notification, and
                ' setting False on a fresh instance raises none because the field is already
                ' False.
                If (Me.IncluirBytesField.Equals(value) <> true) Then
                    Me.IncluirBytesField = value
                    Me.RaisePropertyChanged("IncluirBytes")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The ParteArchivo sent here includes its Bytes array, so the message size grows with that
    ''' array.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GuardarParteArchivoSolicitud", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class GuardarParteArchivoSolicitud
        Inherits SolicitudServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ParteArchivoField As ParteArchivo
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ParteArchivo() As ParteArchivo
            Get
                Return Me.ParteArchivoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ParteArchivoField, value) <> true) Then
                    Me.ParteArchivoField = value
                    Me.RaisePropertyChanged("ParteArchivo")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Mixes string lists (Checksums, Nombres) with integer lists. The ordinal element order is
    ''' Checksums, IDDiferentes, IDs, Nombres, since uppercase 'C' &lt; 'I' &lt; 'N'.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ObtenerArchivosSolicitud", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class ObtenerArchivosSolicitud
        Inherits SolicitudServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChecksumsField As System.Collections.Generic.List(Of String)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDDiferentesField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDsField As System.Collections.Generic.List(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombresField As System.Collections.Generic.List(Of String)
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Checksums() As System.Collections.Generic.List(Of String)
            Get
                Return Me.ChecksumsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ChecksumsField, value) <> true) Then
                    Me.ChecksumsField = value
                    Me.RaisePropertyChanged("Checksums")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDDiferentes() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDDiferentesField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDDiferentesField, value) <> true) Then
                    Me.IDDiferentesField = value
                    Me.RaisePropertyChanged("IDDiferentes")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDs() As System.Collections.Generic.List(Of Integer)
            Get
                Return Me.IDsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IDsField, value) <> true) Then
                    Me.IDsField = value
                    Me.RaisePropertyChanged("IDs")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombres() As System.Collections.Generic.List(Of String)
            Get
                Return Me.NombresField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombresField, value) <> true) Then
                    Me.NombresField = value
                    Me.RaisePropertyChanged("Nombres")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds Nombre and Checksum to BaseModel. Base-class members are serialized before derived
    ''' ones, so the full element order is ID, FHCreacion, FHModificacion, RStatus, Nombre,
    ''' Checksum.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Archivo", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class Archivo
        Inherits BaseModel
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChecksumField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                ' Strings are compared by reference here, not by content. A string equal in text
                ' to the stored one but held in a different instance still replaces the field and
                ' raises Nombre, for example "a" read from XML versus "a" built by concatenation.
                If (Object.ReferenceEquals(Me.NombreField, value) <> true) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places Checksum after Nombre, which has no Order and is therefore written first
        ''' within this class.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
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
    End Class
    
    ''' <summary>
    ''' KnownType lists the five classes that may appear where a BaseModel is declared. The
    ''' serializer uses this list to map an incoming derived type name to a class, so a BaseModel
    ''' subclass missing from the list fails to deserialize through a BaseModel reference. This
    ''' contract's namespace differs from its subclasses', so its four members are written under
    ''' their own namespace.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="BaseModel", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Compartido.V1"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CambioBD)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PaqueteDescarga)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(PaqueteDescargaArchivo)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ParteArchivo)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Archivo)),  _
     System.SerializableAttribute()>  _
    Public Class BaseModel
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps extension data out of formatter-based serialization. Unrecognised
        ''' elements therefore survive only a round trip through the data contract serializer.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Integer fields start at 0, so an object created locally reports ID 0 until a value is
        ''' assigned or deserialized.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FHCreacionField As Date
        
        ''' <summary>
        ''' Nullable, unlike FHCreacion, so a missing modification time can be represented as
        ''' Nothing, which the serializer writes as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FHModificacionField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RStatusField As Short
        
        ''' <summary>
        ''' On read, the serializer stores any elements it does not recognise here and writes them
        ''' back out on write. That keeps members from a newer contract when an object is received
        ''' and sent back. This setter raises no notification, and Browsable(False) hides the
        ''' property from property grids.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As Integer
            Get
                Return Me.IDField
            End Get
            Set
                If (Me.IDField.Equals(value) <> true) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order values 1, 2 and 3 fix FHCreacion, FHModificacion and RStatus after ID, which has
        ''' no Order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public Property FHCreacion() As Date
            Get
                Return Me.FHCreacionField
            End Get
            Set
                If (Me.FHCreacionField.Equals(value) <> true) Then
                    Me.FHCreacionField = value
                    Me.RaisePropertyChanged("FHCreacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public Property FHModificacion() As System.Nullable(Of Date)
            Get
                Return Me.FHModificacionField
            End Get
            Set
                ' Nullable Equals treats Nothing and Nothing as equal, so no event fires. Nothing
                ' against a date fires one. Date equality compares ticks only, so two dates with
                ' the same ticks but a different Kind count as equal and raise nothing.
                If (Me.FHModificacionField.Equals(value) <> true) Then
                    Me.FHModificacionField = value
                    Me.RaisePropertyChanged("FHModificacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public Property RStatus() As Short
            Get
                Return Me.RStatusField
            End Get
            Set
                ' Short compares by value; assigning the same number again leaves the field and
                ' listeners untouched.
                If (Me.RStatusField.Equals(value) <> true) Then
                    Me.RStatusField = value
                    Me.RaisePropertyChanged("RStatus")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' In Visual Basic an event can be raised only in the class that declares it, so subclasses
        ''' reach it through the protected RaisePropertyChanged below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Wraps the name in PropertyChangedEventArgs and raises the event. With no handlers
        ''' attached, RaiseEvent does nothing. The name is not checked against real properties, so a
        ''' mistyped string notifies a property that does not exist.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Adds an integer VersionCodigo, a date Fecha and a string Comando, written in that order
    ''' after the four BaseModel members.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CambioBD", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class CambioBD
        Inherits BaseModel
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionCodigoField As Integer
        
        ''' <summary>
        ''' Fecha is separate from the inherited FHCreacion and FHModificacion, so each object
        ''' carries three date values that can differ.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ComandoField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionCodigo() As Integer
            Get
                Return Me.VersionCodigoField
            End Get
            Set
                If (Me.VersionCodigoField.Equals(value) <> true) Then
                    Me.VersionCodigoField = value
                    Me.RaisePropertyChanged("VersionCodigo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public Property Fecha() As Date
            Get
                Return Me.FechaField
            End Get
            Set
                If (Me.FechaField.Equals(value) <> true) Then
                    Me.FechaField = value
                    Me.RaisePropertyChanged("Fecha")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public Property Comando() As String
            Get
                Return Me.ComandoField
            End Get
            Set
                ' Comando uses the same reference comparison as the other strings, so equal text
                ' from another instance still raises Comando.
                If (Object.ReferenceEquals(Me.ComandoField, value) <> true) Then
                    Me.ComandoField = value
                    Me.RaisePropertyChanged("Comando")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds a TipoPaquete value, a Nombre and a Version. Version is a string, so it is compared and
    ''' carried as text rather than as a number.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PaqueteDescarga", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class PaqueteDescarga
        Inherits BaseModel
        
        ''' <summary>
        ''' An enum field starts at zero, so a new PaqueteDescarga reports Tipo as
        ''' TipoPaquete.PaqueteDescarga until it is set.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoField As PaqueteDescarga.TipoPaquete
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tipo() As PaqueteDescarga.TipoPaquete
            Get
                Return Me.TipoField
            End Get
            Set
                ' Enum values compare by value, so reassigning the current TipoPaquete raises no
                ' notification.
                If (Me.TipoField.Equals(value) <> true) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public Property Version() As String
            Get
                Return Me.VersionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VersionField, value) <> true) Then
                    Me.VersionField = value
                    Me.RaisePropertyChanged("Version")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nested inside PaqueteDescarga with contract name PaqueteDescarga.TipoPaquete and a Short
        ''' underlying type. Because each member carries EnumMember, values travel as member names:
        ''' VersionHorizon is written as that text, not as 1. A value such as CType(7, TipoPaquete)
        ''' has no member and makes serialization throw.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="PaqueteDescarga.TipoPaquete", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1")>  _
        Public Enum TipoPaquete As Short
            
            ''' <summary>
            ''' This member shares the enclosing class's name, so code outside the class writes it
            ''' as PaqueteDescarga.TipoPaquete.PaqueteDescarga to avoid ambiguity.
            ''' </summary>
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            PaqueteDescarga = 0
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            VersionHorizon = 1
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            VersionActualizador = 2
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            VersionBackupStudio = 3
        End Enum
    End Class
    
    ''' <summary>
    ''' Holds an integer IDPaqueteDescarga, a Nombre and a Checksum on top of the BaseModel members.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PaqueteDescargaArchivo", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class PaqueteDescargaArchivo
        Inherits BaseModel
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDPaqueteDescargaField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChecksumField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDPaqueteDescarga() As Integer
            Get
                Return Me.IDPaqueteDescargaField
            End Get
            Set
                If (Me.IDPaqueteDescargaField.Equals(value) <> true) Then
                    Me.IDPaqueteDescargaField = value
                    Me.RaisePropertyChanged("IDPaqueteDescarga")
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
        
        ''' <summary>
        ''' Order 2 with no Order 1 member in this class is allowed, because Order only sorts. The
        ''' element order is IDPaqueteDescarga, Nombre (both without Order, sorted ordinally), then
        ''' Checksum.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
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
    End Class
    
    ''' <summary>
    ''' Holds an integer IDArchivo, an integer Orden and a byte array. After the base members,
    ''' IDArchivo and Orden are written in ordinal order, then Bytes with Order 2.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ParteArchivo", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class ParteArchivo
        Inherits BaseModel
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDArchivoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OrdenField As Integer
        
        ''' <summary>
        ''' The data contract serializer writes a byte array as base64 text, which is about four
        ''' characters for every three bytes. A Nothing array is written as nil.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BytesField() As Byte
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDArchivo() As Integer
            Get
                Return Me.IDArchivoField
            End Get
            Set
                If (Me.IDArchivoField.Equals(value) <> true) Then
                    Me.IDArchivoField = value
                    Me.RaisePropertyChanged("IDArchivo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Orden() As Integer
            Get
                Return Me.OrdenField
            End Get
            Set
                If (Me.OrdenField.Equals(value) <> true) Then
                    Me.OrdenField = value
                    Me.RaisePropertyChanged("Orden")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public Property Bytes() As Byte()
            Get
                Return Me.BytesField
            End Get
            Set
                ' Reference comparison again: writing into the array already held raises nothing,
                ' so a new array has to be assigned for Bytes to be raised.
                If (Object.ReferenceEquals(Me.BytesField, value) <> true) Then
                    Me.BytesField = value
                    Me.RaisePropertyChanged("Bytes")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Root of the response types. It has no data members of its own, only extension data and
    ''' change notification. Its KnownType list names eleven derived response types, and a response
    ''' type left out of it cannot be deserialized where RespuestaServicio is declared.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaServicio", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Compartido.V1"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(GuardarArchivoRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(BorrarArchivoRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ObtenerCambioBDsRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(GuardarCambioBDRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ObtenerPaqueteDescargasRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(GuardarPaqueteDescargaRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ObtenerPaqueteDescargaArchivosRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(GuardarPaqueteDescargaArchivoRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ObtenerParteArchivosRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(GuardarParteArchivoRespuesta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ObtenerArchivosRespuesta)),  _
     System.SerializableAttribute()>  _
    Public Class RespuestaServicio
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same role as BaseModel's extension field: unrecognised response elements are kept here
        ''' for the round trip and skipped by formatter-based serialization.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Duplicates BaseModel's helper because responses do not inherit from BaseModel; each
        ''' hierarchy has its own event and raiser.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Returns one Archivo. Since Archivo derives from BaseModel, the ID, timestamps and RStatus
    ''' travel with its Nombre and Checksum.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GuardarArchivoRespuesta", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class GuardarArchivoRespuesta
        Inherits RespuestaServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ArchivoField As Archivo
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Archivo() As Archivo
            Get
                Return Me.ArchivoField
            End Get
            Set
                ' Only a different Archivo instance raises notification; changing Nombre or
                ' Checksum on the held Archivo raises that object's own event instead.
                If (Object.ReferenceEquals(Me.ArchivoField, value) <> true) Then
                    Me.ArchivoField = value
                    Me.RaisePropertyChanged("Archivo")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Declares no members. A received instance carries nothing beyond what ExtensionData captures,
    ''' and the only information it gives is which response type arrived.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="BorrarArchivoRespuesta", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Archivos.V1"),  _
     System.SerializableAttribute()>  _
    Public Class BorrarArchivoRespuesta
        Inherits RespuestaServicio
    End Class
End Namespace
