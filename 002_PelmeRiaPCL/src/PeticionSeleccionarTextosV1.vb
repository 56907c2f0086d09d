Imports System.Runtime.Serialization

''' <summary>
''' Petición para que el usuario elija múltiples opciones de texto
''' </summary>
<DataContract()>
Public Class PeticionSeleccionarTextosV1
    Inherits PeticionEditableV1(Of PeticionSeleccionarTextosV1)

    ''' <summary>
    ''' Constructor para este tipo de petición
    ''' </summary>
    Public Sub New(ByVal pPrompt As String, ByVal pOpciones As IEnumerable(Of String))
        MyBase.New(pPrompt)
        Textos = New List(Of String)
        ' The only preset changes nothing, so this call leaves every field as set above.
        ConPreset(Preset.Predeterminado)
        ConOpciones(pOpciones)
    End Sub

    Public Enum Preset
        Predeterminado

    End Enum

    <DebuggerStepThrough>
    Public Function ConPreset(ByVal pPreset As Preset) As PeticionSeleccionarTextosV1
        Select Case pPreset
            Case Else
        End Select
        Return Me
    End Function


    <DataMember()>
    Public Property Textos As List(Of String)

    <DebuggerStepThrough>
    Public Function ConTextos(ByVal pTextos As IEnumerable(Of String)) As PeticionSeleccionarTextosV1
        Textos = pTextos.ToList
        Return Me
    End Function


    <DataMember()>
    Public Property Opciones As List(Of String)

    <DebuggerStepThrough>
    Public Function ConOpciones(ByVal pOpciones As IEnumerable(Of String)) As PeticionSeleccionarTextosV1
        ' ToList copies the sequence; pOpciones must not be Nothing.
        Opciones = pOpciones.ToList
        Return Me
    End Function


    ''' <summary>
    ''' The answer's Textos are copied; nothing is checked here, so Falta is never set.
    ''' </summary>
    Overrides Sub PreprocesarRespuesta(ByVal pPeticionRespuesta As PeticionSeleccionarTextosV1)
        Textos = pPeticionRespuesta.Textos
    End Sub

    Overrides Sub ProcesarRespuesta(ByVal pResponsePrompt As PeticionSeleccionarTextosV1)
        ' Nada
    End Sub

End Class
