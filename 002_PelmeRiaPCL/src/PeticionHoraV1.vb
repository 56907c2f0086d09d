' Time-of-day prompt: the answer's Hora, which may be Nothing, replaces the local value.
Imports System.Runtime.Serialization

<DataContract> Public Class PeticionHoraV1
    Inherits PeticionEditableV1(Of PeticionHoraV1)

    Sub New(prompt As String)
        MyBase.New(prompt)
    End Sub

    <DataMember> Public Property Hora As Date?
    <DebuggerStepThrough()> Public Function ConHora(pHora As Date?) As PeticionHoraV1
        Hora = pHora
        Return Me
    End Function

    Overrides Sub PreprocesarRespuesta(pPeticionRespuesta As PeticionHoraV1)
        Hora = pPeticionRespuesta.Hora
        ' When null isn't allowed, a missing time sets Falta, so Asignar skips ProcesarRespuesta
        ' and every processor.
        If PermitirNull = False Then
            If Hora.HasValue = False Then
                Falta = "No debe quedar en blanco"
            End If
        End If
    End Sub
    Overrides Sub ProcesarRespuesta(pPeticionRespuesta As PeticionHoraV1)
    End Sub
End Class
