Option Infer On
Option Strict On
Imports System.Runtime.Serialization

Namespace PelmeRiaServiceReference
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudRecargarTransaccionRalraLorV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerMetodosAprobacionRalraLorV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudCrearTransaccionRalraLorV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudReenviarCodigoAprobacionRalraLorV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudConfirmarTransaccionRalraLorV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerTransaccionesRalraLorV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerChangelogsV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudNuevoChangelogV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudModificarChangelogV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudEliminarChangelogV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerClientesEnClientesViewV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerClientesV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerClienteEnActualizarViewV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudNuevoClienteV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudModificarClienteV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudEliminarClienteV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudNuevoClienteProgramaV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudModificarClienteProgramaV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudEliminarClienteProgramaV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudLoginV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerContraseniaRedV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerInformacionesActualizarViewV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerLogsEnLogViewV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudLogearV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerNumerosRUCsV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerRUCV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerRUCV2)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerDocumentosElectronicosV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudGuardarRUCsV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudValidarRUCListV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudImportarRUCsV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerTipoCambioV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerTipoCambioV2)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudNuevaVersionHorizonV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudEliminarVersionHorizonV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerVersionesHorizonEnVersionesViewV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerVersionesHorizonEnActualizarViewV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1)), _
 Global.System.Runtime.Serialization.KnownTypeAttribute(GetType(SolicitudObtenerCuentasRalraLorV1))> _
