' Holds one approval method returned for an account, together with its owner's document type,
' document number and name, as a data contract with display attributes. The raw address is
' serialized but hidden from generated display, and DireccionMetodoAprobacionDisplay is shown in
' its place.
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations

Namespace RalraLor.V1
    <DataContract()>
    Public Class MetodoAprobacionRalraLor
        <DataMember()>
        <Display(Name:="Tipo")>
        Public Property TipoMetodoAprobacion As String

        <DataMember()>
        <Display(AutoGenerateField:=False)>
        Public Property DireccionMetodoAprobacion As String

        ''' <summary>
        ''' This property is not a DataMember, so it is computed on the side that reads it rather
        ''' than sent. ConvertNullToEmpty lets a Nothing type fall through to the raw address. Only
        ''' the SOFT_TOKEN_SMS type has its address treated as a phone number, which is generalized
        ''' and then made readable.
        ''' </summary>
        <Display(Name:="Nro./Dirección")>
        Public ReadOnly Property DireccionMetodoAprobacionDisplay As String
            Get
                If PelmeRiaPCLExtensions.ConvertNullToEmpty(TipoMetodoAprobacion) = "SOFT_TOKEN_SMS" Then
                    Return PelmeRiaPCLExtensions.AdaptarNumeroTelefonoGeneralizadoLeible(PelmeRiaPCLExtensions.GeneralizarNumeroTelefono(DireccionMetodoAprobacion))
                End If
                Return DireccionMetodoAprobacion
            End Get
        End Property

        <DataMember()>
        <Display(Name:="Tipo Documento")>
        Public Property TipoDocumentoPropietario As Principal.V1.PrincipalEnums.RalraLorServiceTipoDocumento

        <DataMember()>
        <Display(Name:="Nro. Documento")>
        Public Property NumeroDocumentoPropietario As String

        <DataMember()>
        <Display(Name:="Nombre")>
        Public Property NombrePropietario As String

    End Class
End Namespace
