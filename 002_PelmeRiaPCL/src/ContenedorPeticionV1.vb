' Envelope for one request inside a form: its type name, its identifier, its XML from Serializar
' and its Throwable flag, as PeticionV1 files it in Agregar and Asignar.
Imports System.Runtime.Serialization

<DataContract> Public Class ContenedorPeticionV1
    <DataMember> Public Property Nombre As String
    <DataMember> Public Property Identificador As String
    <DataMember> Public Property Peticion As String
    <DataMember> Public Property Throwable As Boolean

    Sub New(nombre As String, identificador As String, peticion As String, throwable As Boolean)
        Me.Nombre = nombre
        Me.Identificador = identificador
        Me.Peticion = peticion
        Me.Throwable = throwable
    End Sub
End Class
