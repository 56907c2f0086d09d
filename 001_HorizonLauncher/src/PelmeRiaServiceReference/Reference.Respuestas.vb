' Defines the reply messages that the PelmeRia service sends back to the launcher. Each is a data
' contract that the DataContractSerializer fills from the wire and that raises PropertyChanged
' when a property gets a new value. Every reply class except CuentaRalraLor derives from
' PelmeRiaRespuestaV1 and adds only its own payload, such as folder paths, log entries, RUC
' numbers, XML documents, exchange rates or Horizon version lists; the classes with an empty body
' carry nothing beyond what that base contract holds. Each payload member pairs a private backing
' field marked OptionalField with a public DataMember property, and each setter follows one
' pattern: skip when unchanged, otherwise store and then notify. CuentaRalraLor stands apart: it
' derives from Object, keeps its own extension data and PropertyChanged event, and is the element
' type of the account list in RespuestaObtenerCuentasRalraLorV1.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization

Namespace PelmeRiaServiceReference
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerInformacionesActualizarViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerInformacionesActualizarViewV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' OptionalField lets a field-based stream (the class is also marked Serializable) that
        ''' lacks this field still deserialize, leaving it at Nothing. The DataContractSerializer
        ''' goes through the DataMember property instead, and when the element is absent it never
        ''' calls the setter, so the list again stays Nothing rather than an empty array; readers
        ''' must test for Nothing before looping.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClienteProgramaListField() As Horizon.Launcher.PelmeRiaServiceReference.ClienteProgramaEnActualizadorV1
        
        ''' <summary>
        ''' The four folder path fields only hold the text as received: an absent element leaves
        ''' Nothing, and nothing in this class checks the text or touches the file system.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionCarpetaActualizacionesField As String
        
        ''' <summary>
        ''' The DataMember attributes give no Name or Order, so each member travels under its exact
        ''' property name, with base class members first and then this class's members in
        ''' alphabetical order; renaming a property changes its wire name and it will no longer
        ''' match what the service sends.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionCarpetaServicioField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionCarpetaTareasField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DireccionCarpetaVersionesAnterioresField As String
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property ClienteProgramaList() As Horizon.Launcher.PelmeRiaServiceReference.ClienteProgramaEnActualizadorV1()
            Get
                ' The getter returns the stored array itself, not a copy, so changing an element
                ' through it alters this object without raising PropertyChanged; only assigning a
                ' whole new array notifies.
                Return Me.ClienteProgramaListField
            End Get
            Set
                ' Arrays are compared by reference. Assigning the same array instance again, or
                ' Nothing while the field is already Nothing, does nothing. A new array with
                ' identical contents still counts as a change and raises the event.
                If (Object.ReferenceEquals(Me.ClienteProgramaListField, value) <> true) Then
                    ' The field is stored before the event is raised, so a handler that reads
                    ' ClienteProgramaList inside PropertyChanged sees the new array; swapping
                    ' these two lines would show it the old one.
                    Me.ClienteProgramaListField = value
                    ' The string must match the property name exactly, because listeners key on
                    ' it; renaming the property without updating this literal leaves them waiting
                    ' for a name that is never raised.
                    Me.RaisePropertyChanged("ClienteProgramaList")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionCarpetaActualizaciones() As String
            Get
                Return Me.DireccionCarpetaActualizacionesField
            End Get
            Set
                ' Strings are compared by reference, not by text. Setting a different String
                ' instance with the same characters, for example one built at run time equal to
                ' the current path, raises PropertyChanged even though the visible value is
                ' unchanged.
                If (Object.ReferenceEquals(Me.DireccionCarpetaActualizacionesField, value) <> true) Then
                    Me.DireccionCarpetaActualizacionesField = value
                    Me.RaisePropertyChanged("DireccionCarpetaActualizaciones")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionCarpetaServicio() As String
            Get
                Return Me.DireccionCarpetaServicioField
            End Get
            Set
                ' Same reference check as the other path setters: replacing an existing path with
                ' Nothing counts as a change and notifies, while Nothing over Nothing does not.
                If (Object.ReferenceEquals(Me.DireccionCarpetaServicioField, value) <> true) Then
                    Me.DireccionCarpetaServicioField = value
                    Me.RaisePropertyChanged("DireccionCarpetaServicio")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionCarpetaTareas() As String
            Get
                Return Me.DireccionCarpetaTareasField
            End Get
            Set
                ' The setter stores whatever it is given, including an empty string; no trimming
                ' or normalising happens here.
                If (Object.ReferenceEquals(Me.DireccionCarpetaTareasField, value) <> true) Then
                    Me.DireccionCarpetaTareasField = value
                    Me.RaisePropertyChanged("DireccionCarpetaTareas")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DireccionCarpetaVersionesAnteriores() As String
            Get
                Return Me.DireccionCarpetaVersionesAnterioresField
            End Get
            Set
                ' Like the other path properties, this one raises its own PropertyChanged only;
                ' none of the folder properties notify for each other.
                If (Object.ReferenceEquals(Me.DireccionCarpetaVersionesAnterioresField, value) <> true) Then
                    Me.DireccionCarpetaVersionesAnterioresField = value
                    Me.RaisePropertyChanged("DireccionCarpetaVersionesAnteriores")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerLogsEnLogViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerLogsEnLogViewV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' An absent element leaves Nothing, while an element present with no items arrives as a
        ''' zero-length array, so callers see Nothing and "no log entries" as two separate cases.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LogListField() As Horizon.Launcher.PelmeRiaServiceReference.LogEnLogViewV1
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property LogList() As Horizon.Launcher.PelmeRiaServiceReference.LogEnLogViewV1()
            Get
                ' Callers get the live array, so sorting or editing it in place changes this reply
                ' and raises no notification.
                Return Me.LogListField
            End Get
            Set
                ' A rebuilt array, even one holding the same LogEnLogViewV1 objects in the same
                ' order, is a different reference and raises PropertyChanged("LogList").
                If (Object.ReferenceEquals(Me.LogListField, value) <> true) Then
                    Me.LogListField = value
                    Me.RaisePropertyChanged("LogList")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaLogearV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaLogearV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerNumerosRUCsV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerNumerosRUCsV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' The numbers are kept as strings, so their text reaches callers exactly as sent,
        ''' including any leading zeros or separators; no numeric conversion happens in this class.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumerosField() As String
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Numeros() As String()
            Get
                Return Me.NumerosField
            End Get
            Set
                ' Reference comparison again: passing the array just read from Numeros back in is
                ' a no-op, while a copy of it notifies.
                If (Object.ReferenceEquals(Me.NumerosField, value) <> true) Then
                    Me.NumerosField = value
                    Me.RaisePropertyChanged("Numeros")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerRUCV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerRUCV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' RUC and RespuestaSIFEN are separate optional members; nothing in this class ties them
        ''' together, so either can be Nothing while the other has a value.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RUCField As Horizon.Launcher.PelmeRiaServiceReference.RUCDTOV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespuestaSIFENField As String
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RUC() As Horizon.Launcher.PelmeRiaServiceReference.RUCDTOV1
            Get
                Return Me.RUCField
            End Get
            Set
                ' RUCDTOV1 is compared by reference, so a fresh object with the same field values
                ' still counts as a change.
                If (Object.ReferenceEquals(Me.RUCField, value) <> true) Then
                    Me.RUCField = value
                    Me.RaisePropertyChanged("RUC")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RespuestaSIFEN() As String
            Get
                Return Me.RespuestaSIFENField
            End Get
            Set
                ' The response text is stored as received; an empty string and Nothing are kept
                ' distinct and both are valid values here.
                If (Object.ReferenceEquals(Me.RespuestaSIFENField, value) <> true) Then
                    Me.RespuestaSIFENField = value
                    Me.RaisePropertyChanged("RespuestaSIFEN")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerRUCV2", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerRUCV2
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' RespuestaObtenerRUCV2 has the same members and types as RespuestaObtenerRUCV1, but
        ''' neither derives from the other, so they are distinct contracts on the wire and a value
        ''' of one cannot be passed where the other is expected.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RUCField As Horizon.Launcher.PelmeRiaServiceReference.RUCDTOV1
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RespuestaSIFENField As String
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RUC() As Horizon.Launcher.PelmeRiaServiceReference.RUCDTOV1
            Get
                Return Me.RUCField
            End Get
            Set
                ' Same notification rule as in the V1 class: only a change of object reference
                ' raises PropertyChanged("RUC").
                If (Object.ReferenceEquals(Me.RUCField, value) <> true) Then
                    Me.RUCField = value
                    Me.RaisePropertyChanged("RUC")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RespuestaSIFEN() As String
            Get
                Return Me.RespuestaSIFENField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RespuestaSIFENField, value) <> true) Then
                    Me.RespuestaSIFENField = value
                    Me.RaisePropertyChanged("RespuestaSIFEN")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerDocumentosElectronicosV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerDocumentosElectronicosV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Each entry is a whole XML document held as one string; nothing here parses or validates
        ''' it, so malformed text only shows up when a caller parses it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private XMLListField() As String
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property XMLList() As String()
            Get
                Return Me.XMLListField
            End Get
            Set
                ' Swapping in a new array notifies once for XMLList as a whole; there is no
                ' per-document notification.
                If (Object.ReferenceEquals(Me.XMLListField, value) <> true) Then
                    Me.XMLListField = value
                    Me.RaisePropertyChanged("XMLList")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaGuardarRUCsV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaGuardarRUCsV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaValidarRUCListV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaValidarRUCListV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' An absent element leaves Nothing and an element with no items gives a zero-length array;
        ''' code that treats Nothing as "all valid" must decide that itself, since this class does
        ''' not.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RUCInvalidoListField() As String
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property RUCInvalidoList() As String()
            Get
                Return Me.RUCInvalidoListField
            End Get
            Set
                ' Assigning the same array instance twice raises PropertyChanged only the first
                ' time, because the second assignment finds the reference already stored.
                If (Object.ReferenceEquals(Me.RUCInvalidoListField, value) <> true) Then
                    Me.RUCInvalidoListField = value
                    Me.RaisePropertyChanged("RUCInvalidoList")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaImportarRUCsV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaImportarRUCsV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' The three counters are Integers, so when the service omits one it stays 0; a 0 here
        ''' cannot tell "nothing counted" apart from "member not sent".
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CantidadCambiosField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CantidadLineasInvalidasField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CantidadNombresInvalidosField As Integer
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CantidadCambios() As Integer
            Get
                Return Me.CantidadCambiosField
            End Get
            Set
                ' Value types are compared with Equals, that is by value: with CantidadCambios at
                ' 5, setting 5 again raises nothing, while setting 7 stores 7 and raises one
                ' PropertyChanged("CantidadCambios"). Unlike the array and string properties, an
                ' equal value never counts as a change.
                If (Me.CantidadCambiosField.Equals(value) <> true) Then
                    Me.CantidadCambiosField = value
                    Me.RaisePropertyChanged("CantidadCambios")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CantidadLineasInvalidas() As Integer
            Get
                Return Me.CantidadLineasInvalidasField
            End Get
            Set
                ' Same value comparison: resetting the count from 3 to 0 notifies, and writing 0
                ' over 0 does not.
                If (Me.CantidadLineasInvalidasField.Equals(value) <> true) Then
                    Me.CantidadLineasInvalidasField = value
                    Me.RaisePropertyChanged("CantidadLineasInvalidas")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CantidadNombresInvalidos() As Integer
            Get
                Return Me.CantidadNombresInvalidosField
            End Get
            Set
                ' Each counter notifies under its own name, so a listener watching one of them is
                ' not told when the other two change.
                If (Me.CantidadNombresInvalidosField.Equals(value) <> true) Then
                    Me.CantidadNombresInvalidosField = value
                    Me.RaisePropertyChanged("CantidadNombresInvalidos")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerTipoCambioV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerTipoCambioV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Holds a single TipoCambioDTOV1 that is left Nothing when the service omits it; callers
        ''' must check it before reading its fields.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoCambioField As Horizon.Launcher.PelmeRiaServiceReference.TipoCambioDTOV1
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoCambio() As Horizon.Launcher.PelmeRiaServiceReference.TipoCambioDTOV1
            Get
                Return Me.TipoCambioField
            End Get
            Set
                ' Reference comparison: assigning a new TipoCambioDTOV1 with the same values still
                ' raises PropertyChanged("TipoCambio").
                If (Object.ReferenceEquals(Me.TipoCambioField, value) <> true) Then
                    Me.TipoCambioField = value
                    Me.RaisePropertyChanged("TipoCambio")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerTipoCambioV2", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerTipoCambioV2
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' The V2 reply uses TipoCambioDTOV2 for both TipoCambio and UltimoTipoCambio; the two are
        ''' independent references, and setting one never changes or notifies for the other.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoCambioField As Horizon.Launcher.PelmeRiaServiceReference.TipoCambioDTOV2
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UltimoTipoCambioField As Horizon.Launcher.PelmeRiaServiceReference.TipoCambioDTOV2
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoCambio() As Horizon.Launcher.PelmeRiaServiceReference.TipoCambioDTOV2
            Get
                Return Me.TipoCambioField
            End Get
            Set
                ' Assigning the same TipoCambioDTOV2 object already held is a no-op; edits made
                ' inside that object are not reported by this property.
                If (Object.ReferenceEquals(Me.TipoCambioField, value) <> true) Then
                    Me.TipoCambioField = value
                    Me.RaisePropertyChanged("TipoCambio")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UltimoTipoCambio() As Horizon.Launcher.PelmeRiaServiceReference.TipoCambioDTOV2
            Get
                Return Me.UltimoTipoCambioField
            End Get
            Set
                ' If the same object is assigned to both TipoCambio and UltimoTipoCambio, each
                ' setter still compares only against its own field, so both raise their own event.
                If (Object.ReferenceEquals(Me.UltimoTipoCambioField, value) <> true) Then
                    Me.UltimoTipoCambioField = value
                    Me.RaisePropertyChanged("UltimoTipoCambio")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaNuevaVersionHorizonV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaNuevaVersionHorizonV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Holds one VersionHorizonEnVersionesViewV1, the same element type used by
        ''' RespuestaObtenerVersionesHorizonEnVersionesViewV1.VersionHorizonList, so a single entry
        ''' from that list can be compared or displayed with the same code.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionHorizonField As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonEnVersionesViewV1
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionHorizon() As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonEnVersionesViewV1
            Get
                Return Me.VersionHorizonField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VersionHorizonField, value) <> true) Then
                    Me.VersionHorizonField = value
                    Me.RaisePropertyChanged("VersionHorizon")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaEliminarVersionHorizonV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaEliminarVersionHorizonV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerVersionesHorizonEnVersionesViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerVersionesHorizonEnVersionesViewV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' This VersionHorizonList holds VersionHorizonEnVersionesViewV1 elements, while the class
        ''' below has a property with the same name holding VersionHorizonEnActualizarViewV1; code
        ''' handling both replies must not assume the two lists share an element type.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionHorizonListField() As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonEnVersionesViewV1
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionHorizonList() As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonEnVersionesViewV1()
            Get
                Return Me.VersionHorizonListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VersionHorizonListField, value) <> true) Then
                    Me.VersionHorizonListField = value
                    Me.RaisePropertyChanged("VersionHorizonList")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerVersionesHorizonEnActualizarViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerVersionesHorizonEnActualizarViewV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Same property name as in the class above but a different element type, so the two
        ''' replies cannot share one handler typed on the element.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionHorizonListField() As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonEnActualizarViewV1
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionHorizonList() As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonEnActualizarViewV1()
            Get
                Return Me.VersionHorizonListField
            End Get
            Set
                ' Only a change of array reference notifies; adding a version means building and
                ' assigning a new array.
                If (Object.ReferenceEquals(Me.VersionHorizonListField, value) <> true) Then
                    Me.VersionHorizonListField = value
                    Me.RaisePropertyChanged("VersionHorizonList")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' Each element describes one file as VersionHorizonArchivoEnActualizarViewV1; the array
        ''' order is whatever the service sent, and this class does not sort or deduplicate it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private VersionHorizonArchivoListField() As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonArchivoEnActualizarViewV1
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property VersionHorizonArchivoList() As Horizon.Launcher.PelmeRiaServiceReference.VersionHorizonArchivoEnActualizarViewV1()
            Get
                Return Me.VersionHorizonArchivoListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.VersionHorizonArchivoListField, value) <> true) Then
                    Me.VersionHorizonArchivoListField = value
                    Me.RaisePropertyChanged("VersionHorizonArchivoList")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="RespuestaObtenerCuentasRalraLorV1", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class RespuestaObtenerCuentasRalraLorV1
        Inherits Horizon.Launcher.PelmeRiaServiceReference.PelmeRiaRespuestaV1
        
        ''' <summary>
        ''' The elements are CuentaRalraLor objects, declared below; each element raises its own
        ''' PropertyChanged, separately from this reply's notification for CuentaList.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CuentaListField() As Horizon.Launcher.PelmeRiaServiceReference.CuentaRalraLor
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CuentaList() As Horizon.Launcher.PelmeRiaServiceReference.CuentaRalraLor()
            Get
                Return Me.CuentaListField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CuentaListField, value) <> true) Then
                    Me.CuentaListField = value
                    Me.RaisePropertyChanged("CuentaList")
                End If
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CuentaRalraLor", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL"),  _
     System.SerializableAttribute()>  _
    Partial Public Class CuentaRalraLor
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements found in the incoming data that match no DataMember of this class, so
        ''' that serializing the object again writes them back instead of dropping them.
        ''' NonSerialized keeps this store out of the field-based Serializable path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' When the service omits Cooperativa, the field keeps its type's default value and the
        ''' setter is never called.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CooperativaField As Horizon.Launcher.PelmeRiaServiceReference.PrincipalEnumsRalraLorServiceCooperativas
        
        ''' <summary>
        ''' Numero is held as text, so its value reaches callers exactly as sent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroField As String
        
        '''<remarks/>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' Stored without a change check or notification: the serializer owns this value,
                ' and it is not exposed for binding.
                Me.extensionDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cooperativa() As Horizon.Launcher.PelmeRiaServiceReference.PrincipalEnumsRalraLorServiceCooperativas
            Get
                Return Me.CooperativaField
            End Get
            Set
                ' Cooperativa is compared with Equals rather than by reference, so assigning a
                ' value equal to the current one raises nothing.
                If (Me.CooperativaField.Equals(value) <> true) Then
                    Me.CooperativaField = value
                    Me.RaisePropertyChanged("Cooperativa")
                End If
            End Set
        End Property
        
        '''<remarks/>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Numero() As String
            Get
                Return Me.NumeroField
            End Get
            Set
                ' Numero uses reference comparison like the other strings: a different String
                ' instance with the same text still raises PropertyChanged("Numero").
                If (Object.ReferenceEquals(Me.NumeroField, value) <> true) Then
                    Me.NumeroField = value
                    Me.RaisePropertyChanged("Numero")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Declared here rather than inherited, because this class derives from Object; this is
        ''' where listeners attach for Cooperativa and Numero changes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' With no handlers attached, RaiseEvent does nothing and throws nothing. The
            ' DataContractSerializer calls the setters above while reading, so this also runs
            ' during deserialization, but a freshly created object has no listeners yet.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
