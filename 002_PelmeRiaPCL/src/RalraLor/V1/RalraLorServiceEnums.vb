Imports System.Runtime.Serialization

Namespace RalraLor.V1

    Public Class RalraLorServiceEnums

#Region "Enums"

        ''' <summary>
        ''' Data contract serialization writes these values by name and accepts only members marked
        ''' EnumMember.
        ''' </summary>
        <DataContract>
        Public Enum RalraLorServiceCooperativas As Short
            ''' <summary>
            ''' Values count up from 0 in declaration order, so LomaPlata is 3.
            ''' </summary>
            <EnumMember> Chortitzer
            <EnumMember> Fernheim
            <EnumMember> Neuland
            <EnumMember> LomaPlata

        End Enum

#End Region

    End Class

End Namespace
