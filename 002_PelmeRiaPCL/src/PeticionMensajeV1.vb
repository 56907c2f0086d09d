Imports System.Runtime.Serialization

''' <summary>
''' Petición para enviar un mensaje al cliente final
''' </summary>
<DataContract()>
Public Class PeticionMensajeV1
    Inherits PeticionV1(Of PeticionMensajeV1)

    ''' <summary>
    ''' Constructor para este tipo de petición
    ''' </summary>
    ''' <param name="pMensaje">El mensaje que se va a mostrar al cliente</param>
    Public Sub New(ByVal pMensaje As String)
        Mensaje = pMensaje
    End Sub

    <DataMember>
    Public Property Mensaje As String

#Region "Métodos para cadena de inicializadores"
    ''' <summary>
    ''' Returns the same request so further calls can be chained after the constructor.
    ''' </summary>
    Public Function ConMensaje(ByVal pMensaje As String) As PeticionMensajeV1
        Mensaje = pMensaje
        Return Me
    End Function
#End Region

    ''' <summary>
    ''' The answer carries nothing to copy or check, so Falta is never set and every reply from
    ''' the client is taken as given.
    ''' </summary>
    Public Overrides Sub PreprocesarRespuesta(pPeticionRespuesta As PeticionMensajeV1)
        ' Nada
    End Sub

    Public Overrides Sub ProcesarRespuesta(pPeticionRespuesta As PeticionMensajeV1)
        ' Nada
    End Sub

End Class