Partial Public Class PelmeRiaSolicitudV1
    Inherits Global.System.Object
    Implements Global.System.Runtime.Serialization.IExtensibleDataObject, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Every request type derives from this contract. Each KnownType entry lets
    ''' DataContractSerializer carry that subclass where the base type is declared, so a new
    ''' subclass without an entry fails to serialize there. NonSerialized keeps extension data out
    ''' of binary serialization.
    ''' </summary>
    <Global.System.NonSerializedAttribute()> _
    Private extensionDataField As Global.System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' OptionalField lets binary deserialization accept data that lacks this field. The field then
    ''' keeps its default: Nothing for the array and False for TestClient.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private PromptContainersField() As PromptContainer

    ''' <summary>
    ''' Binary serialization writes private fields under their own names, such as TestClientField
    ''' and PromptContainersField. The data contract instead uses the property names, so renaming a
    ''' field here changes only the binary form, and renaming a property changes only the contract
    ''' form.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private TestClientField As Boolean

    ''' <summary>
    ''' Members sent by the service that this contract does not declare are held here and written
    ''' back on the next send, so they are not dropped on a round trip.
    ''' </summary>
    Public Property ExtensionData() As Global.System.Runtime.Serialization.ExtensionDataObject Implements Global.System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            ' Returns the stored holder itself, not a copy, so a caller that keeps it shares the
            ' same unknown members that the next send writes back.
            Return Me.extensionDataField
        End Get
        Set(value As Global.System.Runtime.Serialization.ExtensionDataObject)
            ' Unlike the data members, this setter raises no PropertyChanged. Assigning Nothing
            ' drops every unknown member held so far, and they are then not written on the next
            ' send.
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' DataMember without Name or Order puts this member on the wire under the property name, with
    ''' base-class members first and then alphabetical order, so renaming the property changes the
    ''' message the service sees.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property PromptContainers() As PromptContainer()
        Get
            ' Hands back the stored array, not a copy. A caller writing into its elements changes
            ' what is serialized next without any event being raised.
            Return Me.PromptContainersField
        End Get
        Set(value As PromptContainer())
            ' Comparison is by reference. Assigning a different array with the same contents still
            ' raises PropertyChanged, and editing elements of the current array raises nothing.
            If (Object.ReferenceEquals(Me.PromptContainersField, value) <> True) Then
                Me.PromptContainersField = value
                ' NameOf gives the string "PromptContainers", the name a binding looks up, and it
                ' follows the property if the property is renamed.
                Me.RaisePropertyChanged(NameOf(PromptContainers))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every request class inherits this member, so each request message carries a TestClient
    ''' element, holding False when it was never set.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property TestClient() As Boolean
        Get
            Return Me.TestClientField
        End Get
        Set(value As Boolean)
            ' Value comparison means setting the value already held raises no event.
            If (Me.TestClientField.Equals(value) <> True) Then
                Me.TestClientField = value
                ' For example, setting True over False stores True and raises one event named
                ' "TestClient". A second assignment of True then raises none.
                Me.RaisePropertyChanged(NameOf(TestClient))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Handlers run synchronously inside the setter that raises the event. With no handler
    ''' attached, RaiseEvent does nothing, so setters work on an object nobody listens to.
    ''' </summary>
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Setters call this only after storing the field, so a handler reading the property sees the
    ''' new value.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' A new PropertyChangedEventArgs is built on every raise. If a handler throws, the
        ' exception leaves the setter after the field already holds the new value, so the object
        ' keeps the change.
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")> _
Partial Public Class SolicitudRecargarTransaccionRalraLorV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' This class's contract name defaults to its class name. When it is sent where
    ''' PelmeRiaSolicitudV1 is declared, that name tells the service which subclass it received, so
    ''' renaming the class changes the message.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private IDField As Integer

    ''' <summary>
    ''' Integer members are 0 when never set or absent from the message, so 0 cannot be told apart
    ''' from no value.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property ID() As Integer
        Get
            Return Me.IDField
        End Get
        Set(value As Integer)
            ' Integer.Equals compares values. For example, setting ID to 7 while it holds 7 raises
            ' nothing, while setting it to 8 stores 8 and then raises "ID" once.
            If (Me.IDField.Equals(value) <> True) Then
                Me.IDField = value
                Me.RaisePropertyChanged(NameOf(ID))
            End If
        End Set
    End Property

End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")> _
Partial Public Class SolicitudObtenerMetodosAprobacionRalraLorV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' An enum member left unset holds the underlying value 0.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private CooperativaField As PrincipalEnumsRalraLorServiceCooperativas

    ''' <summary>
    ''' Strings start as Nothing. Because DataMember leaves EmitDefaultValue on, a Nothing account
    ''' is still sent, as a nil element rather than being left out.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private NumeroCuentaField As String

    ''' <summary>
    ''' On the wire this class sends PromptContainers and TestClient from the base, then Cooperativa
    ''' and then NumeroCuenta, since C sorts before N.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Cooperativa() As PrincipalEnumsRalraLorServiceCooperativas
        Get
            Return Me.CooperativaField
        End Get
        Set(value As PrincipalEnumsRalraLorServiceCooperativas)
            ' Enum Equals receives the new value boxed and compares both type and underlying
            ' value. Reassigning the value already held therefore raises nothing.
            If (Me.CooperativaField.Equals(value) <> True) Then
                Me.CooperativaField = value
                Me.RaisePropertyChanged(NameOf(Cooperativa))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property NumeroCuenta() As String
        Get
            Return Me.NumeroCuentaField
        End Get
        Set(value As String)
            ' Strings are compared by reference, so assigning an equal but separately built string
            ' still raises PropertyChanged.
            If (Object.ReferenceEquals(Me.NumeroCuentaField, value) <> True) Then
                ' Assigning Nothing over a held string stores Nothing and raises the event.
                ' Assigning Nothing again raises nothing, because two Nothing references compare
                ' equal.
                Me.NumeroCuentaField = value
                Me.RaisePropertyChanged(NameOf(NumeroCuenta))
            End If
        End Set
    End Property

End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")> _
Partial Public Class SolicitudCrearTransaccionRalraLorV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' These setters enforce no rule between members. An Importe of zero or below, or a Nothing
    ''' account, is stored and sent exactly as given.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private CooperativaField As PrincipalEnumsRalraLorServiceCooperativas

    ''' <summary>
    ''' Decimal.Equals compares value, not scale. Changing 1.0 to 1.00 raises no event and the field
    ''' keeps 1.0.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private ImporteField As Decimal

    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private MetodoAprobacionField As MetodoAprobacionRalraLor

    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private NumeroCuentaField As String

    ''' <summary>
    ''' The wire order here is the base members, then Cooperativa, Importe, MetodoAprobacion and
    ''' NumeroCuenta. The ordinal sort of these names matches their declaration order: C, I, M, N.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Cooperativa() As PrincipalEnumsRalraLorServiceCooperativas
        Get
            Return Me.CooperativaField
        End Get
        Set(value As PrincipalEnumsRalraLorServiceCooperativas)
            If (Me.CooperativaField.Equals(value) <> True) Then
                Me.CooperativaField = value
                Me.RaisePropertyChanged(NameOf(Cooperativa))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property Importe() As Decimal
        Get
            Return Me.ImporteField
        End Get
        Set(value As Decimal)
            ' For example, changing Importe from 100 to 100.5 stores 100.5 and raises "Importe"
            ' once. Assigning 100.5 again then raises nothing.
            If (Me.ImporteField.Equals(value) <> True) Then
                Me.ImporteField = value
                Me.RaisePropertyChanged(NameOf(Importe))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property MetodoAprobacion() As MetodoAprobacionRalraLor
        Get
            Return Me.MetodoAprobacionField
        End Get
        Set(value As MetodoAprobacionRalraLor)
            ' Comparison is by reference, so changing a member inside the object already assigned
            ' raises nothing here.
            If (Object.ReferenceEquals(Me.MetodoAprobacionField, value) <> True) Then
                ' Assigning Nothing over a held object stores Nothing and raises the event.
                ' Assigning Nothing a second time raises nothing, since the two references are
                ' equal.
                Me.MetodoAprobacionField = value
                Me.RaisePropertyChanged(NameOf(MetodoAprobacion))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property NumeroCuenta() As String
        Get
            Return Me.NumeroCuentaField
        End Get
        Set(value As String)
            ' This follows the same reference rule as the account member of
            ' SolicitudObtenerMetodosAprobacionRalraLorV1. The two classes declare the member
            ' separately and share no code for it.
            If (Object.ReferenceEquals(Me.NumeroCuentaField, value) <> True) Then
                Me.NumeroCuentaField = value
                Me.RaisePropertyChanged(NameOf(NumeroCuenta))
            End If
        End Set
    End Property

