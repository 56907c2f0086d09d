' A titled group of serialized requests that travels in an operation's solicitation or response.
Imports System.Runtime.Serialization

<DataContract> Public Class FormularioV1
    <DataMember> Public Property Titulo As String
    Sub New(pTitulo As String)
        Titulo = pTitulo
    End Sub
    ''' <summary>
    ''' True unless some request has Throwable False, so an empty form gives True.
    ''' </summary>
    Public Function Throwable() As Boolean
        Return Not Peticiones.Any(Function(list) list.Throwable = False)
    End Function
    <DataMember> Public Property Peticiones As New List(Of ContenedorPeticionV1)
End Class
