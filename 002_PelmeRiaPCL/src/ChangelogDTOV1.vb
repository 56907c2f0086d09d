' Carries one changelog entry across the service boundary as a data contract built on the shared
' DTO base. VersionString has no DataMember, so it is never serialized; it is a live view over
' VersionCodigo, converted both ways through the shared utilities, so setting either one keeps
' them in step.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

<DataContract>
Public Class ChangelogDTOV1
    Inherits PelmeRiaPCLDTOV1

    <Display(Name:="Cód. Versión", Order:=-1)>
    <DataMember()>
    Public Property VersionCodigo As Integer

    <Display(Name:="Versión")>
    Public Property VersionString As String
        Get
            Return PelmeRiaPCLUtilidades.ConvertirEnVersionString(VersionCodigo)
        End Get
        Set
            VersionCodigo = PelmeRiaPCLUtilidades.ConvertirEnVersionCodigo(Value)
        End Set
    End Property

    <DisplayFormat(DataFormatString:="dd/MM/yyyy", ApplyFormatInEditMode:=True)>
    <DataMember()>
    Public Property Fecha As DateTime

    <DataMember()>
    Public Property Tipo As String

    <Display(Name:="Módulo")>
    <DataMember()>
    Public Property Modulo As String

    <DataMember()>
    Public Property Descripcion As String

    <DataMember()>
    Public Property Usuario As String
End Class
