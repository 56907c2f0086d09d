' A data-contract view of a log record for sending to callers. The serializer writes only the
' properties marked DataMember. Nivel travels as text rather than as the numeric level.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

<DataContract>
Public Class LogEnLogViewV1
    Inherits PelmeRiaPCLDTOV1

    <DataMember>
    Public Property Nivel As String
    ''' <summary>
    ''' Formats the value as day/month/year with 24-hour time and seconds.
    ''' </summary>
    <DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss")>
    <DataMember>
    Public Property FechaHora As Date
    <DataMember>
    Public Property NombreSolicitud As String
    <DataMember>
    Public Property NombreDispositivo As String
    <DataMember>
    Public Property Username As String
    <DataMember>
    Public Property NombreAplicacion As String
    <DataMember>
    Public Property VersionAplicacion As String
    <DataMember>
    Public Property Descripcion As String
    <DataMember>
    Public Property Excepcion As String


End Class
