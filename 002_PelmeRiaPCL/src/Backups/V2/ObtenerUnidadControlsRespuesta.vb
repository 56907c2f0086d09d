' Wraps the list of UnidadControl records produced by the lookup request so it can be sent across
' data-contract serialization.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1

Namespace Backups.V2

    <DataContract()>
    Public Class ObtenerUnidadControlsRespuesta
        Inherits RespuestaServicio

        <DataMember(Order:=100)>
        Public Property UnidadControls As List(Of UnidadControl)

        Public Sub New(UnidadControls As List(Of UnidadControl))
            Me.UnidadControls = UnidadControls
        End Sub

    End Class

End Namespace
