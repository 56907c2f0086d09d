Imports System.Runtime.Serialization

''' <summary>
''' Petición para obtener el nombre del dispositivo
''' </summary>
<DataContract()>
Public Class PeticionNombreDispositivoV1
    Inherits PeticionV1(Of PeticionNombreDispositivoV1)

    ''' <summary>
    ''' Constructor para este tipo de petición
    ''' </summary>
    Public Sub New()
    End Sub

    <DataMember>
    Public Property NombreDispositivo As String

    ''' <summary>
    ''' The name is copied before the check, so the request holds the client's value even when
    ''' Falta rejects it as blank.
    ''' </summary>
    Overrides Sub PreprocesarRespuesta(ByVal pPeticionRespuesta As PeticionNombreDispositivoV1)
        NombreDispositivo = pPeticionRespuesta.NombreDispositivo
        If NombreDispositivo.IsNullOrWhiteSpace Then Falta = "Nombre dispositivo no debe quedar en blanco"
    End Sub

    Overrides Sub ProcesarRespuesta(ByVal pPeticionRespuesta As PeticionNombreDispositivoV1)
        ' Nada
    End Sub

End Class
