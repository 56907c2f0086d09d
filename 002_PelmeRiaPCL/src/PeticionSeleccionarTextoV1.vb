' Describes a request for the user to pick one text from a list. The answer's Texto is copied in
' and accepted only if it appears in Opciones.
Imports System.Runtime.Serialization

''' <summary>
''' Petición para que el usuario elija una sola opción de texto
''' </summary>
<DataContract()>
Public Class PeticionSeleccionarTextoV1
    Inherits PeticionEditableV1(Of PeticionSeleccionarTextoV1)

    ''' <summary>
    ''' Constructor para este tipo de petición
    ''' </summary>
    Public Sub New(ByVal pPrompt As String, ByVal pOpciones As IEnumerable(Of String))
        MyBase.New(pPrompt)
        ' ToList builds a new list, so later changes to the caller's collection do not reach
        ' Opciones; a null pOpciones makes ToList throw.
        ConOpciones(pOpciones)
    End Sub


    <DataMember()>
    Public Property Texto As String

    Public Function ConTexto(ByVal pTexto As String) As PeticionSeleccionarTextoV1
        Texto = pTexto
        Return Me
    End Function

    <DataMember()>
    Public Property Opciones As List(Of String)

    Public Function ConOpciones(ByVal pOpciones As IEnumerable(Of String)) As PeticionSeleccionarTextoV1
        Opciones = pOpciones.ToList
        Return Me
    End Function


    Overrides Sub PreprocesarRespuesta(ByVal pPeticionRespuesta As PeticionSeleccionarTextoV1)
        Texto = pPeticionRespuesta.Texto
        ' A Nothing answer fails only when PermitirNull is False. Otherwise it is accepted without
        ' the membership check, and any text is accepted when Opciones is Nothing.
        If Not PermitirNull AndAlso Texto Is Nothing Then
            Falta = "No debe quedar en blanco"
            Exit Sub
        End If
        If Texto IsNot Nothing AndAlso Opciones IsNot Nothing AndAlso Not Opciones.Contains(Texto) Then
            Falta = "Selección inválida"
            Exit Sub
        End If
    End Sub

    Overrides Sub ProcesarRespuesta(ByVal pPeticionRespuesta As PeticionSeleccionarTextoV1)
        ' Nada
    End Sub

End Class
