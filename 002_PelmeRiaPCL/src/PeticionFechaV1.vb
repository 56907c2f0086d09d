' Date prompt: the answer's date, which may be Nothing, replaces the local one.
Imports System.Runtime.Serialization

<DataContract> Public Class PeticionFechaV1
    Inherits PeticionEditableV1(Of PeticionFechaV1)

    Sub New(prompt As String)
        MyBase.New(prompt)
    End Sub

    <DataMember> Public Property Fecha As Date?
    <DebuggerStepThrough()> Public Function ConFecha(pFecha As Date?) As PeticionFechaV1
        Fecha = pFecha
        Return Me
    End Function

    Overrides Sub PreprocesarRespuesta(pPeticionRespuesta As PeticionFechaV1)
        Fecha = pPeticionRespuesta.Fecha
        ' When null isn't allowed, a missing date sets Falta, which makes Asignar skip
        ' ProcesarRespuesta and the processors.
        If PermitirNull = False Then
            If Fecha.HasValue = False Then
                Falta = "No debe quedar en blanco"
            End If
        End If
    End Sub
    Overrides Sub ProcesarRespuesta(pPeticionRespuesta As PeticionFechaV1)
    End Sub
End Class
