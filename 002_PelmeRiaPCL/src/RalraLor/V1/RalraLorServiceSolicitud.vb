' Base request and response types for the service. A request takes its connection string from its
' own Conexion and falls back to the shared configuration.
Imports System.Runtime.Serialization

Namespace RalraLor.V1

    <DataContract()>
    Partial Public MustInherit Class RalraLorServiceSolicitud
        Inherits Principal.V1.SolicitudServicio

        Public Function ObtenerConexion() As String
            If Conexion IsNot Nothing Then
                Return Conexion
            ElseIf RalraLorServiceConfiguracion.Conexion Is Nothing Then
                ' When neither source is set, the caller gets a service fault instead of a null
                ' connection string.
                Throw New ServiceModel.FaultException(New ServiceModel.FaultReason("Configuración de acceso no definida"), Nothing, "")
            Else
                Return RalraLorServiceConfiguracion.Conexion
            End If
        End Function
    End Class

    <DataContract()>
    Public MustInherit Class RalraLorServiceRespuesta
        Inherits Principal.V1.RespuestaServicio
    End Class

End Namespace
