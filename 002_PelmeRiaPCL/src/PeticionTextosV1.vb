Imports System.Runtime.Serialization

''' <summary>
''' Petición para qeu el usuario introduzca un texto
''' </summary>
<DataContract()>
Public Class PeticionTextosV1
    Inherits PeticionEditableV1(Of PeticionTextosV1)

    ''' <summary>
    ''' Constructor para este tipo de petición
    ''' </summary>
    ''' <param name="pPrompt">Mensaje que se va a mostrar al cliente</param>
    Public Sub New(ByVal pPrompt As String)
        MyBase.New(pPrompt)
        Textos = New List(Of String)
        ' Recomendaciones stays Nothing until set, so code reading it must check for Nothing
        ' first.
        Recomendaciones = Nothing
    End Sub

    ''' <summary>
    ''' Lista de Textos qeu ha introducido el usuario
    ''' </summary>
    <DataMember()>
    Public Property Textos As List(Of String)

    ''' <summary>
    ''' Lista de recomendaciones que podra elegir el usuario al hacer click en las recomendaciones
    ''' </summary>
    <DataMember()>
    Public Property Recomendaciones As List(Of String)

    Overrides Sub ProcesarRespuesta(ByVal pResponsePrompt As PeticionTextosV1)
        ' Nada
    End Sub

    ''' <summary>
    ''' The answer's Textos are copied; nothing is checked here, so Falta is never set.
    ''' </summary>
    Overrides Sub PreprocesarRespuesta(ByVal pPeticionRespuesta As PeticionTextosV1)
        Textos = pPeticionRespuesta.Textos
    End Sub

End Class