End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")> _
Partial Public Class SolicitudReenviarCodigoAprobacionRalraLorV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' The same member name appears in SolicitudConfirmarTransaccionRalraLorV1, but each class
    ''' declares its own field and property, so a change to one is not seen in the other.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private IDTransaccionField As Integer

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IDTransaccion() As Integer
        Get
            Return Me.IDTransaccionField
        End Get
        Set(value As Integer)
            ' For example, with 12 held, assigning 12 raises nothing, while assigning 13 stores 13
            ' and then raises "IDTransaccion" once.
            If (Me.IDTransaccionField.Equals(value) <> True) Then
                Me.IDTransaccionField = value
                Me.RaisePropertyChanged(NameOf(IDTransaccion))
            End If
        End Set
    End Property

End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")> _
Partial Public Class SolicitudConfirmarTransaccionRalraLorV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' The wire order is CodigoAprobacion before IDTransaccion, both after the base members,
    ''' because C sorts before I.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private CodigoAprobacionField As String

    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private IDTransaccionField As Integer

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CodigoAprobacion() As String
        Get
            Return Me.CodigoAprobacionField
        End Get
        Set(value As String)
            ' A code set to Nothing is sent as a nil element rather than omitted, because
            ' EmitDefaultValue stays on. A code built separately with the same text still raises
            ' the event, since only references are compared.
            If (Object.ReferenceEquals(Me.CodigoAprobacionField, value) <> True) Then
                Me.CodigoAprobacionField = value
                Me.RaisePropertyChanged(NameOf(CodigoAprobacion))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IDTransaccion() As Integer
        Get
            Return Me.IDTransaccionField
        End Get
        Set(value As Integer)
            ' The value check means re-entering the same transaction number leaves handlers
            ' silent. Only a different integer stores and notifies.
            If (Me.IDTransaccionField.Equals(value) <> True) Then
                Me.IDTransaccionField = value
                Me.RaisePropertyChanged(NameOf(IDTransaccion))
            End If
        End Set
    End Property

