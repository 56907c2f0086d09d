''' <summary>
''' Process-wide settings in shared properties, so every caller reads the same values. The
''' processors are delegates the application supplies and start as Nothing; the timeout defaults to
''' 15 seconds, neither prevalidations nor prompts are skipped by default, and Token starts as
''' Nothing.
''' </summary>
Public Class HorizonPCLConfiguracionV1

#Region "Aplicacion"
    Public Shared Property Conexion As String
#End Region

    Public Shared Property ProcesadorRespuesta As Func(Of SolicitudV1, RespuestaV1, Boolean, Task(Of Boolean))
    Public Shared Property ProcesadorFormulario As Func(Of FormularioV1, Boolean, Task(Of IOperacionV1.RespuestaProcesarPromptCollection))
    Public Shared Property PromptsImplementados As List(Of String)

    Public Shared Property ProcesadorMensajes As Action(Of MensajeProcesandoV1) = Nothing
    Public Shared Property ProcesadorError As Action(Of FaltaV1) = Nothing
    Public Shared Property TimeoutEnSegundos As Integer = 15
    Public Shared Property OmitirPrevalidaciones As Boolean = False
    Public Shared Property OmitirPrompts As Boolean = False
    Public Shared Property Token As String = Nothing
End Class
