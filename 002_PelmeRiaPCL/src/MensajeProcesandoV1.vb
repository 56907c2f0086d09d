''' <summary>
''' A progress or error message with an importance level; the exception constructor fixes the
''' importance to Excepcion and keeps the exception's full ToString text, stack trace included,
''' instead of the exception object.
''' </summary>
Public Class MensajeProcesandoV1
    Public Property Importancia As ProcessingMessageImportance
    Public Property Mensaje As String
    Public Property Excepcion As String

    Public Sub New(importance As ProcessingMessageImportance, message As String)
        Me.Importancia = importance
        Me.Mensaje = message
    End Sub

    Public Sub New(ex As Exception, message As String)
        Me.Importancia = ProcessingMessageImportance.Excepcion
        Me.Excepcion = ex.ToString
        Me.Mensaje = message
    End Sub

    Enum ProcessingMessageImportance As Short
        Protocolo
        Detalle
        Informacion
        Excepcion
    End Enum
End Class
