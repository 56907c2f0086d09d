Imports System.Runtime.Serialization
<DataContract>
Public Class SolicitudV1

    ''' <summary>
    ''' The default is read from the shared value when the instance is created. Changing
    ''' ValorPredeterminadoTimeoutEnSegundos affects only requests created afterwards.
    ''' </summary>
    <DataMember>
    Public Property TimeoutEnSegundos As Integer = ValorPredeterminadoTimeoutEnSegundos
    Public Shared Property ValorPredeterminadoTimeoutEnSegundos As Integer = 15


    <DataMember>
    Public Property OmitirPrevalidaciones As Boolean = ValorPredeterminadoOmitirPrevalidaciones

    Public Shared Property ValorPredeterminadoOmitirPrevalidaciones As Boolean = False


    ''' <summary>
    ''' Lista de formularios con el contenido de las interacciones con el cliente
    ''' </summary>
    <DataMember>
    Public Property Formularios As New List(Of FormularioV1)

    ''' <summary>
    '''Lista de las interacciones que el cliente puede manejar en la solicitud
    ''' </summary>
    <DataMember>
    Public Property PeticionesImplementadas As List(Of String) = HorizonPCLConfiguracionV1.PromptsImplementados


End Class
