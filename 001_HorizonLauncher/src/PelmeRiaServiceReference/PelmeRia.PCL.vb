' Defines serializable data-contract classes that all derive from PelmeRiaRespuestaV1, which
' carries the shared Completed flag and PromptContainers array. Each subclass adds at most two
' payload members: a single object, an array, or a string. The base class's KnownType list lets
' the DataContractSerializer turn a reply declared as the base type into the matching subclass.
' Its IExtensibleDataObject slot keeps XML elements the contract does not declare. Every property
' setter compares the stored and incoming value and calls the shared protected
' RaisePropertyChanged only when they differ, so bound views see one event per real change.
Option Strict On
Option Explicit On


Namespace PelmeRiaServiceReference
    
    ''' <summary>
    ''' Root of the reply hierarchy. Each KnownType entry tells the DataContractSerializer that the
    ''' named subclass may appear wherever PelmeRiaRespuestaV1 is declared; removing an entry makes
    ''' a reply of that subclass fail to deserialize when it arrives typed as the base. The Name and
    ''' Namespace pair is the wire identity the payload must match, so the VB class can be renamed
    ''' but those strings cannot change without breaking the exchange. DebuggerStepThrough makes the
    ''' debugger step over these accessors.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="PelmeRiaRespuestaV1", [Namespace]:="http://schemas.datacontra"& _ 
        "ct.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaRecargarTransaccionRalraLorV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerMetodosAprobacionRalraLorV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaCrearTransaccionRalraLorV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaReenviarCodigoAprobacionRalraLorV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaConfirmarTransaccionRalraLorV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTransaccionesRalraLorV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerChangelogsV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoChangelogV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarChangelogV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarChangelogV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesEnClientesViewV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClientesV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerClienteEnActualizarViewV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevoClienteProgramaV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaModificarClienteProgramaV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarClienteProgramaV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaLoginV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerContraseniaRedV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerInformacionesActualizarViewV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerLogsEnLogViewV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaLogearV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerNumerosRUCsV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerRUCV2)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerDocumentosElectronicosV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaGuardarRUCsV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaValidarRUCListV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaImportarRUCsV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerTipoCambioV2)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaNuevaVersionHorizonV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaEliminarVersionHorizonV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnVersionesViewV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionesHorizonEnActualizarViewV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1)),  _
     Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(Global.Horizon.Launcher.PelmeRiaServiceReference.RespuestaObtenerCuentasRalraLorV1))>  _
    Public Class PelmeRiaRespuestaV1
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds XML elements the contract does not declare, so a later call can serialize them
        ''' back out. NonSerialized keeps this slot out of formatter streams, so unknown elements
        ''' survive only DataContractSerializer round trips.
        ''' </summary>
        <Global.System.NonSerializedAttribute()>  _
        Private extensionDataField As Global.System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a formatter stream that lacks this field deserialize without error,
        ''' leaving the Boolean default of False.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CompletedField As Boolean
        
        ''' <summary>
        ''' Backing array for PromptContainers; it stays Nothing unless the payload or a caller
        ''' supplies one, so readers must test for Nothing before indexing.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PromptContainersField() As PromptContainer
        
        ''' <summary>
        ''' Browsable(False) hides this slot from property grids. The serializer fills it with any
        ''' element it did not map to a data member.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As Global.System.Runtime.Serialization.ExtensionDataObject Implements Global.System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember on the property makes the serializer read and write through this getter and
        ''' setter. With no Order given, members are emitted alphabetically, base class first. For
        ''' example, Completed then PromptContainers here, followed by a subclass's own members.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Completed() As Boolean
            Get
                Return Me.CompletedField
            End Get
            Set
                ' Only a real change stores and notifies. With CompletedField False, assigning
                ' False does nothing, while assigning True stores it and raises PropertyChanged
                ' with "Completed". The same holds when the serializer sets the value, though a
                ' freshly created object has no handlers attached yet.
                If (Me.CompletedField.Equals(value) <> true) Then
                    Me.CompletedField = value
                    Me.RaisePropertyChanged("Completed")
                End If
            End Set
        End Property
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PromptContainers() As PromptContainer()
            Get
                Return Me.PromptContainersField
            End Get
            Set
                ' Compares array references, not contents. Replacing elements inside the current
                ' array raises nothing, while assigning a different array with identical elements
                ' counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.PromptContainersField, value) <> true) Then
                    Me.PromptContainersField = value
                    Me.RaisePropertyChanged("PromptContainers")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Lets bindings observe every data member of this class and its subclasses; the argument
        ''' carries the property name as a string.
        ''' </summary>
        Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so each subclass setter can notify through the same event. The string passed
        ''' must match the property name exactly, or bound views will not refresh.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters can call this
            ' unconditionally; Me is passed as the sender.
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<summary>
    '''Respuesta de recargar Transaccion
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaRecargarTransaccionRalraLorV1", [Namespace]:="http://schemas.datacont"& _ 
        "ract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaRecargarTransaccionRalraLorV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Backing field for the Transaccion member; OptionalField keeps older formatter streams
        ''' without it readable, leaving Nothing.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransaccionField As RalraLorTransaccionDTOV1
        
        ''' <summary>
        ''' Added after the inherited members in serialization order, because derived members follow
        ''' the base class members.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Transaccion() As RalraLorTransaccionDTOV1
            Get
                Return Me.TransaccionField
            End Get
            Set
                ' Reference comparison: assigning the same RalraLorTransaccionDTOV1 instance is
                ' silent, while a different instance with equal contents raises "Transaccion".
                If (Object.ReferenceEquals(Me.TransaccionField, value) <> true) Then
                    Me.TransaccionField = value
                    Me.RaisePropertyChanged("Transaccion")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de obtener metodos de aprobacion
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerMetodosAprobacionRalraLorV1", [Namespace]:="http://schemas.datacont"& _ 
        "ract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaObtenerMetodosAprobacionRalraLorV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Backing array for MetodoAprobacionList; Nothing and an empty array are distinct states
        ''' that callers may need to treat alike.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MetodoAprobacionListField() As MetodoAprobacionRalraLor
        
        ''' <summary>
        ''' Exposes the MetodoAprobacionRalraLor array directly, so a caller that edits elements in
        ''' place changes this object without any notification.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MetodoAprobacionList() As MetodoAprobacionRalraLor()
            Get
                Return Me.MetodoAprobacionListField
            End Get
            Set
                ' Only a new array reference stores and notifies, as with PromptContainers in the
                ' base class.
                If (Object.ReferenceEquals(Me.MetodoAprobacionListField, value) <> true) Then
                    Me.MetodoAprobacionListField = value
                    Me.RaisePropertyChanged("MetodoAprobacionList")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de crear Transaccion
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaCrearTransaccionRalraLorV1", [Namespace]:="http://schemas.datacont"& _ 
        "ract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaCrearTransaccionRalraLorV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Same shape as the Transaccion member of RespuestaRecargarTransaccionRalraLorV1. It is
        ''' kept as a separate contract because the wire name in DataContract differs.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransaccionField As RalraLorTransaccionDTOV1
        
        ''' <summary>
        ''' Carries the RalraLorTransaccionDTOV1 payload for this reply; it stays Nothing when the
        ''' payload omits the element.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Transaccion() As RalraLorTransaccionDTOV1
            Get
                Return Me.TransaccionField
            End Get
            Set
                ' A differing reference is stored before the event is raised, so handlers reading
                ' Transaccion see the new value.
                If (Object.ReferenceEquals(Me.TransaccionField, value) <> true) Then
                    Me.TransaccionField = value
                    Me.RaisePropertyChanged("Transaccion")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de reenviar Codigo de Aprobacion
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaReenviarCodigoAprobacionRalraLorV1", [Namespace]:="http://schemas.data"& _ 
        "contract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaReenviarCodigoAprobacionRalraLorV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Third reply type that carries a single RalraLorTransaccionDTOV1; the data contract name
        ''' is what tells them apart on the wire.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransaccionField As RalraLorTransaccionDTOV1
        
        ''' <summary>
        ''' Serialized after the base members Completed and PromptContainers.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Transaccion() As RalraLorTransaccionDTOV1
            Get
                Return Me.TransaccionField
            End Get
            Set
                ' Handlers are notified with the literal "Transaccion", which must stay in step
                ' with the property name if either is renamed.
                If (Object.ReferenceEquals(Me.TransaccionField, value) <> true) Then
                    Me.TransaccionField = value
                    Me.RaisePropertyChanged("Transaccion")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply whose only addition to the base is a RalraLorTransaccionDTOV1. It must stay in the
    ''' base KnownType list to be recognised when the reply is typed as PelmeRiaRespuestaV1.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaConfirmarTransaccionRalraLorV1", [Namespace]:="http://schemas.dataco"& _ 
        "ntract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaConfirmarTransaccionRalraLorV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' OptionalField on this field applies only to formatter serialization; the DataMember on
        ''' the property governs the XML contract.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransaccionField As RalraLorTransaccionDTOV1
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Transaccion() As RalraLorTransaccionDTOV1
            Get
                Return Me.TransaccionField
            End Get
            Set
                ' Assigning Nothing over an existing transaction counts as a change and raises the
                ' event; assigning Nothing again is silent.
                If (Object.ReferenceEquals(Me.TransaccionField, value) <> true) Then
                    Me.TransaccionField = value
                    Me.RaisePropertyChanged("Transaccion")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de obtener Transacciones
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerTransaccionesRalraLorV1", [Namespace]:="http://schemas.datacont"& _ 
        "ract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaObtenerTransaccionesRalraLorV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Array of RalraLorTransaccionDTOV1; element order is whatever order the payload lists
        ''' them in, since nothing here sorts them.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TransaccionListField() As RalraLorTransaccionDTOV1
        
        ''' <summary>
        ''' The getter returns the stored array itself rather than a copy, so callers share it with
        ''' this object.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TransaccionList() As RalraLorTransaccionDTOV1()
            Get
                Return Me.TransaccionListField
            End Get
            Set
                ' Raises "TransaccionList" only for a new array reference; growing or shrinking
                ' means assigning a new array.
                If (Object.ReferenceEquals(Me.TransaccionListField, value) <> true) Then
                    Me.TransaccionListField = value
                    Me.RaisePropertyChanged("TransaccionList")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de obtener Changelogs
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerChangelogsV1", [Namespace]:="http://schemas.datacontr"& _ 
        "act.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaObtenerChangelogsV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Backing array of ChangelogDTOV1 entries, left Nothing when the payload has no
        ''' ChangelogList element.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChangelogListField() As ChangelogDTOV1
        
        ''' <summary>
        ''' Emitted after the base members; with one own member, this class's serialization order is
        ''' Completed, PromptContainers, ChangelogList.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ChangelogList() As ChangelogDTOV1()
            Get
                Return Me.ChangelogListField
            End Get
            Set
                ' Reference check as in the other array members: in-place edits to a
                ' ChangelogDTOV1 entry do not raise "ChangelogList".
                If (Object.ReferenceEquals(Me.ChangelogListField, value) <> true) Then
                    Me.ChangelogListField = value
                    Me.RaisePropertyChanged("ChangelogList")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Nuevo changelog
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaNuevoChangelogV1", [Namespace]:="http://schemas.datacontract.org"& _ 
        "/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaNuevoChangelogV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Single ChangelogDTOV1 rather than an array, unlike RespuestaObtenerChangelogsV1.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChangelogField As ChangelogDTOV1
        
        ''' <summary>
        ''' Maps to the XML element named Changelog; changing the property name changes the element
        ''' name unless DataMember is given an explicit Name.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Changelog() As ChangelogDTOV1
            Get
                Return Me.ChangelogField
            End Get
            Set
                ' Notifies only when a different ChangelogDTOV1 instance is assigned.
                If (Object.ReferenceEquals(Me.ChangelogField, value) <> true) Then
                    Me.ChangelogField = value
                    Me.RaisePropertyChanged("Changelog")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as RespuestaNuevoChangelogV1, one ChangelogDTOV1 member. It stays a separate type
    ''' because its data contract name differs and the base KnownType list names it separately.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaModificarChangelogV1", [Namespace]:="http://schemas.datacontract."& _ 
        "org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaModificarChangelogV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Starts as Nothing and is filled only if the payload contains a Changelog element.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChangelogField As ChangelogDTOV1
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Changelog() As ChangelogDTOV1
            Get
                Return Me.ChangelogField
            End Get
            Set
                ' Identical change test to the other single-object setters; an equal but distinct
                ' ChangelogDTOV1 still raises "Changelog".
                If (Object.ReferenceEquals(Me.ChangelogField, value) <> true) Then
                    Me.ChangelogField = value
                    Me.RaisePropertyChanged("Changelog")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Eliminar Changelog
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaEliminarChangelogV1", [Namespace]:="http://schemas.datacontract"& _ 
        ".org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaEliminarChangelogV1
        Inherits PelmeRiaRespuestaV1
    End Class
    
    '''<summary>
    '''Respuesta de Obtener Clientes para la vista Clientes
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerClientesEnClientesViewV1", [Namespace]:="http://schemas.dat"& _ 
        "acontract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaObtenerClientesEnClientesViewV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Array of ClienteEnClientesViewV1 rows, a different element type from the ClienteDTOV1
        ''' array in RespuestaObtenerClientesV1.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteListField() As ClienteEnClientesViewV1
        
        ''' <summary>
        ''' Shares the name ClienteList with two other reply types, so code binding by property name
        ''' can bind to any of them.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteList() As ClienteEnClientesViewV1()
            Get
                Return Me.ClienteListField
            End Get
            Set
                ' Raises "ClienteList" only when the array reference changes.
                If (Object.ReferenceEquals(Me.ClienteListField, value) <> true) Then
                    Me.ClienteListField = value
                    Me.RaisePropertyChanged("ClienteList")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply carrying a ClienteDTOV1 array; unlike the view-oriented reply, its element type is
    ''' ClienteDTOV1.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerClientesV1", [Namespace]:="http://schemas.datacontract.org"& _ 
        "/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaObtenerClientesV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Left Nothing when the payload omits ClienteList; callers should test for Nothing before
        ''' enumerating.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteListField() As ClienteDTOV1
        
        ''' <summary>
        ''' Data member whose element type is ClienteDTOV1; binding code written for
        ''' ClienteEnClientesViewV1 rows cannot use these elements as-is.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteList() As ClienteDTOV1()
            Get
                Return Me.ClienteListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ClienteListField, value) <> true) Then
                    Me.ClienteListField = value
                    Me.RaisePropertyChanged("ClienteList")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Obtener Relacion Cliente con Programa para la vista Actualizar
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerClienteEnActualizarViewV1", [Namespace]:="http://schemas.dat"& _ 
        "acontract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaObtenerClienteEnActualizarViewV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Holds ClienteEnClientesViewV1 elements like RespuestaObtenerClientesEnClientesViewV1,
        ''' though the wire contract name differs.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteListField() As ClienteEnClientesViewV1
        
        ''' <summary>
        ''' The getter hands back the stored array itself, so edits to its elements change this
        ''' object silently.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteList() As ClienteEnClientesViewV1()
            Get
                Return Me.ClienteListField
            End Get
            Set
                ' A new array reference is stored and announced; assigning the current array again
                ' is silent.
                If (Object.ReferenceEquals(Me.ClienteListField, value) <> true) Then
                    Me.ClienteListField = value
                    Me.RaisePropertyChanged("ClienteList")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Nuevo cliente
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaNuevoClienteV1", [Namespace]:="http://schemas.datacontract.org"& _ 
        "/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaNuevoClienteV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Single ClienteEnClientesViewV1; this reply type does not use ClienteDTOV1.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As ClienteEnClientesViewV1
        
        ''' <summary>
        ''' Serialized after Completed and PromptContainers from the base.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As ClienteEnClientesViewV1
            Get
                Return Me.ClienteField
            End Get
            Set
                ' Assigning Nothing over a stored client raises "Cliente"; repeating the same
                ' instance does not.
                If (Object.ReferenceEquals(Me.ClienteField, value) <> true) Then
                    Me.ClienteField = value
                    Me.RaisePropertyChanged("Cliente")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Modificar cliente
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaModificarClienteV1", [Namespace]:="http://schemas.datacontract."& _ 
        "org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaModificarClienteV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Same member shape as RespuestaNuevoClienteV1, kept separate by its data contract name.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As ClienteEnClientesViewV1
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As ClienteEnClientesViewV1
            Get
                Return Me.ClienteField
            End Get
            Set
                ' Event only for a different reference; changing fields of the current
                ' ClienteEnClientesViewV1 raises nothing here.
                If (Object.ReferenceEquals(Me.ClienteField, value) <> true) Then
                    Me.ClienteField = value
                    Me.RaisePropertyChanged("Cliente")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Eliminar cliente
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaEliminarClienteV1", [Namespace]:="http://schemas.datacontract.or"& _ 
        "g/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaEliminarClienteV1
        Inherits PelmeRiaRespuestaV1
    End Class
    
    '''<summary>
    '''Respuesta de Nuevo cliente
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaNuevoClienteProgramaV1", [Namespace]:="http://schemas.datacontract"& _ 
        ".org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaNuevoClienteProgramaV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Single ClienteEnClientesViewV1. The summary above repeats the wording used for
        ''' RespuestaNuevoClienteV1, but the wire name here is RespuestaNuevoClienteProgramaV1.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As ClienteEnClientesViewV1
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As ClienteEnClientesViewV1
            Get
                Return Me.ClienteField
            End Get
            Set
                ' Reference comparison as in every other object-typed setter in this hierarchy.
                If (Object.ReferenceEquals(Me.ClienteField, value) <> true) Then
                    Me.ClienteField = value
                    Me.RaisePropertyChanged("Cliente")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Modificar cliente Con Programa
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaModificarClienteProgramaV1", [Namespace]:="http://schemas.datacont"& _ 
        "ract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaModificarClienteProgramaV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' First of the only two payload members declared together in one subclass here; the two
        ''' are stored and notified independently.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As ClienteEnClientesViewV1
        
        ''' <summary>
        ''' ClienteEnActualizadorV1 is separate from Cliente; either can be Nothing while the other
        ''' is set.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteEnActualizadorField As ClienteEnActualizadorV1
        
        ''' <summary>
        ''' With alphabetical ordering this member is emitted before ClienteEnActualizador, after
        ''' the base's Completed and PromptContainers.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As ClienteEnClientesViewV1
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
        
        ''' <summary>
        ''' Emitted last of the four members: Completed, PromptContainers, Cliente,
        ''' ClienteEnActualizador.
        ''' </summary>
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteEnActualizador() As ClienteEnActualizadorV1
            Get
                Return Me.ClienteEnActualizadorField
            End Get
            Set
                ' Raises "ClienteEnActualizador" on its own; changing both members raises two
                ' separate events, one per setter.
                If (Object.ReferenceEquals(Me.ClienteEnActualizadorField, value) <> true) Then
                    Me.ClienteEnActualizadorField = value
                    Me.RaisePropertyChanged("ClienteEnActualizador")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Eliminar cliente del Programa
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaEliminarClienteProgramaV1", [Namespace]:="http://schemas.datacont"& _ 
        "ract.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaEliminarClienteProgramaV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Unlike RespuestaEliminarClienteV1, which adds nothing to the base, this reply also
        ''' returns a ClienteEnClientesViewV1.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As ClienteEnClientesViewV1
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As ClienteEnClientesViewV1
            Get
                Return Me.ClienteField
            End Get
            Set
                ' Notifies with "Cliente" only when a different instance is assigned.
                If (Object.ReferenceEquals(Me.ClienteField, value) <> true) Then
                    Me.ClienteField = value
                    Me.RaisePropertyChanged("Cliente")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de Login
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaLoginV1", [Namespace]:="http://schemas.datacontract.org/2004/07"& _ 
        "/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaLoginV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Holds the APIKey string from the payload; it stays Nothing when the element is absent.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private APIKeyField As String
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property APIKey() As String
            Get
                Return Me.APIKeyField
            End Get
            Set
                ' Strings are compared by reference here, so equal text held in a different String
                ' instance counts as a change and raises "APIKey", while the same instance is
                ' silent.
                If (Object.ReferenceEquals(Me.APIKeyField, value) <> true) Then
                    Me.APIKeyField = value
                    Me.RaisePropertyChanged("APIKey")
                End If
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Respuesta de obtener contraseña de red
    '''</summary>
    <Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     Global.System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerContraseniaRedV1", [Namespace]:="http://schemas.datacontrac"& _ 
        "t.org/2004/07/PelmeRia.PCL"),  _
     Global.System.SerializableAttribute()>  _
    Public Class RespuestaObtenerContraseniaRedV1
        Inherits PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Holds the ContraseniaRedEncoded text exactly as the payload delivers it; nothing in this
        ''' class transforms it.
        ''' </summary>
        <Global.System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContraseniaRedEncodedField As String
        
        <Global.System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ContraseniaRedEncoded() As String
            Get
                Return Me.ContraseniaRedEncodedField
            End Get
            Set
                ' Same reference test as APIKey: a new String instance with identical characters
                ' still stores and raises "ContraseniaRedEncoded".
                If (Object.ReferenceEquals(Me.ContraseniaRedEncodedField, value) <> true) Then
                    Me.ContraseniaRedEncodedField = value
                    Me.RaisePropertyChanged("ContraseniaRedEncoded")
                End If
            End Set
        End Property
    End Class
    
End Namespace
