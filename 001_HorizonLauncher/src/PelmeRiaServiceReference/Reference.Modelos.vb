' Data-contract classes for records exchanged with a service: a shared base class that carries
' identity, stamps, status and unknown-member storage, plus UnidadControl, its history entries
' (UnidadControlHistorico) and ClientePrograma, which owns a list of UnidadControl. Each class
' exposes its data through properties. A setter stores a new value only when it differs from the
' current one and then calls the base RaisePropertyChanged, so bindings get one PropertyChanged
' per real change. The serializer reads and writes the DataMember properties, not the fields, so
' setters also run while an incoming message is materialised. Objects link both ways through
' parent lists and child back references, and ID properties sit beside the object properties they
' name without being kept in step.
Option Strict On
Option Explicit On


Namespace PelmeRiaServiceReference
    
    ''' <summary>
    ''' One history entry for a UnidadControl, holding a checksum, a size, timestamps, version
    ''' numbers and links to its unit and a ZipHistorico. It inherits ID, FH_Creacion,
    ''' FH_Modificacion, RStatus, ExtensionData and change notification from PelmeRiaPCLBaseModel.
    ''' DebuggerStepThrough makes the debugger step over these accessors instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UnidadControlHistorico", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class UnidadControlHistorico
        Inherits PelmeRiaPCLBaseModel
        
        ''' <summary>
        ''' OptionalField lets the field-based formatter used through SerializableAttribute read
        ''' data that lacks this field without failing; the data-contract serializer works through
        ''' the DataMember properties below instead.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChecksumField As String
        
        ''' <summary>
        ''' EsCompleto is kept as a Short rather than a Boolean, so any 16-bit value is stored as
        ''' given; the setter applies no range check.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EsCompletoField As Short
        
        ''' <summary>
        ''' FechaHora and FechaHoraDump are nullable: Nothing means no value, and setting Nothing
        ''' over Nothing raises no notification because two empty Nullable values compare equal.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraDumpField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' IDUnidadControl repeats the key of the UnidadControl object held further down; the
        ''' setters keep the two independent, so changing one never updates the other.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDUnidadControlField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDVersionBDField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Same pairing as the unit link: IDZipHistorico and ZipHistorico are set separately and
        ''' can disagree.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDZipHistoricoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TamanioKBField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadControlField As UnidadControl
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionCodigoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ZipHistoricoField As ZipHistorico
        
        ''' <summary>
        ''' DataMember sits on the property, not the field, so the serializer reads the getter and
        ''' writes through this setter; deserialization therefore raises PropertyChanged for each
        ''' member received, though a freshly materialised object has no handlers attached yet.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Checksum() As String
            Get
                Return Me.ChecksumField
            End Get
            Set
                ' Strings compare by reference, not content: assigning a new String instance equal
                ' to the current one, such as a second "abc" built at run time, still stores it
                ' and raises PropertyChanged.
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
                ' Value types compare with Equals, so repeating the current value is a no-op:
                ' setting EsCompleto to 1 twice raises PropertyChanged only on the first
                ' assignment.
                If (Me.EsCompletoField.Equals(value) <> true) Then
                    Me.EsCompletoField = value
                    Me.RaisePropertyChanged("EsCompleto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHora() As System.Nullable(Of Date)
            Get
                Return Me.FechaHoraField
            End Get
            Set
                ' Nullable(Of Date).Equals checks HasValue and then compares the dates by ticks
                ' only, ignoring DateTimeKind; a value with the same ticks but a different Kind is
                ' discarded and the stored Kind is kept.
                If (Me.FechaHoraField.Equals(value) <> true) Then
                    Me.FechaHoraField = value
                    Me.RaisePropertyChanged("FechaHora")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHoraDump() As System.Nullable(Of Date)
            Get
                Return Me.FechaHoraDumpField
            End Get
            Set
                If (Me.FechaHoraDumpField.Equals(value) <> true) Then
                    Me.FechaHoraDumpField = value
                    Me.RaisePropertyChanged("FechaHoraDump")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' This IDUnidadControl is a plain Integer, while UnidadControl.IDUnidadControl is
        ''' nullable; here an unset value reads as 0, not Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDUnidadControl() As Integer
            Get
                Return Me.IDUnidadControlField
            End Get
            Set
                If (Me.IDUnidadControlField.Equals(value) <> true) Then
                    Me.IDUnidadControlField = value
                    Me.RaisePropertyChanged("IDUnidadControl")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IDVersionBD is nullable, unlike VersionCodigo; Nothing and 0 are different values, so
        ''' moving from Nothing to 0 raises a notification.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDVersionBD() As System.Nullable(Of Integer)
            Get
                Return Me.IDVersionBDField
            End Get
            Set
                If (Me.IDVersionBDField.Equals(value) <> true) Then
                    Me.IDVersionBDField = value
                    Me.RaisePropertyChanged("IDVersionBD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDZipHistorico() As Integer
            Get
                Return Me.IDZipHistoricoField
            End Get
            Set
                If (Me.IDZipHistoricoField.Equals(value) <> true) Then
                    Me.IDZipHistoricoField = value
                    Me.RaisePropertyChanged("IDZipHistorico")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' TamanioKB is stored exactly as assigned, with no conversion and no sign check. Example:
        ''' assigning 512 and then 512 gives one notification; 512 and then 1024 gives two.
        ''' </summary>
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
        
        ''' <summary>
        ''' Back reference to the unit. The contract does not set IsReference, so the serializer
        ''' writes nested objects inline; if this points to a UnidadControl whose
        ''' UnidadControlHistoricoList holds this same entry, the graph has a cycle that default
        ''' serializer settings reject.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UnidadControl() As UnidadControl
            Get
                Return Me.UnidadControlField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UnidadControlField, value) <> true) Then
                    Me.UnidadControlField = value
                    Me.RaisePropertyChanged("UnidadControl")
                End If
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' ZipHistorico also compares by reference, so replacing it with a different instance that
        ''' carries the same data still notifies.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ZipHistorico() As ZipHistorico
            Get
                Return Me.ZipHistoricoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ZipHistoricoField, value) <> true) Then
                    Me.ZipHistoricoField = value
                    Me.RaisePropertyChanged("ZipHistorico")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base contract for every class here. It supplies ID, the creation and modification stamps,
    ''' RStatus, storage for unrecognised members, and the PropertyChanged event that derived
    ''' setters raise through RaisePropertyChanged. The KnownType list lets the serializer accept
    ''' the listed derived types wherever a PelmeRiaPCLBaseModel is declared. A new derived type
    ''' must be added here, or it cannot travel through a base-typed member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PelmeRiaPCLBaseModel", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(UnidadControl)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ClientePrograma)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Cliente)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RalraLorTransaccion)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ClienteArchivo)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ZipHistorico)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(UnidadControlHistorico))>  _
    Public Class PelmeRiaPCLBaseModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds members of an incoming message that this contract does not declare, so they can be
        ''' written back out unchanged on the next send; NonSerialized keeps it out of the
        ''' field-based formatter.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' FH_Creacion is a non-nullable Date, so an unset value is Date.MinValue rather than
        ''' Nothing; FH_Modificacion is nullable and starts as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FH_CreacionField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FH_ModificacionField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' ID defaults to 0 on a new instance, and the setter treats 0 as an ordinary value:
        ''' assigning 0 to a fresh object raises nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        ''' <summary>
        ''' RStatus is a Short stored as given, with no validation of its range.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RStatusField As Short
        
        ''' <summary>
        ''' Browsable(False) hides ExtensionData from property grids and designers.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' Unlike the data properties, this setter neither compares nor raises
                ' PropertyChanged, so bindings are not told when the serializer fills it.
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FH_Creacion() As Date
            Get
                Return Me.FH_CreacionField
            End Get
            Set
                If (Me.FH_CreacionField.Equals(value) <> true) Then
                    Me.FH_CreacionField = value
                    Me.RaisePropertyChanged("FH_Creacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FH_Modificacion() As System.Nullable(Of Date)
            Get
                Return Me.FH_ModificacionField
            End Get
            Set
                If (Me.FH_ModificacionField.Equals(value) <> true) Then
                    Me.FH_ModificacionField = value
                    Me.RaisePropertyChanged("FH_Modificacion")
                End If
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RStatus() As Short
            Get
                Return Me.RStatusField
            End Get
            Set
                If (Me.RStatusField.Equals(value) <> true) Then
                    Me.RStatusField = value
                    Me.RaisePropertyChanged("RStatus")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run synchronously on the thread that called the setter; with no handler
        ''' attached, RaiseEvent does nothing, so setters on unbound objects only pay for the
        ''' comparison.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter in the derived classes funnels through here. The name is not checked
        ''' against real properties, so it must equal the property's own name for bindings to
        ''' refresh.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is always Me, so a handler attached to several instances can tell which
            ' one changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One unit belonging to a ClientePrograma, with an address, a date range, a file type, its
    ''' history list and a reference named UltimoHistoricoCompleto. It can also link to another
    ''' UnidadControl through UnidadControlMember and IDUnidadControl. Like the other classes, it
    ''' inherits identity and notification from the base and notifies only on real changes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UnidadControl", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class UnidadControl
        Inherits PelmeRiaPCLBaseModel
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteProgramaField As ClientePrograma
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaFinalField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaInicialField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDClienteProgramaField As Integer
        
        ''' <summary>
        ''' IDUltimoHistoricoCompleto and UltimoHistoricoCompleto are set independently, so one can
        ''' be filled while the other is Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDUltimoHistoricoCompletoField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' IDUnidadControl is nullable here, so a unit with no linked UnidadControl holds Nothing
        ''' rather than 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDUnidadControlField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Nullable of the nested TipoArchivos enum: Nothing means not set, and since no member is
        ''' 0, a non-null value is expected to be 1 to 4.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoArchivoField As System.Nullable(Of TipoArchivos)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UltimoHistoricoCompletoField As UnidadControlHistorico
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadControlMemberField As UnidadControl
        
        ''' <summary>
        ''' The setter compares array references, so changing, adding or removing elements inside
        ''' the current array raises no notification; assign a new array to notify.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadControlHistoricoListField() As UnidadControlHistorico
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClientePrograma() As ClientePrograma
            Get
                Return Me.ClienteProgramaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ClienteProgramaField, value) <> true) Then
                    Me.ClienteProgramaField = value
                    Me.RaisePropertyChanged("ClientePrograma")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Direccion() As String
            Get
                Return Me.DireccionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DireccionField, value) <> true) Then
                    Me.DireccionField = value
                    Me.RaisePropertyChanged("Direccion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' FechaInicial and FechaFinal are independent nullable dates; nothing here checks that one
        ''' comes before the other.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaFinal() As System.Nullable(Of Date)
            Get
                Return Me.FechaFinalField
            End Get
            Set
                If (Me.FechaFinalField.Equals(value) <> true) Then
                    Me.FechaFinalField = value
                    Me.RaisePropertyChanged("FechaFinal")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaInicial() As System.Nullable(Of Date)
            Get
                Return Me.FechaInicialField
            End Get
            Set
                If (Me.FechaInicialField.Equals(value) <> true) Then
                    Me.FechaInicialField = value
                    Me.RaisePropertyChanged("FechaInicial")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IDClientePrograma is a non-nullable Integer paired with the ClientePrograma object
        ''' above; the two are not synchronised.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDClientePrograma() As Integer
            Get
                Return Me.IDClienteProgramaField
            End Get
            Set
                If (Me.IDClienteProgramaField.Equals(value) <> true) Then
                    Me.IDClienteProgramaField = value
                    Me.RaisePropertyChanged("IDClientePrograma")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDUltimoHistoricoCompleto() As System.Nullable(Of Integer)
            Get
                Return Me.IDUltimoHistoricoCompletoField
            End Get
            Set
                If (Me.IDUltimoHistoricoCompletoField.Equals(value) <> true) Then
                    Me.IDUltimoHistoricoCompletoField = value
                    Me.RaisePropertyChanged("IDUltimoHistoricoCompleto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDUnidadControl() As System.Nullable(Of Integer)
            Get
                Return Me.IDUnidadControlField
            End Get
            Set
                If (Me.IDUnidadControlField.Equals(value) <> true) Then
                    Me.IDUnidadControlField = value
                    Me.RaisePropertyChanged("IDUnidadControl")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Equals on the nullable enum compares underlying values: setting CoVest twice notifies
        ''' once, and going from Nothing to Horizon notifies.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoArchivo() As System.Nullable(Of TipoArchivos)
            Get
                Return Me.TipoArchivoField
            End Get
            Set
                If (Me.TipoArchivoField.Equals(value) <> true) Then
                    Me.TipoArchivoField = value
                    Me.RaisePropertyChanged("TipoArchivo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UltimoHistoricoCompleto() As UnidadControlHistorico
            Get
                Return Me.UltimoHistoricoCompletoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UltimoHistoricoCompletoField, value) <> true) Then
                    Me.UltimoHistoricoCompletoField = value
                    Me.RaisePropertyChanged("UltimoHistoricoCompleto")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The contract name "UnidadControl" is what appears in messages, while the setter reports
        ''' "UnidadControlMember", the name bindings use; code and payload therefore name this value
        ''' differently.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Name:="UnidadControl")>  _
        Public Property UnidadControlMember() As UnidadControl
            Get
                Return Me.UnidadControlMemberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UnidadControlMemberField, value) <> true) Then
                    Me.UnidadControlMemberField = value
                    Me.RaisePropertyChanged("UnidadControlMember")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UnidadControlHistoricoList() As UnidadControlHistorico()
            Get
                Return Me.UnidadControlHistoricoListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UnidadControlHistoricoListField, value) <> true) Then
                    Me.UnidadControlHistoricoListField = value
                    Me.RaisePropertyChanged("UnidadControlHistoricoList")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The contract name UnidadControl.TipoArchivos keeps this enum distinct on the wire from
        ''' ClientePrograma.TipoArchivos, though both list the same four names with the same Short
        ''' values. Converting between them needs a cast: CType(UnidadControl.TipoArchivos.CoVest,
        ''' ClientePrograma.TipoArchivos) gives CoVest because both are 2.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="UnidadControl.TipoArchivos", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
        Public Enum TipoArchivos As Short
            
            ''' <summary>
            ''' EnumMember makes the serializer write the member name rather than the number, so
            ''' renaming a member changes the text sent and read.
            ''' </summary>
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            Horizon = 1
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            CoVest = 2
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            MultiConta = 3
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            RRHH = 4
        End Enum
    End Class
    
    ''' <summary>
    ''' Groups a Cliente with a name, a database name, a file type, a flag and a list of
    ''' UnidadControl, and keeps its own IDUltimoHistoricoCompleto and UltimoHistoricoCompleto pair.
    ''' It uses the same compare-then-notify setters as the other contracts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ClientePrograma", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class ClientePrograma
        Inherits PelmeRiaPCLBaseModel
        
        ''' <summary>
        ''' Cliente is held beside IDCliente; setting one leaves the other unchanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteField As Cliente
        
        ''' <summary>
        ''' EsOpcional is a Short, not a Boolean, and any value is stored without checking.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EsOpcionalField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDClienteField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDUltimoHistoricoCompletoField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreBDField As String
        
        ''' <summary>
        ''' This field is non-nullable, unlike UnidadControl.TipoArchivo: a new instance holds 0,
        ''' which matches none of the four members, so assign one before relying on a member name
        ''' being written.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoArchivoField As TipoArchivos
        
        ''' <summary>
        ''' This pair is separate from the one on each UnidadControl, and nothing here keeps them
        ''' consistent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UltimoHistoricoCompletoField As UnidadControlHistorico
        
        ''' <summary>
        ''' Each UnidadControl in this array can point back here through its ClientePrograma
        ''' property, which forms a cycle when serialized, as with the history back reference.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadControlListField() As UnidadControl
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cliente() As Cliente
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
        Public Property EsOpcional() As Short
            Get
                Return Me.EsOpcionalField
            End Get
            Set
                If (Me.EsOpcionalField.Equals(value) <> true) Then
                    Me.EsOpcionalField = value
                    Me.RaisePropertyChanged("EsOpcional")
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
        Public Property IDUltimoHistoricoCompleto() As System.Nullable(Of Integer)
            Get
                Return Me.IDUltimoHistoricoCompletoField
            End Get
            Set
                If (Me.IDUltimoHistoricoCompletoField.Equals(value) <> true) Then
                    Me.IDUltimoHistoricoCompletoField = value
                    Me.RaisePropertyChanged("IDUltimoHistoricoCompleto")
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
        Public Property NombreBD() As String
            Get
                Return Me.NombreBDField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreBDField, value) <> true) Then
                    Me.NombreBDField = value
                    Me.RaisePropertyChanged("NombreBD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoArchivo() As TipoArchivos
            Get
                Return Me.TipoArchivoField
            End Get
            Set
                ' Enum Equals compares the underlying Short, so assigning the same member twice
                ' notifies once.
                If (Me.TipoArchivoField.Equals(value) <> true) Then
                    Me.TipoArchivoField = value
                    Me.RaisePropertyChanged("TipoArchivo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UltimoHistoricoCompleto() As UnidadControlHistorico
            Get
                Return Me.UltimoHistoricoCompletoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UltimoHistoricoCompletoField, value) <> true) Then
                    Me.UltimoHistoricoCompletoField = value
                    Me.RaisePropertyChanged("UltimoHistoricoCompleto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UnidadControlList() As UnidadControl()
            Get
                Return Me.UnidadControlListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UnidadControlListField, value) <> true) Then
                    Me.UnidadControlListField = value
                    Me.RaisePropertyChanged("UnidadControlList")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' This is a separate type from UnidadControl.TipoArchivos despite identical members; a
        ''' UnidadControl's nullable TipoArchivo converts to this non-nullable one only with an
        ''' explicit cast and a prior check for Nothing.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="ClientePrograma.TipoArchivos", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
        Public Enum TipoArchivos As Short
            
            ''' <summary>
            ''' Values 1 to 4 must stay aligned with UnidadControl.TipoArchivos for casts between
            ''' the two enums to keep their meaning.
            ''' </summary>
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            Horizon = 1
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            CoVest = 2
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            MultiConta = 3
            
            <System.Runtime.Serialization.EnumMemberAttribute()>  _
            RRHH = 4
        End Enum
    End Class
    
End Namespace
