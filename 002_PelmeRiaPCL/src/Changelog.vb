' Defines a changelog entry that is stored in the database: a version code, date, type, module,
' description and user. Type and module are each kept twice, once as an integer and once as a
' display string. The shared functions supply fixed option lists for those fields. The entity
' joins the common model through DBSet and Map, and Map binds it to the "changelog" table.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports Microsoft.EntityFrameworkCore
Imports PelmeRia.PCL.Financiero.V1.FinancieroEnums
Imports PelmeRia.PCL.Montaje.V1.MontajeEnums
Imports PelmeRia.PCL.Montaje.V1.MontajeModels
Imports PelmeRia.PCL.Principal.V1

Public Class Changelog
    Inherits PelmeRiaPCLBaseModel

    ''' <summary>
    ''' A negative Order sorts this field ahead of fields left at the default order.
    ''' </summary>
    <Display(Name:="Cód. Versión", Order:=-1)>
    <DataMember>
    Public Property VersionCodigo As Integer

    ''' <summary>
    ''' The day/month/year format also applies when the field is edited, not only when it is shown.
    ''' </summary>
    <DisplayFormat(DataFormatString:="dd/MM/yyyy", ApplyFormatInEditMode:=True)>
    <DataMember>
    Public Property Fecha As Date

    <DataMember>
    Public Property Tipo As Integer
    <Display(Name:="Tipo")>
    <DataMember>
    Public Property TipoString As String
    ''' <summary>
    ''' Builds a new list on each call, so a caller can change its copy without affecting later
    ''' calls; the order is Novedad, then Corrección.
    ''' </summary>
    Public Shared Function ObtenerTipos() As List(Of String)
        Return New List(Of String) From {"Novedad", "Corrección"}
    End Function

    <DataMember>
    Public Property Modulo As Integer

    <Display(Name:="Módulo")>
    <DataMember>
    Public Property ModuloString As String
    ''' <summary>
    ''' Returns 20 fixed module names in this order, as a new list each time.
    ''' </summary>
    Public Shared Function ObtenerModulos() As List(Of String)
        Return New List(Of String) From {"General", "Administración", "Articulos", "Caja y Bancos", "Compras", "Ventas", "Contabilidad", "Recursos Humanos", "IRP", "Producción", "Agenda", "Cuenta Corriente", "Hotelería", "Restaurante", "Global", "Intermediación Ganadera", "Ganadería", "Ahorros y Préstamos", "SIFEN / Facturación Electrónica", "Activo Fijo"}
    End Function

    <DataMember>
    Public Property Descripcion As String

    <DataMember>
    Public Property Usuario As String
    ''' <summary>
    ''' A fixed list of three user names, rebuilt on each call.
    ''' </summary>
    Public Shared Function ObtenerUsuarios() As List(Of String)
        Return New List(Of String) From {"Usuario1", "Usuario2", "Usuario3"}
    End Function

    ''' <summary>
    ''' Entries always have an empty display text.
    ''' </summary>
    Public Overrides ReadOnly Property Display As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Gives the base model the context's Changelog set, typed as Object.
    ''' </summary>
    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.Changelog
    End Function

    ''' <summary>
    ''' Runs while the Entity Framework model is built, so the table name and the inherited base
    ''' columns are configured before any query.
    ''' </summary>
    Public Shared Sub Map(modelBuilder As ModelBuilder)
        Dim entity = modelBuilder.Entity(Of Changelog)()
        entity.ToTable("changelog")
        entity.MapBaseModelProperties()
    End Sub

End Class
