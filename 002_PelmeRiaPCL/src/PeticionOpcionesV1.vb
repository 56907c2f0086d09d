Imports System.Runtime.Serialization

''' <summary>
''' Petición para que el usuario seleccione una opción de todas las opciones posibles
''' </summary>
<DataContract()>
Public Class PeticionOpcionesV1
    Inherits PeticionV1(Of PeticionOpcionesV1)

    ''' <summary>
    ''' Constructor para este tipo de petición
    ''' </summary>
    Public Sub New()
        ' Opciones starts as Nothing so ConOpcionAceptar and ConOpcionCancelar can create the
        ' list on first use.
        Titulo = Nothing
        Opcion = Nothing
        Importante = False
        OpcionAceptar = Nothing
        OpcionCancelar = Nothing
        Opciones = Nothing
    End Sub

    ''' <summary>
    ''' Título de la pantalla donde se muestra esta petición
    ''' </summary>
    <DataMember()>
    Public Property Titulo As String

    ''' <summary>
    ''' Una de las opciones que ha seleccionado el usuario
    ''' </summary>
    <DataMember()>
    Public Property Opcion As String

    Public Function ConOpcion(ByVal pOpcion As String) As PeticionOpcionesV1
        Opcion = pOpcion
        Return Me
    End Function

    ''' <summary>
    ''' Indica si la petición se muestra como importante
    ''' </summary>
    <DataMember()>
    Public Property Importante As Boolean

    ''' <summary>
    ''' Muestra la petición como una opción importante
    ''' </summary>
    ''' <returns>La propia petición Opciones</returns>
    Public Function ComoImportante() As PeticionOpcionesV1
        Importante = True
        Return Me
    End Function


    ''' <summary>
    ''' Texo Aceptar que se presentará en la interfaz como una de las opciones
    ''' </summary>
    <DataMember()>
    Public Property OpcionAceptar As String

    ''' <summary>
    ''' Adds the text to Opciones only if missing, so the accept option always passes the check
    ''' in PreprocesarRespuesta. A later ConOpciones replaces the list and drops it.
    ''' </summary>
    Public Function ConOpcionAceptar(Optional pOpcionAceptar As String = "Aceptar") As PeticionOpcionesV1
        If Opciones Is Nothing Then Opciones = New List(Of String)
        If Not Opciones.Contains(pOpcionAceptar) Then Opciones.Add(pOpcionAceptar)
        OpcionAceptar = pOpcionAceptar
        Return Me
    End Function

    ''' <summary>
    ''' Texo Aceptado que se seleccionó
    ''' </summary>
    Public ReadOnly Property Aceptado As Boolean
        Get
            ' Visual Basic treats Nothing as equal to Nothing and to an empty string, so this
            ' is True when neither Opcion nor OpcionAceptar is set.
            Return Opcion = OpcionAceptar
        End Get
    End Property

    ''' <summary>
    ''' Texo Cancelar que se presentará en la interfaz como una de las opciones
    ''' </summary>
    <DataMember()>
    Public Property OpcionCancelar As String

    Public Function ConOpcionCancelar(Optional pOpcionCancelar As String = "Cancelar") As PeticionOpcionesV1
        If Opciones Is Nothing Then Opciones = New List(Of String)
        If Not Opciones.Contains(pOpcionCancelar) Then Opciones.Add(pOpcionCancelar)
        OpcionCancelar = pOpcionCancelar
        Return Me
    End Function

    ''' <summary>
    ''' Lista de opciones posibles de las cuales el usuario eligirá una
    ''' </summary>
    <DataMember()>
    Public Property Opciones As List(Of String)

    ''' <summary>
    ''' Establece la lista de opciones posibles
    ''' </summary>
    ''' <returns>La propia petición Opciones</returns>
    Public Function ConOpciones(ByVal pOpciones As IEnumerable(Of String)) As PeticionOpcionesV1
        ' Copies the sequence, so later changes to pOpciones do not reach this request;
        ' pOpciones must not be Nothing.
        Opciones = pOpciones.ToList
        Return Me
    End Function

    Overrides Sub PreprocesarRespuesta(ByVal pPeticionRespuesta As PeticionOpcionesV1)
        Opcion = pPeticionRespuesta.Opcion
        ' Opciones must be set before the answer arrives; the answer's Opcion is kept even
        ' when it is rejected.
        If Not Opciones.Contains(Opcion) Then Falta = "Opción no válida"
    End Sub

    Overrides Sub ProcesarRespuesta(ByVal pPeticionRespuesta As PeticionOpcionesV1)
        ' Nada
    End Sub

End Class
