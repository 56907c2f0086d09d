Imports System.Runtime.CompilerServices

Public Module PelmeRiaPCLExtensions

    ''' <summary>
    ''' Returns its argument unchanged.
    ''' </summary>
    <Extension> Public Function ConvertNull(Of T As Structure)(pThis As Nullable(Of T)) As Nullable(Of T)
        Return pThis
    End Function

#Region "IsNullOrWhiteSpace"
    <Extension> Public Function IsNullOrWhiteSpace(pThis As String) As Boolean
        Return String.IsNullOrWhiteSpace(pThis)
    End Function
#End Region
#Region "ConvertNullToEmptyList"
    ''' <summary>
    ''' Gives a new empty list for Nothing, so callers can run LINQ without a null check. A
    ''' non-null list comes back as the same instance, not a copy.
    ''' </summary>
    <Extension> Public Function ConvertNullToEmptyList(Of T)(pThis As List(Of T)) As List(Of T)
        If pThis Is Nothing Then
            Return New List(Of T)
        End If
        Return pThis
    End Function
#End Region
End Module
