' Data contracts for asking for the files of horizon versions in the update view. Each file record
' carries Tipo, Direccion, Nombre and Checksum; it leaves out EsExcluido and the parent version
' link.
Imports System.ServiceModel
Imports System.Runtime.Serialization

<DataContract>
Public Class VersionHorizonArchivoEnActualizarViewV1
    Inherits PelmeRiaPCLDTOV1

    <DataMember>
    Public Property Tipo As String
    <DataMember>
    Public Property Direccion As String
    <DataMember>
    Public Property Nombre As String
    <DataMember>
    Public Property Checksum As String
End Class

<DataContract>
Public Class SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' The IDs of the versions whose files are requested.
    ''' </summary>
    <DataMember>
    Public Property IDVersionHorizonList As List(Of Int32)

    ''' <summary>
    ''' Returns the matching operation with this request already set as its Request.
    ''' </summary>
    Public Function Operacion() As OperacionObtenerVersionHorizonArchivosEnActualizarViewV1
        Return New OperacionObtenerVersionHorizonArchivosEnActualizarViewV1 With {.Request = Me}
    End Function
End Class

<DataContract>
Public Class RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property VersionHorizonArchivoList As List(Of VersionHorizonArchivoEnActualizarViewV1)
End Class
