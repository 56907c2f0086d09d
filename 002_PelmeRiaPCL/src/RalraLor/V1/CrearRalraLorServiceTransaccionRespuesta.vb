' Carries one RalraLorServiceTransaccion as a serialized data member of a response derived from
' RalraLorServiceRespuesta.
Imports System.Runtime.Serialization

Namespace RalraLor.V1
    <DataContract>
    Public Class CrearRalraLorServiceTransaccionRespuesta
        Inherits RalraLorServiceRespuesta

        <DataMember>
        Public Property Transaccion As RalraLorServiceTransaccion

        ''' <summary>
        ''' Stores the given transaction unchanged, with no null check.
        ''' </summary>
        Public Sub New(ByVal transaccion As RalraLorServiceTransaccion)
            Me.Transaccion = transaccion
        End Sub

    End Class
End Namespace
