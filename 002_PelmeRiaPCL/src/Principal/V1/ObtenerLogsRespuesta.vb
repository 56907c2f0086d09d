Imports System.Runtime.Serialization

Namespace Principal.V1

    ''' <summary>
    ''' Response contract carrying the logs of the analysed period; the constructor stores the given
    ''' list as is, without copying it.
    ''' </summary>
    <DataContract()>
    Public Class ObtenerLogsRespuesta
        Inherits RespuestaServicio

        ''' <summary>
        ''' Logs del periodo a analizar
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property Logs As List(Of Log)

        ''' <exclude />
        Public Sub New(Logs As List(Of Log))
            Me.Logs = Logs
        End Sub

    End Class


End Namespace
