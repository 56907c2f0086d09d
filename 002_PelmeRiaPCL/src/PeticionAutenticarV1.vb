' Authentication request: the answer's Token is copied in, and a blank token is recorded as a
' fault.
Imports System.Runtime.Serialization
<DataContract> Public Class PeticionAutenticarV1
    Inherits PeticionV1(Of PeticionAutenticarV1)
    <DataMember> Property Token As String
    ''' <summary>
    ''' Not a data member, so it is never serialized with the request.
    ''' </summary>
    Property Usuario As Object

    Overrides Sub PreprocesarRespuesta(pPeticionRespuesta As PeticionAutenticarV1)
        Token = pPeticionRespuesta.Token
        If Me.Token.IsNullOrWhiteSpace Then
            Falta = "Token no definido"
        End If
    End Sub
    Overrides Sub ProcesarRespuesta(pPeticionRespuesta As PeticionAutenticarV1)
    End Sub
End Class
