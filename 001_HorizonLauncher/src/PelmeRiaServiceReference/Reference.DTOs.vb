' Defines serializable record classes for client programs, control units, clients, log entries,
' exchange rates, program versions and version files. Each class is bound to a named data contract
' in one shared namespace, so a DataContractSerializer can map it to and from service messages.
' Parent records hold arrays of child records: a client program holds its control units, an
' updater client holds its programs, and a version holds its files. A whole tree can therefore
' travel in one message. Every property setter compares the new value with the stored one. Only
' when they differ does it store the value and call the inherited RaisePropertyChanged with the
' property's name.
Namespace PelmeRiaServiceReference
    
    ''' <summary>
    ''' The contract Name is given explicitly, so renaming the class keeps the wire name unchanged.
    ''' Editing Name or the namespace stops messages from matching the other side.
    ''' DebuggerStepThrough makes the debugger step over these accessors. Serializable also lets the
    ''' type pass through field-based formatters, which is where the OptionalField markers on the
    ''' fields below take effect.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ClienteProgramaEnClientesViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class ClienteProgramaEnClientesViewV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' OptionalField lets a field-based formatter accept a stream that lacks this field and
        ''' leave it at its default. For a Nullable(Of Date) that default is Nothing, which reads as
        ''' no value rather than as Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraUltimoBackupField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Because this is Nullable, an absent identifier is Nothing rather than 0. Callers must
        ''' check HasValue before reading Value, or Value throws InvalidOperationException.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDUnidadControlHistoricoUltimoCompletoField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreBDField As String
        
        ''' <summary>
        ''' The type UnidadControlHistorico is referenced here but not declared among these classes.
        ''' The setter compares it by reference, so changing properties on the same instance never
        ''' raises a notification for TempUltimoHistoricoCompleto.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TempUltimoHistoricoCompletoField As UnidadControlHistorico
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UltimoBackupDescripcionDesdeField As String
        
        ''' <summary>
        ''' Holds the child control-unit records. It is Nothing when the message omitted the member,
        ''' which is not the same as an empty array, so loops over it need a Nothing check first.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadControlListField() As UnidadControlEnClientesViewV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionUltimoBackupField As String
        
        ''' <summary>
        ''' No Name or Order is set on DataMember, so the wire element takes the property's name.
        ''' DataContractSerializer then writes base-class members first and these members in
        ''' alphabetical order, the same order in which the fields are declared. Renaming a property
        ''' changes its wire name.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHoraUltimoBackup() As System.Nullable(Of Date)
            Get
                Return Me.FechaHoraUltimoBackupField
            End Get
            Set
                ' Nullable(Of Date).Equals treats two Nothing values as equal and otherwise
                ' compares the dates. Date equality looks only at ticks, so a Utc and a Local
                ' value with the same tick count count as unchanged and raise no notification.
                If (Me.FechaHoraUltimoBackupField.Equals(value) <> true) Then
                    Me.FechaHoraUltimoBackupField = value
                    ' The property name is passed as a string literal. Renaming the property
                    ' without updating this text leaves the notification naming a member the class
                    ' no longer has.
                    Me.RaisePropertyChanged("FechaHoraUltimoBackup")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDUnidadControlHistoricoUltimoCompleto() As System.Nullable(Of Integer)
            Get
                Return Me.IDUnidadControlHistoricoUltimoCompletoField
            End Get
            Set
                ' For example, with Nothing stored, setting 5 differs, so 5 is stored and the
                ' notification is raised. Setting 5 again compares equal and does nothing. Setting
                ' Nothing afterwards is a change again.
                If (Me.IDUnidadControlHistoricoUltimoCompletoField.Equals(value) <> true) Then
                    Me.IDUnidadControlHistoricoUltimoCompletoField = value
                    Me.RaisePropertyChanged("IDUnidadControlHistoricoUltimoCompleto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                ' Strings are compared by reference, not by content. A freshly built string equal
                ' to the stored one still counts as a change and notifies. Assigning the same
                ' instance, or the same interned literal, does not.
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
                ' Uses the same reference test as Nombre. Assigning Nothing over a stored string
                ' is a change, but assigning Nothing when Nothing is already stored is not, since
                ' ReferenceEquals(Nothing, Nothing) is True.
                If (Object.ReferenceEquals(Me.NombreBDField, value) <> true) Then
                    Me.NombreBDField = value
                    Me.RaisePropertyChanged("NombreBD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TempUltimoHistoricoCompleto() As UnidadControlHistorico
            Get
                Return Me.TempUltimoHistoricoCompletoField
            End Get
            Set
                ' The value is stored as given, not copied. A caller that keeps its own reference
                ' shares the same object with this record.
                If (Object.ReferenceEquals(Me.TempUltimoHistoricoCompletoField, value) <> true) Then
                    Me.TempUltimoHistoricoCompletoField = value
                    Me.RaisePropertyChanged("TempUltimoHistoricoCompleto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tipo() As String
            Get
                Return Me.TipoField
            End Get
            Set
                ' Tipo is a free string. No set of allowed values is enforced here, so whatever
                ' the sender puts arrives unchanged.
                If (Object.ReferenceEquals(Me.TipoField, value) <> true) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UltimoBackupDescripcionDesde() As String
            Get
                Return Me.UltimoBackupDescripcionDesdeField
            End Get
            Set
                ' This descriptive string travels beside FechaHoraUltimoBackup. Nothing here
                ' derives one from the other, so they can disagree if only one of them is updated.
                If (Object.ReferenceEquals(Me.UltimoBackupDescripcionDesdeField, value) <> true) Then
                    Me.UltimoBackupDescripcionDesdeField = value
                    Me.RaisePropertyChanged("UltimoBackupDescripcionDesde")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UnidadControlList() As UnidadControlEnClientesViewV1()
            Get
                Return Me.UnidadControlListField
            End Get
            Set
                ' The array is compared by reference. Writing into an element keeps the same
                ' reference and raises nothing, so only assigning a different array notifies for
                ' UnidadControlList.
                If (Object.ReferenceEquals(Me.UnidadControlListField, value) <> true) Then
                    Me.UnidadControlListField = value
                    Me.RaisePropertyChanged("UnidadControlList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionUltimoBackup() As String
            Get
                Return Me.VersionUltimoBackupField
            End Get
            Set
                ' VersionUltimoBackup is kept as a string. Any ordering or comparison of versions
                ' is left to the code that reads it.
                If (Object.ReferenceEquals(Me.VersionUltimoBackupField, value) <> true) Then
                    Me.VersionUltimoBackupField = value
                    Me.RaisePropertyChanged("VersionUltimoBackup")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This child record is what ClienteProgramaEnClientesViewV1.UnidadControlList holds. Its four
    ''' members repeat the parent's names and types, so the same backup data can be read at either
    ''' level. Nothing here keeps the two levels in agreement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="UnidadControlEnClientesViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class UnidadControlEnClientesViewV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' Nothing when absent from the message. It behaves the same as the parent's field of this
        ''' name.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraUltimoBackupField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Nullable identifier, so a missing value stays Nothing instead of turning into 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IDUnidadControlHistoricoUltimoCompletoField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Reference-compared string, like every string member in these classes.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        ''' <summary>
        ''' The version string is held exactly as received, with no parsing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionUltimoBackupField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHoraUltimoBackup() As System.Nullable(Of Date)
            Get
                Return Me.FechaHoraUltimoBackupField
            End Get
            Set
                ' Uses the same tick-only equality as the parent. A value that differs only in
                ' Kind is treated as unchanged and stays stored with its old Kind.
                If (Me.FechaHoraUltimoBackupField.Equals(value) <> true) Then
                    Me.FechaHoraUltimoBackupField = value
                    Me.RaisePropertyChanged("FechaHoraUltimoBackup")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IDUnidadControlHistoricoUltimoCompleto() As System.Nullable(Of Integer)
            Get
                Return Me.IDUnidadControlHistoricoUltimoCompletoField
            End Get
            Set
                ' For example, with 7 stored, setting Nothing compares unequal, stores Nothing and
                ' notifies. Setting Nothing again does nothing.
                If (Me.IDUnidadControlHistoricoUltimoCompletoField.Equals(value) <> true) Then
                    Me.IDUnidadControlHistoricoUltimoCompletoField = value
                    Me.RaisePropertyChanged("IDUnidadControlHistoricoUltimoCompleto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                ' Assigning a string with equal text but a different instance still raises a
                ' notification.
                If (Object.ReferenceEquals(Me.NombreField, value) <> true) Then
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
                ' Same reference test as the other string setters. Only a different instance or a
                ' switch to or from Nothing notifies.
                If (Object.ReferenceEquals(Me.VersionUltimoBackupField, value) <> true) Then
                    Me.VersionUltimoBackupField = value
                    Me.RaisePropertyChanged("VersionUltimoBackup")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This record carries only two members of its own beyond what PelmeRiaPCLDTOV1 contributes.
    ''' The contract name ClienteDTOV1 must match the other side independently of the class name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ClienteDTOV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class ClienteDTOV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' This is a plain Short. A message without it leaves 0, which cannot be told apart from a
        ''' real 0, and values outside -32768 to 32767 cannot be held.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CooperativaRalraLorField As Short
        
        ''' <summary>
        ''' The account number is kept as a string, so leading zeros survive, which a numeric type
        ''' would drop.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroCuentaRalraLorField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CooperativaRalraLor() As Short
            Get
                Return Me.CooperativaRalraLorField
            End Get
            Set
                ' Short.Equals compares numerically. With 12 stored, setting 12 does nothing,
                ' while setting 13 stores it and notifies.
                If (Me.CooperativaRalraLorField.Equals(value) <> true) Then
                    Me.CooperativaRalraLorField = value
                    Me.RaisePropertyChanged("CooperativaRalraLor")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroCuentaRalraLor() As String
            Get
                Return Me.NumeroCuentaRalraLorField
            End Get
            Set
                ' Compared by reference. An equal account number built at runtime, for example by
                ' concatenation, counts as a change.
                If (Object.ReferenceEquals(Me.NumeroCuentaRalraLorField, value) <> true) Then
                    Me.NumeroCuentaRalraLorField = value
                    Me.RaisePropertyChanged("NumeroCuentaRalraLor")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A client record with a Boolean flag and an array of ClienteProgramaEnActualizadorV1, so one
    ''' message delivers the client together with all its programs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ClienteEnActualizadorV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class ClienteEnActualizadorV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' This is a plain Boolean, so an absent member deserializes as False. A missing flag and
        ''' an explicit False look identical to callers.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BloquearActualizacionField As Boolean
        
        ''' <summary>
        ''' Nothing when omitted, and distinct from an empty array. Elements are
        ''' ClienteProgramaEnActualizadorV1, not the ClienteProgramaEnClientesViewV1 records used
        ''' elsewhere.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteProgramaListField() As ClienteProgramaEnActualizadorV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BloquearActualizacion() As Boolean
            Get
                Return Me.BloquearActualizacionField
            End Get
            Set
                ' Boolean equality applies. Changing False to True notifies, and assigning True
                ' again does not.
                If (Me.BloquearActualizacionField.Equals(value) <> true) Then
                    Me.BloquearActualizacionField = value
                    Me.RaisePropertyChanged("BloquearActualizacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteProgramaList() As ClienteProgramaEnActualizadorV1()
            Get
                Return Me.ClienteProgramaListField
            End Get
            Set
                ' Only assigning a different array instance notifies. Changing elements in place
                ' goes unreported for ClienteProgramaList.
                If (Object.ReferenceEquals(Me.ClienteProgramaListField, value) <> true) Then
                    Me.ClienteProgramaListField = value
                    Me.RaisePropertyChanged("ClienteProgramaList")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                ' Reference comparison, as with every string property here.
                If (Object.ReferenceEquals(Me.NombreField, value) <> true) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Shares Nombre, NombreBD and Tipo with ClienteProgramaEnClientesViewV1 but is a separate
    ''' contract under its own name. An instance of one cannot be deserialized as the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ClienteProgramaEnActualizadorV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class ClienteProgramaEnActualizadorV1
        Inherits PelmeRiaPCLDTOV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreBDField As String
        
        ''' <summary>
        ''' The three Temp members are independent Nullable integers and a string. Nothing here
        ''' checks that TempVersionCodigo and TempVersionString describe the same version.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TempIDVersionBDField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Nothing means the value was not sent. Check HasValue before reading Value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TempVersionCodigoField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Free-form version text, with no format enforced.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TempVersionStringField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoField As String
        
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
        Public Property TempIDVersionBD() As System.Nullable(Of Integer)
            Get
                Return Me.TempIDVersionBDField
            End Get
            Set
                ' For example, with 3 stored, setting 4 stores it and notifies, and setting 4
                ' again is a no-op.
                If (Me.TempIDVersionBDField.Equals(value) <> true) Then
                    Me.TempIDVersionBDField = value
                    Me.RaisePropertyChanged("TempIDVersionBD")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TempVersionCodigo() As System.Nullable(Of Integer)
            Get
                Return Me.TempVersionCodigoField
            End Get
            Set
                ' Uses the same Nullable(Of Integer) equality as TempIDVersionBD. Nothing to
                ' Nothing is no change.
                If (Me.TempVersionCodigoField.Equals(value) <> true) Then
                    Me.TempVersionCodigoField = value
                    Me.RaisePropertyChanged("TempVersionCodigo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TempVersionString() As String
            Get
                Return Me.TempVersionStringField
            End Get
            Set
                ' A new string instance with the same text still triggers a notification.
                If (Object.ReferenceEquals(Me.TempVersionStringField, value) <> true) Then
                    Me.TempVersionStringField = value
                    Me.RaisePropertyChanged("TempVersionString")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tipo() As String
            Get
                Return Me.TipoField
            End Get
            Set
                ' Tipo is unconstrained text, compared by reference.
                If (Object.ReferenceEquals(Me.TipoField, value) <> true) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A log entry record. Apart from FechaHora every member is a string, so level, exception
    ''' details and version arrive unparsed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="LogEnLogViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class LogEnLogViewV1
        Inherits PelmeRiaPCLDTOV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescripcionField As String
        
        ''' <summary>
        ''' Excepcion is text, not an Exception object, so stack details exist only as whatever
        ''' string the sender wrote.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ExcepcionField As String
        
        ''' <summary>
        ''' FechaHora is a plain Date, not Nullable. A message without it yields Date.MinValue
        ''' rather than Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraField As Date
        
        ''' <summary>
        ''' Nivel is free text, and no enumeration constrains it here.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NivelField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreAplicacionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreDispositivoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreSolicitudField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsernameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionAplicacionField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Descripcion() As String
            Get
                Return Me.DescripcionField
            End Get
            Set
                ' Reference comparison means repeated assignment of equal but separately built
                ' descriptions keeps raising notifications.
                If (Object.ReferenceEquals(Me.DescripcionField, value) <> true) Then
                    Me.DescripcionField = value
                    Me.RaisePropertyChanged("Descripcion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Excepcion() As String
            Get
                Return Me.ExcepcionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ExcepcionField, value) <> true) Then
                    Me.ExcepcionField = value
                    Me.RaisePropertyChanged("Excepcion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHora() As Date
            Get
                Return Me.FechaHoraField
            End Get
            Set
                ' Date.Equals ignores Kind, so reassigning the same tick count labelled with a
                ' different Kind raises nothing and keeps the old Kind.
                If (Me.FechaHoraField.Equals(value) <> true) Then
                    Me.FechaHoraField = value
                    Me.RaisePropertyChanged("FechaHora")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nivel() As String
            Get
                Return Me.NivelField
            End Get
            Set
                ' No check is made on Nivel's value. Any string, including Nothing, is accepted.
                If (Object.ReferenceEquals(Me.NivelField, value) <> true) Then
                    Me.NivelField = value
                    Me.RaisePropertyChanged("Nivel")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreAplicacion() As String
            Get
                Return Me.NombreAplicacionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreAplicacionField, value) <> true) Then
                    Me.NombreAplicacionField = value
                    Me.RaisePropertyChanged("NombreAplicacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreDispositivo() As String
            Get
                Return Me.NombreDispositivoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreDispositivoField, value) <> true) Then
                    Me.NombreDispositivoField = value
                    Me.RaisePropertyChanged("NombreDispositivo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreSolicitud() As String
            Get
                Return Me.NombreSolicitudField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreSolicitudField, value) <> true) Then
                    Me.NombreSolicitudField = value
                    Me.RaisePropertyChanged("NombreSolicitud")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Username() As String
            Get
                Return Me.UsernameField
            End Get
            Set
                ' Username is compared by reference like the other strings, and no casing rules
                ' apply.
                If (Object.ReferenceEquals(Me.UsernameField, value) <> true) Then
                    Me.UsernameField = value
                    Me.RaisePropertyChanged("Username")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionAplicacion() As String
            Get
                Return Me.VersionAplicacionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VersionAplicacionField, value) <> true) Then
                    Me.VersionAplicacionField = value
                    Me.RaisePropertyChanged("VersionAplicacion")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Exchange-rate record with a Short date and string rates. TipoCambioDTOV2 sits beside it
    ''' under a different contract name, so both shapes can be exchanged without clashing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TipoCambioDTOV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class TipoCambioDTOV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' Fecha is a Short, so whatever date encoding the sender uses must fit in 16 bits. This
        ''' class does not convert it to a Date.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaField As Short
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MonedaField As String
        
        ''' <summary>
        ''' The rates are strings, so separators and formatting travel as sent. Moving them into the
        ''' Decimal members of TipoCambioDTOV2 needs a conversion this class does not perform.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoCambioCompraField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoCambioVentaField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fecha() As Short
            Get
                Return Me.FechaField
            End Get
            Set
                ' Numeric Short comparison. With 100 stored, setting 100 is ignored, while setting
                ' 101 stores it and notifies.
                If (Me.FechaField.Equals(value) <> true) Then
                    Me.FechaField = value
                    Me.RaisePropertyChanged("Fecha")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Moneda() As String
            Get
                Return Me.MonedaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MonedaField, value) <> true) Then
                    Me.MonedaField = value
                    Me.RaisePropertyChanged("Moneda")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoCambioCompra() As String
            Get
                Return Me.TipoCambioCompraField
            End Get
            Set
                ' Rates are compared as string references, so the same text from a new instance
                ' still notifies.
                If (Object.ReferenceEquals(Me.TipoCambioCompraField, value) <> true) Then
                    Me.TipoCambioCompraField = value
                    Me.RaisePropertyChanged("TipoCambioCompra")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoCambioVenta() As String
            Get
                Return Me.TipoCambioVentaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoCambioVentaField, value) <> true) Then
                    Me.TipoCambioVentaField = value
                    Me.RaisePropertyChanged("TipoCambioVenta")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Exchange-rate record, second version, with a typed date and decimal rates. Both still
    ''' inherit from PelmeRiaPCLDTOV1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="TipoCambioDTOV2", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class TipoCambioDTOV2
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' A Date here rather than the Short of TipoCambioDTOV1. When absent it is Date.MinValue.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MonedaField As String
        
        ''' <summary>
        ''' Decimal holds base-ten values exactly, so a rate such as 17.25 is stored without binary
        ''' rounding.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoCambioCompraField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoCambioVentaField As Decimal
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fecha() As Date
            Get
                Return Me.FechaField
            End Get
            Set
                ' Tick-only Date equality applies: a same-tick value with another Kind is treated
                ' as unchanged.
                If (Me.FechaField.Equals(value) <> true) Then
                    Me.FechaField = value
                    Me.RaisePropertyChanged("Fecha")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Moneda() As String
            Get
                Return Me.MonedaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MonedaField, value) <> true) Then
                    Me.MonedaField = value
                    Me.RaisePropertyChanged("Moneda")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoCambioCompra() As Decimal
            Get
                Return Me.TipoCambioCompraField
            End Get
            Set
                ' Decimal.Equals compares value, not scale. With 17.50 stored, setting 17.5 counts
                ' as unchanged, so the stored value keeps its scale of 17.50 and no notification
                ' is raised.
                If (Me.TipoCambioCompraField.Equals(value) <> true) Then
                    Me.TipoCambioCompraField = value
                    Me.RaisePropertyChanged("TipoCambioCompra")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoCambioVenta() As Decimal
            Get
                Return Me.TipoCambioVentaField
            End Get
            Set
                ' Same value-based Decimal comparison as TipoCambioCompra. Setting 0 over a stored
                ' 0.00 does nothing.
                If (Me.TipoCambioVentaField.Equals(value) <> true) Then
                    Me.TipoCambioVentaField = value
                    Me.RaisePropertyChanged("TipoCambioVenta")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A version record that carries its files in VersionHorizonArchivoList. Its Fecha is a Date,
    ''' unlike the string Fecha of VersionHorizonEnActualizarViewV1, so the two contracts are not
    ''' interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="VersionHorizonEnVersionesViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class VersionHorizonEnVersionesViewV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' Fecha and FechaHoraCreacion are separate Date members, and nothing here derives one from
        ''' the other. Each is Date.MinValue when absent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaHoraCreacionField As Date
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsuarioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionField As String
        
        ''' <summary>
        ''' Array of VersionHorizonArchivoEnVersionesViewV1. It is Nothing when omitted, which is
        ''' distinct from an empty array.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionHorizonArchivoListField() As VersionHorizonArchivoEnVersionesViewV1
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaHoraCreacion() As Date
            Get
                Return Me.FechaHoraCreacionField
            End Get
            Set
                ' Date equality on ticks: a change of Kind alone is not a change.
                If (Me.FechaHoraCreacionField.Equals(value) <> true) Then
                    Me.FechaHoraCreacionField = value
                    Me.RaisePropertyChanged("FechaHoraCreacion")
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
        Public Property Usuario() As String
            Get
                Return Me.UsuarioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsuarioField, value) <> true) Then
                    Me.UsuarioField = value
                    Me.RaisePropertyChanged("Usuario")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionHorizonArchivoList() As VersionHorizonArchivoEnVersionesViewV1()
            Get
                Return Me.VersionHorizonArchivoListField
            End Get
            Set
                ' Only a new array reference notifies. Toggling EsExcluido on a contained file
                ' raises a notification on that file, not on this list.
                If (Object.ReferenceEquals(Me.VersionHorizonArchivoListField, value) <> true) Then
                    Me.VersionHorizonArchivoListField = value
                    Me.RaisePropertyChanged("VersionHorizonArchivoList")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A file entry of a version. It differs from VersionHorizonArchivoEnActualizarViewV1 only by
    ''' the EsExcluido flag and by contract name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="VersionHorizonArchivoEnVersionesViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class VersionHorizonArchivoEnVersionesViewV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' Checksum is carried as an opaque string. No hashing or verification happens in this
        ''' class.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChecksumField As String
        
        ''' <summary>
        ''' Direccion is a plain string with no path normalization.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionField As String
        
        ''' <summary>
        ''' This is a plain Boolean, so an absent flag deserializes as False.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EsExcluidoField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Checksum() As String
            Get
                Return Me.ChecksumField
            End Get
            Set
                ' Compared by reference, so an equal checksum string from a new instance still
                ' notifies.
                If (Object.ReferenceEquals(Me.ChecksumField, value) <> true) Then
                    Me.ChecksumField = value
                    Me.RaisePropertyChanged("Checksum")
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property EsExcluido() As Boolean
            Get
                Return Me.EsExcluidoField
            End Get
            Set
                ' Boolean equality: only a real flip between True and False stores and notifies.
                If (Me.EsExcluidoField.Equals(value) <> true) Then
                    Me.EsExcluidoField = value
                    Me.RaisePropertyChanged("EsExcluido")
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
        Public Property Tipo() As String
            Get
                Return Me.TipoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoField, value) <> true) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the same Nombre, Usuario and Version as VersionHorizonEnVersionesViewV1 but has no
    ''' FechaHoraCreacion or file list, and its Fecha is a String. No file array is attached in this
    ''' shape.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="VersionHorizonEnActualizarViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class VersionHorizonEnActualizarViewV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' Fecha is a String here, so its format is whatever the sender chose. Parse it explicitly
        ''' before comparing dates.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsuarioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fecha() As String
            Get
                Return Me.FechaField
            End Get
            Set
                ' Two date strings with the same text but different instances compare unequal here
                ' and notify.
                If (Object.ReferenceEquals(Me.FechaField, value) <> true) Then
                    Me.FechaField = value
                    Me.RaisePropertyChanged("Fecha")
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
        Public Property Usuario() As String
            Get
                Return Me.UsuarioField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UsuarioField, value) <> true) Then
                    Me.UsuarioField = value
                    Me.RaisePropertyChanged("Usuario")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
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
    End Class
    
    ''' <summary>
    ''' A standalone file entry. Unlike the Versiones counterpart it has no EsExcluido member, so
    ''' that flag cannot be read through this contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="VersionHorizonArchivoEnActualizarViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Public Class VersionHorizonArchivoEnActualizarViewV1
        Inherits PelmeRiaPCLDTOV1
        
        ''' <summary>
        ''' An opaque checksum string. This class does not compute or verify it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ChecksumField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoField As String
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Checksum() As String
            Get
                Return Me.ChecksumField
            End Get
            Set
                ' Reference comparison: assigning the same checksum instance is ignored, while an
                ' equal copy notifies.
                If (Object.ReferenceEquals(Me.ChecksumField, value) <> true) Then
                    Me.ChecksumField = value
                    Me.RaisePropertyChanged("Checksum")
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
        Public Property Tipo() As String
            Get
                Return Me.TipoField
            End Get
            Set
                ' Tipo is free text compared by reference, with no allowed values enforced.
                If (Object.ReferenceEquals(Me.TipoField, value) <> true) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
    End Class
End Namespace
