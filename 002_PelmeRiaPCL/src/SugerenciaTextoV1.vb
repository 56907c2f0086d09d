Imports System.Runtime.Serialization

''' <summary>
''' Sugerencia de texto que se puede enviar al cliente
''' </summary>
<DataContract()>
Public Class SugerenciaTextoV1
    Implements ISugerenciaTexto

    ''' <summary>
    ''' Texo de la sugerencia que será mostrada al cliente
    ''' </summary>
    <DataMember()>
    Public Property Texto As String Implements ISugerenciaTexto.Texto

    ''' <summary>
    ''' Peso por el cual estará rankeada esta sugerencia
    ''' </summary>
    <DataMember()>
    Public Property Weight As Integer Implements ISugerenciaTexto.Weight

End Class
