' Declares data contracts that DataContractSerializer exchanges with the PelmeRia service: two
' classes built on PelmeRiaSolicitudV1, a prompt holder, an approval-method record, and a family
' of DTOs that derive from PelmeRiaPCLDTOV1 and share its ID. Each class keeps its state in
' private backing fields. It exposes them through DataMember properties, and each setter raises
' PropertyChanged only when the new value differs from the stored one. The three classes that
' implement IExtensibleDataObject keep unmapped XML elements in ExtensionData, so those elements
' survive a read-then-write round trip. Derived DTOs reach ID, ExtensionData and
' RaisePropertyChanged through inheritance, and they can be exchanged through the base type only
' while listed in its KnownType set.
Option Strict On
Option Explicit On


Namespace PelmeRiaServiceReference
    
    ''' <summary>
    ''' The DataContract Name and Namespace together form the XML identity the service expects. The
    ''' VB class can be renamed while these strings stay unchanged, but editing either string stops
    ''' the elements from matching. DebuggerStepThrough makes the debugger step over these accessors
    ''' instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Class SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaSolicitudV1
        
        ''' <summary>
        ''' OptionalField only affects formatters driven by the Serializable attribute: a stream
        ''' lacking this field deserializes with the array left Nothing instead of failing.
        ''' DataContractSerializer ignores it and works from the DataMember attribute on the
        ''' property.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDVersionHorizonListField() As Integer
        
        ''' <summary>
        ''' The contract member is the property, not the field, so the serializer reads through this
        ''' getter and writes through this setter. A received payload therefore passes through the
        ''' change check, though a freshly read object normally has no handlers attached yet.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDVersionHorizonList() As Integer()
            Get
                Return Me.IDVersionHorizonListField
            End Get
            Set
                ' The test compares array references, not contents. Replacing an element inside
                ' the current array, such as list(0) = 7, stores nothing new and raises no event.
                ' Assigning a fresh array holding identical numbers does raise one. Assigning
                ' Nothing when the field is already Nothing is skipped.
                If (Object.ReferenceEquals(Me.IDVersionHorizonListField, value) = False) Then
                    Me.IDVersionHorizonListField = value
                    ' RaisePropertyChanged is not declared in this class, so it comes from
                    ' PelmeRiaSolicitudV1. The string must equal the property name exactly, or
                    ' listeners filtering on the name miss the change.
                    Me.RaisePropertyChanged("IDVersionHorizonList")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Adds two members after whatever PelmeRiaSolicitudV1 carries. Base members are written first,
    ''' then these two alphabetically, since neither sets Order: Cooperativa, then RUCCI.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="SolicitudObtenerCuentasRalraLorV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Class SolicitudObtenerCuentasRalraLorV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaSolicitudV1
        
        ''' <summary>
        ''' An enum field starts at the enum's zero value, so a request whose Cooperativa was never
        ''' assigned still sends that zero value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CooperativaField As PrincipalEnumsRalraLorServiceCooperativas
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RUCCIField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cooperativa() As PrincipalEnumsRalraLorServiceCooperativas
            Get
                Return Me.CooperativaField
            End Get
            Set
                ' Equals on an enum compares underlying values, so reassigning the member already
                ' stored is a no-op and raises nothing.
                If (Me.CooperativaField.Equals(value) = False) Then
                    Me.CooperativaField = value
                    Me.RaisePropertyChanged("Cooperativa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RUCCI() As String
            Get
                Return Me.RUCCIField
            End Get
            Set
                ' Strings are compared by reference. A new string instance with the same text,
                ' such as one built by concatenation, still counts as a change and raises the
                ' event. Only the identical instance, or Nothing over Nothing, is skipped.
                If (Object.ReferenceEquals(Me.RUCCIField, value) = False) Then
                    Me.RUCCIField = value
                    Me.RaisePropertyChanged("RUCCI")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Stands outside the PelmeRiaPCLDTOV1 hierarchy, so it declares its own extension bag, event
    ''' and notification helper instead of inheriting them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PromptContainer", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Class PromptContainer
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the extension bag out of Serializable-attribute formatters.
        ''' DataContractSerializer fills it through the IExtensibleDataObject interface instead,
        ''' with the elements it read but could not map to a member.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IdentifierField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SerializedPromptField As String
        
        ''' <summary>
        ''' Handlers run synchronously on the thread that calls a setter. A handler that throws
        ''' propagates out of that setter after the field has already been updated.
        ''' </summary>
        Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' A plain setter with no change check or notification. The serializer assigns it while
        ''' reading and reads it back while writing, so unknown elements are re-emitted. Setting it
        ''' to Nothing drops those elements from the next write.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Without an Order these three elements are written in alphabetical order: Identifier,
        ''' Name, SerializedPrompt. An incoming document with them in another sequence binds only
        ''' the ones in expected order. The rest go to ExtensionData.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Identifier() As String
            Get
                Return Me.IdentifierField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IdentifierField, value) = False) Then
                    Me.IdentifierField = value
                    Me.RaisePropertyChanged("Identifier")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NameField, value) = False) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged("Name")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Carried as an opaque string: nothing in this class parses or checks it. Any format rules
        ''' belong to the code that produces or consumes it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SerializedPrompt() As String
            Get
                Return Me.SerializedPromptField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SerializedPromptField, value) = False) Then
                    Me.SerializedPromptField = value
                    Me.RaisePropertyChanged("SerializedPrompt")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Protected, so a subclass can notify about its own members. The name is passed into the
        ''' event args exactly as given and is not checked against real property names. RaiseEvent
        ''' does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' This contract uses the RalraLor.V1 XML namespace, not the one shared by the other types. Its
    ''' Name and Namespace must match the service exactly, or its elements are not recognised.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="MetodoAprobacionRalraLor", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.RalraLor.V1")>  _
    Public Class MetodoAprobacionRalraLor
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Because this contract sits in its own namespace, incoming child elements qualified with
        ''' the other namespace cannot bind to these members. They are kept in this bag instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionMetodoAprobacionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombrePropietarioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroDocumentoPropietarioField As String
        
        ''' <summary>
        ''' Starts at the enum's zero value, so a record read from a payload that omits this element
        ''' carries that zero value rather than Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoDocumentoPropietarioField As PrincipalEnumsRalraLorServiceTipoDocumento
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoMetodoAprobacionField As String
        
        Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Elements are ordered alphabetically: DireccionMetodoAprobacion, NombrePropietario,
        ''' NumeroDocumentoPropietario, TipoDocumentoPropietario, TipoMetodoAprobacion. Renaming any
        ''' property reorders the sequence the service must send and expect.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionMetodoAprobacion() As String
            Get
                Return Me.DireccionMetodoAprobacionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DireccionMetodoAprobacionField, value) = False) Then
                    Me.DireccionMetodoAprobacionField = value
                    Me.RaisePropertyChanged("DireccionMetodoAprobacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombrePropietario() As String
            Get
                Return Me.NombrePropietarioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombrePropietarioField, value) = False) Then
                    Me.NombrePropietarioField = value
                    Me.RaisePropertyChanged("NombrePropietario")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroDocumentoPropietario() As String
            Get
                Return Me.NumeroDocumentoPropietarioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumeroDocumentoPropietarioField, value) = False) Then
                    Me.NumeroDocumentoPropietarioField = value
                    Me.RaisePropertyChanged("NumeroDocumentoPropietario")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoDocumentoPropietario() As PrincipalEnumsRalraLorServiceTipoDocumento
            Get
                Return Me.TipoDocumentoPropietarioField
            End Get
            Set
                ' The enum compare is by underlying value, so reassigning the stored member raises
                ' nothing. Moving from the zero default to any other member raises one event.
                If (Me.TipoDocumentoPropietarioField.Equals(value) = False) Then
                    Me.TipoDocumentoPropietarioField = value
                    Me.RaisePropertyChanged("TipoDocumentoPropietario")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike TipoDocumentoPropietario, this is a free string, so the client enforces no fixed
        ''' set of allowed values for it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoMetodoAprobacion() As String
            Get
                Return Me.TipoMetodoAprobacionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoMetodoAprobacionField, value) = False) Then
                    Me.TipoMetodoAprobacionField = value
                    Me.RaisePropertyChanged("TipoMetodoAprobacion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each stand-alone root class carries its own copy of this helper, because in VB
        ''' RaiseEvent may only be used inside the class that declares the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' ID and change notification come from PelmeRiaPCLDTOV1. This type must stay in that class's
    ''' KnownType list to be exchanged through the base type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RUCDTOV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Class RUCDTOV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' Short, so the field holds -32768 to 32767. An incoming value outside that range cannot
        ''' be stored and fails deserialization rather than being truncated.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DVField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroField As String
        
        ''' <summary>
        ''' Element order is the base ID first, then DV, Nombre and Numero alphabetically, since
        ''' none of them sets Order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DV() As Short
            Get
                Return Me.DVField
            End Get
            Set
                ' Compared by value, so assigning 0 to a fresh instance raises nothing because 0
                ' is already the default.
                If (Me.DVField.Equals(value) = False) Then
                    Me.DVField = value
                    Me.RaisePropertyChanged("DV")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreField, value) = False) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Numero() As String
            Get
                Return Me.NumeroField
            End Get
            Set
                ' Kept as text, so leading zeros survive. For example, "00123" stays distinct from
                ' "123", which an integer type would treat as the same number.
                If (Object.ReferenceEquals(Me.NumeroField, value) = False) Then
                    Me.NumeroField = value
                    Me.RaisePropertyChanged("Numero")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An object sent or received where PelmeRiaPCLDTOV1 is declared must be one of the types
    ''' listed here. A new subclass left off this list is rejected by DataContractSerializer with a
    ''' SerializationException. Removing an entry breaks any payload that carries that type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PelmeRiaPCLDTOV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RalraLorTransaccionDTOV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ChangelogDTOV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ClienteEnClientesViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ClienteProgramaEnClientesViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(UnidadControlEnClientesViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ClienteDTOV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ClienteEnActualizadorV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(ClienteProgramaEnActualizadorV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(LogEnLogViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TipoCambioDTOV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TipoCambioDTOV2)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(VersionHorizonEnVersionesViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(VersionHorizonArchivoEnVersionesViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(VersionHorizonEnActualizarViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(VersionHorizonArchivoEnActualizarViewV1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(RUCDTOV1))>  _
    Public Class PelmeRiaPCLDTOV1
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' One bag per instance serves every derived DTO. Elements that neither this class nor the
        ''' concrete subclass declares all land here and are written back out unchanged.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Integer defaulting to 0. A DTO whose ID was never set, or whose payload omitted it,
        ''' reads as 0, the same as a real ID of 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDField As Integer
        
        ''' <summary>
        ''' Declared only here for the whole DTO family. Subclasses raise it through the protected
        ''' RaisePropertyChanged below, because VB allows RaiseEvent only in the declaring class.
        ''' </summary>
        Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Base members precede derived ones, so ID is the first element of every DTO in this
        ''' family, ahead of the subclass's own members.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ID() As Integer
            Get
                Return Me.IDField
            End Get
            Set
                ' Compared by value, so reassigning the current ID is a no-op. Assigning the same
                ' number again never notifies.
                If (Me.IDField.Equals(value) = False) Then
                    Me.IDField = value
                    Me.RaisePropertyChanged("ID")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' This is the single path by which every subclass setter in the family notifies listeners.
        ''' Changing its behaviour changes notification for all of them.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Element order is ID, then CooperativaDebito, CuentaDebito, DireccionAprobacion, Estado,
    ''' FechaCreacion, Importe, NombreDebito. Without an Order the members are sorted
    ''' alphabetically, and declaration order has no effect.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RalraLorTransaccionDTOV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Class RalraLorTransaccionDTOV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' A plain Integer here, unlike the enum-typed Cooperativa on
        ''' SolicitudObtenerCuentasRalraLorV1. These classes perform no conversion between the two.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CooperativaDebitoField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CuentaDebitoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionAprobacionField As String
        
        ''' <summary>
        ''' Any Integer is accepted. The class attaches no meaning or range to the value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EstadoField As Integer
        
        ''' <summary>
        ''' Non-nullable Date, so an omitted element leaves the default Date value rather than
        ''' Nothing. A missing date cannot be told apart from that default.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaCreacionField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImporteField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreDebitoField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CooperativaDebito() As Integer
            Get
                Return Me.CooperativaDebitoField
            End Get
            Set
                If (Me.CooperativaDebitoField.Equals(value) = False) Then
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
                If (Object.ReferenceEquals(Me.CuentaDebitoField, value) = False) Then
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
                If (Object.ReferenceEquals(Me.DireccionAprobacionField, value) = False) Then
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
                If (Me.EstadoField.Equals(value) = False) Then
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
                ' Date.Equals compares ticks only and ignores Kind. Assigning a value with equal
                ' ticks but a different Kind, for example Utc over Local, counts as unchanged. The
                ' old Kind is kept and no event fires.
                If (Me.FechaCreacionField.Equals(value) = False) Then
                    Me.FechaCreacionField = value
                    Me.RaisePropertyChanged("FechaCreacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Importe() As Decimal
            Get
                Return Me.ImporteField
            End Get
            Set
                ' Decimal.Equals compares numeric value, not scale. With 1.0 stored, assigning
                ' 1.00 is treated as unchanged, so the field keeps 1.0 and is later serialized
                ' with that scale.
                If (Me.ImporteField.Equals(value) = False) Then
                    Me.ImporteField = value
                    Me.RaisePropertyChanged("Importe")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreDebito() As String
            Get
                Return Me.NombreDebitoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreDebitoField, value) = False) Then
                    Me.NombreDebitoField = value
                    Me.RaisePropertyChanged("NombreDebito")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Changelog entry. ID comes from PelmeRiaPCLDTOV1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ChangelogDTOV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Class ChangelogDTOV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaPCLDTOV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescripcionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ModuloField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsuarioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionCodigoField As Integer
        
        ''' <summary>
        ''' Element order is ID, then Descripcion, Fecha, Modulo, Tipo, Usuario, VersionCodigo, all
        ''' sorted alphabetically because no member sets an Order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Descripcion() As String
            Get
                Return Me.DescripcionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescripcionField, value) = False) Then
                    Me.DescripcionField = value
                    Me.RaisePropertyChanged("Descripcion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fecha() As Date
            Get
                Return Me.FechaField
            End Get
            Set
                ' Like FechaCreacion, the comparison uses ticks only, so a value that differs only
                ' in Kind is discarded without notice.
                If (Me.FechaField.Equals(value) = False) Then
                    Me.FechaField = value
                    Me.RaisePropertyChanged("Fecha")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Modulo() As String
            Get
                Return Me.ModuloField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ModuloField, value) = False) Then
                    Me.ModuloField = value
                    Me.RaisePropertyChanged("Modulo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tipo() As String
            Get
                Return Me.TipoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoField, value) = False) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Usuario() As String
            Get
                Return Me.UsuarioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsuarioField, value) = False) Then
                    Me.UsuarioField = value
                    Me.RaisePropertyChanged("Usuario")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionCodigo() As Integer
            Get
                Return Me.VersionCodigoField
            End Get
            Set
                ' Compared by value, so assigning 0 to a fresh instance raises nothing because 0
                ' is already the default.
                If (Me.VersionCodigoField.Equals(value) = False) Then
                    Me.VersionCodigoField = value
                    Me.RaisePropertyChanged("VersionCodigo")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Unordered members come first, sorted alphabetically after the base ID:
    ''' BloquearActualizacion, ClienteProgramaList, FechaHoraUltimoBackup, Nombre,
    ''' VersionUltimoBackup. The explicitly ordered ones follow by number, Controlar (5) through
    ''' ContactoBackup (10).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Serializable(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ClienteEnClientesViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Class ClienteEnClientesViewV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaPCLDTOV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloquearActualizacionField As Boolean
        
        ''' <summary>
        ''' Element type also derives from PelmeRiaPCLDTOV1 and is listed in that class's KnownType
        ''' set. A Nothing array and an empty array are different values here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteProgramaListField() As ClienteProgramaEnClientesViewV1
        
        ''' <summary>
        ''' Nullable, so a client with no recorded backup holds Nothing rather than a sentinel date.
        ''' An element sent as nil maps to Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraUltimoBackupField As System.Nullable(Of Date)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionUltimoBackupField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ControlarField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UltimoBackupDescripcionDesdeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TieneContratoBackupField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TieneContratoSoporteField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TieneContratoActualizacionesField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ContactoBackupField As String
        
        ''' <summary>
        ''' Boolean defaulting to False, so an omitted element reads as False. Assigning False to a
        ''' fresh instance raises nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloquearActualizacion() As Boolean
            Get
                Return Me.BloquearActualizacionField
            End Get
            Set
                If (Me.BloquearActualizacionField.Equals(value) = False) Then
                    Me.BloquearActualizacionField = value
                    Me.RaisePropertyChanged("BloquearActualizacion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Swapping an item inside the current array raises nothing here. Edits to an item's own
        ''' properties are not reported by this class either. Assign a new array to signal a change
        ''' to the list.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteProgramaList() As ClienteProgramaEnClientesViewV1()
            Get
                Return Me.ClienteProgramaListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ClienteProgramaListField, value) = False) Then
                    Me.ClienteProgramaListField = value
                    Me.RaisePropertyChanged("ClienteProgramaList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHoraUltimoBackup() As System.Nullable(Of Date)
            Get
                Return Me.FechaHoraUltimoBackupField
            End Get
            Set
                ' Nullable Equals treats two Nothing values as equal and compares ticks when both
                ' hold dates. Setting Nothing twice in a row therefore raises one event at most,
                ' and a Kind-only change is ignored.
                If (Me.FechaHoraUltimoBackupField.Equals(value) = False) Then
                    Me.FechaHoraUltimoBackupField = value
                    Me.RaisePropertyChanged("FechaHoraUltimoBackup")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreField, value) = False) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionUltimoBackup() As String
            Get
                Return Me.VersionUltimoBackupField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VersionUltimoBackupField, value) = False) Then
                    Me.VersionUltimoBackupField = value
                    Me.RaisePropertyChanged("VersionUltimoBackup")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order values only need to increase; gaps are allowed, since no member here uses 1 to 4.
        ''' Renumbering a member, or giving an unordered one an Order, moves its element. That
        ''' changes the XML sequence the service must match.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public Property Controlar() As Boolean
            Get
                Return Me.ControlarField
            End Get
            Set
                If (Me.ControlarField.Equals(value) = False) Then
                    Me.ControlarField = value
                    Me.RaisePropertyChanged("Controlar")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Order 6 places this element right after Controlar and ahead of the three contract flags.
        ''' A string compared by reference, so the same text in a new instance still notifies.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>  _
        Public Property UltimoBackupDescripcionDesde() As String
            Get
                Return Me.UltimoBackupDescripcionDesdeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UltimoBackupDescripcionDesdeField, value) = False) Then
                    Me.UltimoBackupDescripcionDesdeField = value
                    Me.RaisePropertyChanged("UltimoBackupDescripcionDesde")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Orders 7, 8 and 9 keep the three contract flags together in this sequence. Each is a
        ''' Boolean that defaults to False when its element is absent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=7)>  _
        Public Property TieneContratoBackup() As Boolean
            Get
                Return Me.TieneContratoBackupField
            End Get
            Set
                If (Me.TieneContratoBackupField.Equals(value) = False) Then
                    Me.TieneContratoBackupField = value
                    Me.RaisePropertyChanged("TieneContratoBackup")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=8)>  _
        Public Property TieneContratoSoporte() As Boolean
            Get
                Return Me.TieneContratoSoporteField
            End Get
            Set
                If (Me.TieneContratoSoporteField.Equals(value) = False) Then
                    Me.TieneContratoSoporteField = value
                    Me.RaisePropertyChanged("TieneContratoSoporte")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The third contract flag, compared by value, so reassigning its current value raises
        ''' nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=9)>  _
        Public Property TieneContratoActualizaciones() As Boolean
            Get
                Return Me.TieneContratoActualizacionesField
            End Get
            Set
                If (Me.TieneContratoActualizacionesField.Equals(value) = False) Then
                    Me.TieneContratoActualizacionesField = value
                    Me.RaisePropertyChanged("TieneContratoActualizaciones")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The last element of this contract. A member added later with a higher Order would follow
        ''' it. One added with no Order would join the alphabetical block written before Controlar.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=10)>  _
        Public Property ContactoBackup() As String
            Get
                Return Me.ContactoBackupField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ContactoBackupField, value) = False) Then
                    Me.ContactoBackupField = value
                    Me.RaisePropertyChanged("ContactoBackup")
                End If
            End Set
        End Property
    End Class
End Namespace
