' Declares two enumerations that the data contract serializer exchanges with a service, each
' carried under the contract name and namespace set in its attribute.
Option Strict On
Option Explicit On


Namespace PelmeRiaServiceReference
    
    ''' <summary>
    ''' The Name and Namespace in the contract attribute, not the Visual Basic type name, identify
    ''' this type in messages, so both sides must agree on them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Log.NivelLog", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL")>  _
    Public Enum LogNivelLog As Short
        
        ''' <summary>
        ''' With EnumMember and no Value, the member name is what gets serialized, so renaming a
        ''' member changes the message contents.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Detalle = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Informacion = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Advertencia = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Excepcion = 3
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PrincipalEnums.RalraLorServiceCooperativas", [Namespace]:="http://schemas.datacontract.org/2004/07/PelmeRia.PCL.Principal.V1")>  _
    Public Enum PrincipalEnumsRalraLorServiceCooperativas As Short
        
        ''' <summary>
        ''' These members are also sent by name, and their Short numbers stay local.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Ixterex = 0
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Galtalor = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        Neuland = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        LomaPlata = 3
    End Enum
    
End Namespace
