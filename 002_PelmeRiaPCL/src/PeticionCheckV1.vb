' Yes/no prompt: the answer's Checked value replaces the local one, and nothing more is done with
' it.
Imports System.Runtime.Serialization

<DataContract> Public Class PeticionCheckV1
    Inherits PeticionEditableV1(Of PeticionCheckV1)

    Sub New(prompt As String)
        MyBase.New(prompt)
    End Sub

    <DataMember> Public Property [Checked] As Boolean
    ''' <summary>
    ''' Sets the value sent with the prompt and returns the same instance for chaining.
    ''' </summary>
    <DebuggerStepThrough()> Public Function ConChecked(pChecked As Boolean) As PeticionCheckV1
        [Checked] = pChecked
        Return Me
    End Function

    Overrides Sub PreprocesarRespuesta(pPeticionRespuesta As PeticionCheckV1)
        [Checked] = pPeticionRespuesta.Checked
    End Sub
    Overrides Sub ProcesarRespuesta(pPeticionRespuesta As PeticionCheckV1)
    End Sub
End Class
