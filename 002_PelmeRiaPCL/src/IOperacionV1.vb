' Describes an operation that carries a request, exposes a read-only response, and hands progress
' messages, form prompts and faults to delegates that the caller assigns.
Imports System.Threading.Tasks

Public Interface IOperacionV1
     Property Formulario As FormularioV1
     Property Formularios As List(Of FormularioV1)
     Property ProcesadorMensajes As Action(Of MensajeProcesandoV1)
     ''' <summary>
     ''' Its awaited result is one of the four outcomes in the enum below.
     ''' </summary>
     Property ProcesadorFormulario As Func(Of FormularioV1, Boolean, Task(Of RespuestaProcesarPromptCollection))
     Property ProcesadorError As Action(Of FaltaV1)
     Property Solicitud As SolicitudV1
     ReadOnly Property Respuesta As IRespuesta

     Enum RespuestaProcesarPromptCollection
          Exitoso
          UsuarioAceptado
          UsuarioCancelado
          Erroneo
     End Enum

     Sub FaultNoAutorizado()
     Sub Falta(pDetalle As String)

     Sub ProcesarPeticionesAsignadas()

End Interface
