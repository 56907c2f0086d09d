' Serializable reply that carries the ClientePrograma records found for a client-program query,
' set once through the constructor.
Imports System.Runtime.Serialization

Namespace Principal.V1

    <DataContract>
    Public Class ObtenerClienteProgramasRespuesta
        Inherits RespuestaServicio

        <DataMember(Order:=100)>
        Public Property ClienteProgramas As List(Of ClientePrograma)

        Sub New(ByVal ClienteProgramas As List(Of ClientePrograma))
            Me.ClienteProgramas = ClienteProgramas
        End Sub

    End Class

End Namespace
