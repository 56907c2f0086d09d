Partial Public MustInherit Class ServiceOperation(Of TRequest As PelmeRiaSolicitudV1, TResponse As PelmeRiaRespuestaV1)
  Inherits Operation(Of TRequest, TResponse)
  Implements IServiceOperation

  ''' <summary>
  ''' Web connections call Method when sync is set and AsyncMethod otherwise; ProcessAsync serves
  ''' local connections.
  ''' </summary>
  Public MustOverride Property Method As Func(Of TResponse)
  Public MustOverride Property AsyncMethod As Func(Of Task(Of TResponse))
  Public MustOverride Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
  Public Property Connection As String Implements IServiceOperation.Connection
  Public Property TimeoutInSeconds As Integer = 15 Implements IServiceOperation.TimeoutInSeconds

  ''' <summary>
  ''' This blocks the caller until the synchronous path finishes.
  ''' </summary>
  Public Function Execute() As TResponse
    Return ExecuteAsync(True).GetAwaiter.GetResult
  End Function

  Public Property Cliente As Cliente
  Public Property NombreDispositivo As String
  Public Property NombreAplicacion As String
  Public Property VersionAplicacion As String

  ''' <summary>
  ''' Asks the caller every input of the form; until the caller has answered it and its
  ''' evaluators accept the answers, the form goes back to the caller. The inputs then hold the
  ''' answers.
  ''' </summary>
  Public Async Function PedirFormularioAsync(sync As Boolean, formulario As FormPrompt) As Task
    formulario.AgregarContenedores()
    Await formulario.AssignPromptAsync(sync)
    HandlePrompts()
  End Function

  ''' <summary>
  ''' Asks the caller the version (the text input "Versión" of a form) and checks the answer with
  ''' the evaluator, whose fault goes back with the form; gives the fault, empty once accepted.
  ''' </summary>
  Public Async Function V(evaluador As Func(Of Object, Object, Task(Of String))) As Task(Of String)
    Dim formulario = FormPrompt("Versión")
    Dim version = formulario.TextInput("Versión").AddEvaluator(evaluador)
    Await PedirFormularioAsync(False, formulario)
    Return version.Fault
  End Function
End Class
