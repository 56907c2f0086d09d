' Holds one enumeration entry as display text, a name and an untyped value.
Imports System.ComponentModel.DataAnnotations

Public Class ElementoEnumeracion

    <Display(Order:=-1)>
    Public Property Display As String

    Public Property Nombre As String

    <Display(Order:=-1)>
    Public Property Valor As Object

End Class