End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")> _
Partial Public Class SolicitudObtenerTransaccionesRalraLorV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' CooperativaDebito and CuentaDebito are set independently. Nothing in this class ties the
    ''' enum value to the account string, so either may be left at its default while the other is
    ''' filled.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private CooperativaDebitoField As PrincipalEnumsRalraLorServiceCooperativas

    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private CuentaDebitoField As String

    ''' <summary>
    ''' Arrays stay Nothing until assigned. The serializer writes Nothing as nil and an empty array
    ''' as an element with no items, so the two arrive differently.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private IDDiferentesField() As Integer

    ''' <summary>
    ''' Ordinal sorting of the member names gives CooperativaDebito, CuentaDebito, IDDiferentes,
    ''' IDs, IncluirDeOtrosAPIKeys, which is the declared order. "Coo" precedes "Cue" because o
    ''' precedes u, and "IDD" precedes "IDs" because uppercase D precedes lowercase s.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private IDsField() As Integer

    ''' <summary>
    ''' Boolean members are False unless set, and the False value is still written to the message.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private IncluirDeOtrosAPIKeysField As Boolean

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CooperativaDebito() As PrincipalEnumsRalraLorServiceCooperativas
        Get
            Return Me.CooperativaDebitoField
        End Get
        Set(value As PrincipalEnumsRalraLorServiceCooperativas)
            ' Setting the enum to the value already held raises nothing. A different value stores
            ' first and then raises "CooperativaDebito".
            If (Me.CooperativaDebitoField.Equals(value) <> True) Then
                Me.CooperativaDebitoField = value
                Me.RaisePropertyChanged(NameOf(CooperativaDebito))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property CuentaDebito() As String
        Get
            Return Me.CuentaDebitoField
        End Get
        Set(value As String)
            ' The same reference rule as the other string members applies. An account rebuilt from
            ' the same text still raises the event.
            If (Object.ReferenceEquals(Me.CuentaDebitoField, value) <> True) Then
                Me.CuentaDebitoField = value
                Me.RaisePropertyChanged(NameOf(CuentaDebito))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IDDiferentes() As Integer()
        Get
            Return Me.IDDiferentesField
        End Get
        Set(value As Integer())
            ' The two ID arrays are held separately. The setters check neither for duplicates nor
            ' for values that appear in both, so whatever arrays are assigned are sent with their
            ' contents unchanged.
            If (Object.ReferenceEquals(Me.IDDiferentesField, value) <> True) Then
                Me.IDDiferentesField = value
                Me.RaisePropertyChanged(NameOf(IDDiferentes))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IDs() As Integer()
        Get
            ' Returns the stored array. Its length is fixed, so adding or removing IDs means
            ' assigning a new array, and that assignment raises the event.
            Return Me.IDsField
        End Get
        Set(value As Integer())
            If (Object.ReferenceEquals(Me.IDsField, value) <> True) Then
                Me.IDsField = value
                Me.RaisePropertyChanged(NameOf(IDs))
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IncluirDeOtrosAPIKeys() As Boolean
        Get
            Return Me.IncluirDeOtrosAPIKeysField
        End Get
        Set(value As Boolean)
            ' For example, setting True over False stores True and raises "IncluirDeOtrosAPIKeys"
            ' once. Setting True again raises nothing.
            If (Me.IncluirDeOtrosAPIKeysField.Equals(value) <> True) Then
                Me.IncluirDeOtrosAPIKeysField = value
                Me.RaisePropertyChanged(NameOf(IncluirDeOtrosAPIKeys))
            End If
        End Set
    End Property

End Class

<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.SerializableAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")> _
Partial Public Class SolicitudObtenerChangelogsV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' The same Nothing-versus-empty distinction as the other array members applies here.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private IDListField() As Integer

    ''' <summary>
    ''' This is the only member this request adds beyond the base ones. After editing elements in
    ''' place, a new array must be assigned for handlers to hear of the change.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute()> _
    Public Property IDList() As Integer()
        Get
            Return Me.IDListField
        End Get
        Set(value As Integer())
            ' For example, assigning {1, 2} and then a separately built {1, 2} raises the event
            ' twice. Assigning the first array again after that raises it a third time, because
            ' the held reference differs.
            If (Object.ReferenceEquals(Me.IDListField, value) <> True) Then
                Me.IDListField = value
                ' The event fires after the field is stored, so a handler that reads IDList sees
                ' the array just assigned.
                Me.RaisePropertyChanged(NameOf(IDList))
            End If
        End Set
    End Property

End Class

End Namespace
