Imports System.Threading.Tasks

''' <summary>
''' Clase abstracta, que todos servicios WCF que son puntos de entrada deben heredar.
''' Encapsula toda la lógica que se ejecuta cuando se invoca al servicio.
''' </summary>
Public MustInherit Class OperacionServicioV1(Of TRespuesta As RespuestaV1)
    Inherits OperacionV1(Of TRespuesta)
    Public MustOverride Property Metodo As Func(Of TRespuesta)
    Public MustOverride Property MetodoAsync As Func(Of Task(Of TRespuesta))
    Public MustOverride Function PrevalidarAsync(sync As Boolean) As Task

    ''' <summary>
    ''' String de conexión que fue utilizado para la conexión al datacontext
    ''' </summary>
    Protected Sub New()
        Me.Conexion = HorizonPCLConfiguracionV1.Conexion
    End Sub
    Public Property Conexion As String
    Public Property Sync As Boolean
    Public Property OmitirPrevalidaciones As Boolean?

    Public Overrides Async Function EjecutarAsync(sync As Boolean) As Task(Of TRespuesta)
        ' Solicitud must be set before each run. It keeps the prompt forms between the calls that
        ' EjecutarAsync makes of itself.
        If Me.Solicitud Is Nothing Then
            Throw New Exception("Objeto solicitud no definido")
        End If
        ' Each run, including the repeat after prompts, starts with a fresh response. TRespuesta
        ' needs a public parameterless constructor.
        Me.Respuesta = Activator.CreateInstance(Of TRespuesta)()
        Me.Formulario = Nothing
        Me.Formularios = New List(Of FormularioV1)
        Me.Protocolizar("Iniciando operación ...")

        Try

            ' A Conexion that is a web address calls the service through Metodo or MetodoAsync.
            ' Any other value runs ProcesarAsync in-process.
            If PelmeRiaPCLExtensions.EsDireccionWeb(Conexion) Then
                'Prevalidaciones en el cliente
                If OmitirPrevalidaciones <> True Then
                    ' Runs only when OmitirPrevalidaciones is False. With Nothing, the lifted
                    ' comparison yields Nothing, which If treats as False, so prevalidation is
                    ' skipped.
                    Await PrevalidarAsync(sync)
                End If

                Try
                    If sync Then
                        'Ejecución del método del servicio
                        Me.Respuesta = Metodo.Invoke()
                    Else
                        'Ejecución del método del servicio
                        Me.Respuesta = Await MetodoAsync.Invoke()
                    End If

                Catch tex As System.TimeoutException
                    ' The fault message names Solicitud.TimeoutEnSegundos, which is 15 unless set
                    ' otherwise. Other exceptions pass through unchanged.
                    Throw New FaltaV1(FaltaV1.CodigoFault.Tiempo_de_espera_agotado, $"Se ha agotado el tiempo de espera de {Me.Solicitud.TimeoutEnSegundos} segundos").CrearExcepcion
                End Try
            Else
                ' The local path always prevalidates, whatever OmitirPrevalidaciones holds.
                Await PrevalidarAsync(sync)
                Await ProcesarAsync(sync)
            End If

        Catch ex As ServiceModel.FaultException(Of FaltaV1)
            'La falta tiene la respuesta en la propiedad Detail
            Respuesta.Falta = ex.Detail

            ' Only Prompt faults keep Respuesta.Formularios, because the prompt loop below reads
            ' them.
            If Me.Respuesta.Falta.Codigo <> FaltaV1.CodigoFault.Prompt Then
                Respuesta.Formularios = Nothing
                Protocolizar($"Ocurrió un error: {Me.Respuesta.Falta.Descripcion}")
            Else
                Protocolizar("Confirmación Pendiente")
            End If
        End Try

        'Revisamos si la respuesta es un error
        If Me.Respuesta.Falta IsNot Nothing Then
            ' Other fault codes go to ProcesadorError. A Prompt fault with no ProcesadorFormulario
            ' is returned as it is.
            If Me.Respuesta.Falta.Codigo = FaltaV1.CodigoFault.Prompt Then
                If Me.ProcesadorFormulario IsNot Nothing Then
                    'Proceso las peticiones aqui.

                    'Le quito al request de llamada los que fueron aceptados
                    For Each formularioRespuesta In Me.Respuesta.Formularios
                        ' Matching is by Titulo, first match only. A request form with the same
                        ' title as a returned one is dropped, so the returned copy takes its
                        ' place.
                        Dim resp = Me.Solicitud.Formularios.Where(Function(list) list.Titulo = formularioRespuesta.Titulo).FirstOrDefault
                        If resp IsNot Nothing Then
                            Me.Solicitud.Formularios.Remove(resp)
                        End If
                    Next

                    ' The remaining request forms come first and the returned forms follow.
                    ' Example: 2 kept and 3 returned give 5 entries, and pos starts at 2.
                    Dim listatotal As New List(Of FormularioV1)
                    listatotal.AddRange(Me.Solicitud.Formularios)
                    listatotal.AddRange(Me.Respuesta.Formularios)

                    'Obtengo la posicion actual
                    Dim pos As Integer = Me.Solicitud.Formularios.Count
                    Dim agregando As Boolean = True

                    'Voy recorriendo la nueva lista
                    Do While True
                        'Obtengo el formulario de la lista
                        Dim formularioActual = listatotal(pos)
                        'Si es un formulario de Throwable lo proceso
                        If formularioActual.Throwable Then
                            ' Exitoso leaves agregando unchanged, so the walk keeps its last
                            ' direction.
                            Dim resp = Await Me.ProcesadorFormulario.Invoke(formularioActual, sync)
                            Select Case resp
                                Case IOperacionV1.RespuestaProcesarPromptCollection.UsuarioAceptado
                                    agregando = True
                                ' Cancel trims the list from pos to the end and steps back to
                                ' re-prompt the previous form. Example: cancel at pos 2 of 5 keeps
                                ' forms 0..1 and asks form 1 again.
                                Case IOperacionV1.RespuestaProcesarPromptCollection.UsuarioCancelado
                                    'Remuevo todo lo que siga.
                                    For n As Integer = listatotal.Count - 1 To pos Step -1
                                        listatotal.RemoveAt(n)
                                    Next
                                    agregando = False
                                Case IOperacionV1.RespuestaProcesarPromptCollection.Exitoso
                                    'No hay ninguna lógica aquí
                                Case IOperacionV1.RespuestaProcesarPromptCollection.Erroneo
                                    'Tengo que salir, porque la cosa canto
                                    Exit Do
                                Case Else
                                    Me.Respuesta.Falta = New FaltaV1(FaltaV1.CodigoFault.Respuesta_procesar_prompt_no_conocido)
                                    Me.Protocolizar("Operación finalizada. Respuesta procesador petición no conocido.")
                                    Exit Do
                            End Select
                        Else
                            ' A form that is not Throwable cannot be answered here, so the whole
                            ' operation stops.
                            Me.Respuesta.Falta = New FaltaV1(FaltaV1.CodigoFault.Operacion_cancelada)
                            Me.Protocolizar("Operación cancelada. Petición anterior no acepta entradas del usuario.")
                            Exit Do
                        End If

                        If agregando Then
                            pos += 1
                            ' After a cancel, accepting reaches the end of the trimmed list at
                            ' once. The service is then called again with only the forms before
                            ' the cancelled one.
                            If pos >= listatotal.Count Then
                                'Termino el ciclo
                                Me.Solicitud.Formularios = listatotal
                                'La vuelvo a invocar
                                Return Await Me.EjecutarAsync(sync)
                            End If
                            Continue Do
                        End If


                        pos -= 1
                        ' A cancel on the first form leaves nothing to step back to.
                        If pos < 0 Then
                            'Debo cancelar la operación, porque no llego a resovler
                            Me.Respuesta.Falta = New FaltaV1(FaltaV1.CodigoFault.Operacion_cancelada)
                            Me.Protocolizar("Operación cancelada")
                            Exit Do
                        End If
                    Loop
                End If
            Else
                'Le paso la falta al método
                Me.ProcesadorError.Invoke(Me.Respuesta.Falta)
            End If
        Else
            Me.Protocolizar("Operación completada")
        End If
        ' Faults come back in Respuesta.Falta. Only a missing Solicitud or exceptions other than
        ' service faults are thrown.
        Return Me.Respuesta
    End Function

End Class
