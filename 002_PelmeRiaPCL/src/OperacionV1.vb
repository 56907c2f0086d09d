Imports System.Threading.Tasks
Imports PelmeRia.PCL.MensajeProcesandoV1

''' <summary>
''' Base for all operations. It holds the request and response, the client handlers, and helpers
''' that abort by throwing a FaltaV1 fault.
''' </summary>
Public MustInherit Class OperacionV1(Of TRespuesta As RespuestaV1)
    Implements IOperacionV1
    Public MustOverride Function ProcesarAsync(sync As Boolean) As Task
    Public MustOverride Function EjecutarAsync(sync As Boolean) As Task(Of TRespuesta)
    Public Property Solicitud As New SolicitudV1 Implements IOperacionV1.Solicitud


    Public Property Respuesta As TRespuesta
    ''' <summary>
    ''' Private explicit implementation, so IOperacionV1 sees the typed Respuesta as IRespuesta.
    ''' </summary>
    Private ReadOnly Property RespuestaInterfaz As IRespuesta Implements IOperacionV1.Respuesta
        Get
            Return Me.Respuesta
        End Get
    End Property
    Public Property ProcesadorMensajes As Action(Of MensajeProcesandoV1) Implements IOperacionV1.ProcesadorMensajes
    Public Property ProcesadorFormulario As Func(Of FormularioV1, Boolean, Task(Of IOperacionV1.RespuestaProcesarPromptCollection)) Implements IOperacionV1.ProcesadorFormulario
    Public Property ProcesadorError As Action(Of FaltaV1) Implements IOperacionV1.ProcesadorError


    ''' <summary>
    ''' The handlers are copied once from HorizonPCLConfiguracionV1. Later changes there do not
    ''' reach instances that already exist.
    ''' </summary>
    Protected Sub New()
        Me.ProcesadorMensajes = HorizonPCLConfiguracionV1.ProcesadorMensajes
        Me.ProcesadorFormulario = HorizonPCLConfiguracionV1.ProcesadorFormulario
        Me.ProcesadorError = HorizonPCLConfiguracionV1.ProcesadorError
    End Sub

    ''' <summary>
    ''' Lista de formularios con el contenido de las interacciones con el cliente
    ''' </summary>
    Public Property Formularios As New List(Of FormularioV1) Implements IOperacionV1.Formularios
    Public Property Formulario As FormularioV1 Implements IOperacionV1.Formulario

    Public Function Ejecutar() As TRespuesta
        ' Blocking wrapper. It passes sync = True so derived code can use synchronous calls.
        ' GetResult rethrows the original exception, not an AggregateException.
        Return Me.EjecutarAsync(True).GetAwaiter.GetResult
    End Function


    ''' <summary>
    ''' Procesa una falta en el sistema
    ''' </summary>
    Public Sub Falta(pDetalle As String) Implements IOperacionV1.Falta
        ' Always throws. Code after a call to Falta, FaultNoAutorizado or Fault never runs.
        Throw New FaltaV1(FaltaV1.CodigoFault.Error_en_los_datos, pDetalle).CrearExcepcion()
    End Sub

    ''' <summary>
    ''' Procesa un fault de que el cliente no tiene permisos.
    ''' </summary>
    Public Sub FaultNoAutorizado() Implements IOperacionV1.FaultNoAutorizado
        Throw New FaltaV1(FaltaV1.CodigoFault.No_tiene_el_permiso_para_realizar_esta_operacion).CrearExcepcion()
    End Sub

    ''' <summary>
    ''' Procesa una falta de acuerdo al código de error devuelto y la descripción.
    ''' </summary>
    Public Sub Fault(pCodigo As FaltaV1.CodigoFault, pDetalle As String)
        Throw New FaltaV1(pCodigo, pDetalle).CrearExcepcion()
    End Sub

    ''' <summary>
    ''' Se asegura que el objeto consultado se haya encontrado
    ''' </summary>
    Public Sub AsegurarEncontrado(pObjeto As Object)
        If pObjeto Is Nothing Then
            Fault(FaltaV1.CodigoFault.No_se_ha_podido_encontrar_el_objeto, "No se ha podido encontrar el objeto en la base de datos. Probablemente ha sido borrado desde otro programa.")
        End If
    End Sub
    ''' <summary>
    ''' Se asegura que el objeto no haya sido modificado desde otras instancias. Está basado en la comparación de FHModificacion.
    ''' </summary>
    Public Sub AsegurarNoModificado(pObjeto1 As IFHModificacion, pObjeto2 As IFHModificacion)
        ' A Nothing date compares as DateTime.MinValue, so two objects that both lack
        ' FHModificacion count as unmodified.
        If pObjeto1.FHModificacion.GetValueOrDefault <> pObjeto2.FHModificacion.GetValueOrDefault Then
            Fault(FaltaV1.CodigoFault.Se_ha_modificado_el_objeto_desde_otra_instancia, String.Format("Se ha detectado una modificación del objeto {0} desde otro programa.", pObjeto1.GetType.Name))
        End If
    End Sub


    '''<summary> 
    '''Envía un mensaje de texto al log. También llama al método de protocolizar en la clase padre.
    ''' </summary>
    '''<param name="message">Mensaje a protocolizar</param>
    Public Sub Protocolizar(message As String)

        ' With no ProcesadorMensajes, messages are silently dropped. The same applies to Detallar,
        ' Informar and Excepcion.
        If ProcesadorMensajes IsNot Nothing Then
            ProcesadorMensajes.Invoke(New MensajeProcesandoV1(ProcessingMessageImportance.Protocolo, message))
        End If
    End Sub

    '''<summary> 
    '''Envía un mensaje de texto al log tipo detallar
    ''' </summary>
    '''<param name="message">Mensaje a protocolizar</param>
    Public Sub Detallar(message As String)
        If ProcesadorMensajes IsNot Nothing Then
            ProcesadorMensajes.Invoke(New MensajeProcesandoV1(ProcessingMessageImportance.Detalle, message))
        End If
    End Sub


    '''<summary> 
    '''Envía un mensaje de texto al log tipo Informar
    ''' </summary>
    '''<param name="message">Mensaje a protocolizar</param>
    Public Sub Informar(message As String)
        If ProcesadorMensajes IsNot Nothing Then
            ProcesadorMensajes.Invoke(New MensajeProcesandoV1(ProcessingMessageImportance.Informacion, message))
        End If
    End Sub

    '''<summary> 
    '''Envía un mensaje de una excepción al log (se llama al manejador de log tipo Excepcion)
    ''' </summary>
    '''<param name="ex">Excepción enviada</param>
    '''<param name="message">Mensaje complementario</param>
    Public Sub Excepcion(ex As Exception, message As String)
        If ProcesadorMensajes IsNot Nothing Then
            ProcesadorMensajes.Invoke(New MensajeProcesandoV1(ProcessingMessageImportance.Excepcion, String.Format("{0}{1}{2}", message, Environment.NewLine, ex)))
        End If
    End Sub

    ''' <summary>
    ''' Si la respuesta contiene formularios (prompts) lanza una falta de tipo prompt
    ''' para que los procese el cliente.
    ''' </summary>
    Public Sub ProcesarPeticionesAsignadas() Implements IOperacionV1.ProcesarPeticionesAsignadas
        'Si tiene promt seteado, le lanzo una Falta
        If Me.Respuesta.Formularios IsNot Nothing AndAlso Me.Respuesta.Formularios.Any Then
            ' A non-empty Respuesta.Formularios becomes a Prompt fault. Nothing or an empty list
            ' returns normally.
            Throw New FaltaV1(FaltaV1.CodigoFault.Prompt).CrearExcepcion
        End If
    End Sub

End Class
