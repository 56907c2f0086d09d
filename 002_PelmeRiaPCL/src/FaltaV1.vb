' Fault detail sent with a service fault: a code from the enum below, a readable description built
' from the code's name, and a detail text that defaults to that description. CrearExcepcion wraps
' the object in a typed FaultException whose reason is the detail.
Imports System.Runtime.Serialization
Imports System.ServiceModel

<DataContract> Public Class FaltaV1
    <DataMember> Public Property Codigo As CodigoFault
    <DataMember> Public Property Descripcion As String
    <DataMember> Public Property Detalle As String

    Public Sub New(pCodigo As CodigoFault, Optional pDetalle As String = Nothing)
        Codigo = pCodigo
        ' Double underscores are replaced first so they become " / " and not two spaces; for
        ' example No_se_ha_podido_encontrar_el_objeto reads "No se ha podido encontrar el objeto".
        Descripcion = pCodigo.ToString.Replace("__", " / ").Replace("_", " ")
        ' An empty detail is kept; only Nothing falls back to the description.
        If pDetalle IsNot Nothing Then
            Detalle = pDetalle
        Else
            Detalle = pCodigo.ToString.Replace("__", " / ").Replace("_", " ")
        End If
    End Sub

    Function CrearExcepcion() As FaultException(Of FaltaV1)
        Return New FaultException(Of FaltaV1)(Me, New FaultReason(Detalle), New FaultCode(CStr(Codigo)), "")
    End Function

    <DataContract> Enum CodigoFault
        <EnumMember> No_se_ha_podido_encontrar_el_objeto
        <EnumMember> Se_ha_modificado_el_objeto_desde_otra_instancia
        <EnumMember> Tiempo_de_espera_agotado
        <EnumMember> Error_en_los_datos
        <EnumMember> Prompt
        <EnumMember> No_fue_implementado_la_peticion
        <EnumMember> Ha_ocurrido_un_error_inesperado_en_el_servidor
        <EnumMember> No_tiene_el_permiso_para_realizar_esta_operacion
        <EnumMember> Ha_ocurrido_un_error_inesperado_al_procesar_el_prompt
        <EnumMember> Respuesta_procesar_prompt_no_conocido
        <EnumMember> Operacion_cancelada
        <EnumMember> Error_en_el_cliente
    End Enum
End Class
