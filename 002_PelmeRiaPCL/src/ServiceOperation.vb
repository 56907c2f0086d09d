' Runs one service operation and turns prompt exchanges into a request–answer loop. With a non-web
' connection it runs ProcessAsync on a fresh database context; otherwise it calls the Method or
' AsyncMethod delegate. Prompt containers come back either as the response's containers or as a
' fault's detail, which becomes the response's containers. The registered handlers then answer
' them one by one, and the operation re-executes with the answers until no prompt remains.
' Authentication helpers first gather device, application and version values, and the log helpers
' write Log rows through the same context.
Imports System.ServiceModel
Imports Microsoft.EntityFrameworkCore
Partial Public MustInherit Class ServiceOperation(Of TRequest As PelmeRiaSolicitudV1, TResponse As PelmeRiaRespuestaV1)
  ''' <summary>
  ''' When a debugger is attached and the request is a test client, a fixed value is used and no
  ''' prompt is raised; otherwise the value comes from the answered prompt.
  ''' </summary>
  Public Sub ObtenerNombreDispositivo()
    If Debugger.IsAttached AndAlso Request.TestClient Then NombreDispositivo = "Debugger" : Return
    NombreDispositivo = Me.NombreDispositivoPrompt().AssignPrompt(False).NombreDispositivo
  End Sub
  Public Sub ObtenerNombreAplicacion()
    If Debugger.IsAttached AndAlso Request.TestClient Then NombreAplicacion = "Visual Studio" : Return
    NombreAplicacion = Me.NombreAplicacionPrompt().AssignPrompt(False).NombreAplicacion
  End Sub
  Public Sub ObtenerVersionAplicacion()
    If Debugger.IsAttached AndAlso Request.TestClient Then VersionAplicacion = "" : Return
    VersionAplicacion = Me.VersionAplicacionPrompt().AssignPrompt(False).VersionAplicacion
  End Sub
  Public Function CrearLog() As Log
    ' Namespace prefixes and "Interno" are removed anywhere in the name. For example,
    ' PelmeRia.PCL.Operacion.ConsultaInterno becomes ".Consulta", keeping the leading dot.
    Dim l = New Log With {.FechaHora = Date.Now, .NombreSolicitud = Me.GetType.FullName.Replace("PelmeRia.PCL.Operacion", "").Replace("PelmeRia.Web.Operacion", "").Replace("Interno", "")}
    ' IDCliente is left unset for a client with ID 0, but Username is still copied.
    If Cliente IsNot Nothing Then
      If Cliente.ID <> 0 Then l.IDCliente = Cliente.ID
      l.Username = Cliente.Username
    End If
    l.NombreDispositivo = NombreDispositivo.ConvertNullToEmpty
    ' Null names become empty before the two internal application names are swapped for display
    ' names.
    l.NombreAplicacion = NombreAplicacion.ConvertNullToEmpty.Replace("Horizon.Principal", "Horizon Systems").Replace("BackupStudioForms", "Backup Studio")
    l.VersionAplicacion = VersionAplicacion.ConvertNullToEmpty
    Return l
  End Function

  Public Async Function ExecuteAsync() As Task(Of TResponse)
    Return Await ExecuteAsync(False)
  End Function

  ''' <summary>
  ''' Response and PromptContainers are reset on every call, including the recursive re-execution
  ''' below, while an existing Request is kept so its answered containers reach the next run.
  ''' </summary>
  Public Async Function ExecuteAsync(sync As Boolean) As Task(Of TResponse)
    If Request Is Nothing Then Request = Activator.CreateInstance(Of TRequest)()
    Response = Activator.CreateInstance(Of TResponse)()
    PromptContainers = New List(Of PromptContainer)
    If Not Me.Connection.EsDireccionWeb Then
      Using db = New PelmeRiaPCLDBContext(Me.Connection) 'para local
        Try
          Await ProcessAsync(sync, db)
        Catch exFault As FaultException(Of List(Of PromptContainer)) 'Si algo que no es un error
          Response.PromptContainers = exFault.Detail
        Catch ex As FaultException 'Errores propios, ya existe el mensaje de fault
          Throw
        Catch ex As Exception 'Errores no contemplados
          ' Detaching every tracked entry keeps the log save below from also writing the failed
          ' operation's pending changes.
          For Each entry In db.ChangeTracker.Entries().ToList()
            entry.State = EntityState.Detached
          Next
          LogExcepcion(True, db, "Ocurrió un error inesperado en la operación", ex).GetAwaiter.GetResult()
          Throw PelmeRiaPCLExtensions.FaultException("Ocurrió un error inesperado en la operación")
        End Try
      End Using
    Else
      'ejecutar través de web
      Try
        If sync Then
          Response = Method.Invoke
        Else
          Response = Await AsyncMethod.Invoke
        End If
      Catch ex As Exception
        Throw
      End Try
    End If
    ' Prompt handling runs only when handlers are registered and the response returned at least
    ' one container.
    If PromptHandlers.NotNullAndAny AndAlso Response IsNot Nothing AndAlso Response.PromptContainers IsNot Nothing AndAlso Response.PromptContainers.Any() Then
      ' Request containers with the same identifier as a returned one are dropped, so the new
      ' container replaces the old answer.
      For Each respCont In Response.PromptContainers
        Dim reqCont = Request.PromptContainers.Where(Function(x) Equals(x.Identifier, respCont.Identifier)).FirstOrDefault
        If reqCont IsNot Nothing Then Request.PromptContainers.Remove(reqCont)
      Next
      Dim listToExecute As New List(Of PromptContainer)
      listToExecute.AddRange(Request.PromptContainers)
      listToExecute.AddRange(Response.PromptContainers)
      ' Handling starts at the first response container. For example, 2 kept request containers
      ' and 3 returned ones give a list of 5 with i = 2.
      Dim i = Request.PromptContainers.Count
      Dim handleFailed As Boolean = False
      Dim allowUnsuccessful As Boolean = False
      Do
        Dim currentPrompt = listToExecute(i)
        Dim ret As HandlePromptResponses? = Nothing
        ' The first handler that returns a value decides; if none does, the prompt has no handler
        ' and an exception is thrown.
        For Each handler In PromptHandlers
          ret = Await handler(currentPrompt, sync)
          If ret.HasValue Then Exit For
        Next
        If Not ret.HasValue Then Throw New Exception($"Unimplemented prompt: {currentPrompt.Identifier}")
        Select Case ret.Value
          Case HandlePromptResponses.Unsuccessful
            handleFailed = True
          Case HandlePromptResponses.UserAccepted
            allowUnsuccessful = False
          ' The current prompt and all later ones are removed, and the walk turns back to the
          ' previous prompt. With 5 items and i = 3, indices 4 and 3 go, leaving 3 items and i =
          ' 2.
          Case HandlePromptResponses.UserCancelled
            For x = listToExecute.Count - 1 To i Step -1
              listToExecute.RemoveAt(x)
            Next
            allowUnsuccessful = True
          ' Successful leaves the direction unchanged, so after a cancel the walk keeps going back
          ' until a prompt returns UserAccepted.
          Case HandlePromptResponses.Successful
          Case Else
            Throw New NotImplementedException
        End Select
        ' A failed handler stops the loop, and the current Response is returned unchanged.
        If handleFailed Then Exit Do
        If allowUnsuccessful Then
          i -= 1
          ' Cancelling back past the first prompt ends the loop without re-executing.
          If i < 0 Then Exit Do
        Else
          i += 1
          ' Once every prompt is answered, the whole list becomes the request's containers and the
          ' operation runs again, returning that run's result.
          If i >= listToExecute.Count Then
            Request.PromptContainers = listToExecute
            Dim result = Await ExecuteAsync(sync)
            Return result
          End If
        End If
      Loop
    End If
    Return Response
  End Function

  Public Async Function AutenticarAnonimoAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
    ObtenerNombreDispositivo()
    ObtenerNombreAplicacion()
    ObtenerVersionAplicacion()
    HandlePrompts()
  End Function

  Public Async Function AutenticarClienteAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task(Of Cliente)
    ObtenerNombreDispositivo()
    ObtenerNombreAplicacion()
    ObtenerVersionAplicacion()
    If Debugger.IsAttached AndAlso Request.TestClient Then
      Cliente = New Cliente With {.APIKey = "", .EsAdministrador = 1, .Nombre = "Debugger", .Username = "debug"}
    Else
      ' The evaluator returns a fault text, or Nothing when accepted, and sets Cliente as a side
      ' effect of the lookup.
      Await APIKeyPrompt().AddPromptEvaluator(Async Function(req, res) As Task(Of String)
                                                Dim apiKeyReq = DirectCast(req, APIKeyPrompt)
                                                If apiKeyReq.APIKey.IsNullOrWhiteSpace() Then Return "API Key no definido"
                                                Cliente = Await db.Cliente.Where(Function(c) c.APIKey.Equals(apiKeyReq.APIKey)).FirstOrDefaultAsyncSync(sync)
                                                If Cliente Is Nothing Then Return "API Key no encontrado"
                                              End Function).AssignPromptAsync(sync, False)
      HandlePrompts()
    End If
    Return Cliente
  End Function

  Public Async Function AutenticarAdministradorAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task(Of Cliente)
    ObtenerNombreDispositivo()
    ObtenerNombreAplicacion()
    ObtenerVersionAplicacion()
    If Debugger.IsAttached AndAlso Request.TestClient Then
      Cliente = New Cliente With {.APIKey = "", .EsAdministrador = 1, .Nombre = "Debugger", .Username = "debug"}
    Else
      Await APIKeyPrompt().AddPromptEvaluator(Async Function(req, res) As Task(Of String)
                                                Dim apiKeyReq = DirectCast(req, APIKeyPrompt)
                                                ' Only a null or empty key is refused here, so a
                                                ' whitespace-only key still goes to the lookup.
                                                If apiKeyReq.APIKey.IsNullOrEmpty Then Return "API Key no definido"
                                                Cliente = Await db.Cliente.Where(Function(c) c.APIKey.Equals(apiKeyReq.APIKey)).FirstOrDefaultAsyncSync(sync)
                                                If Cliente Is Nothing Then Return "API Key no encontrado"
                                              End Function).AssignPromptAsync(sync, False)
      HandlePrompts()
    End If
    ' Non-administrators get a fault. The debug client has EsAdministrador = 1, so it passes.
    If Cliente.EsAdministrador = 0 Then Throw PelmeRiaPCLExtensions.FaultException("No autorizado")
    Return Cliente
  End Function

  ''' <summary>
  ''' Each log helper saves at once, and SaveChanges also writes any other pending changes tracked
  ''' by db.
  ''' </summary>
  Public Async Function LogDetalle(sync As Boolean, db As PelmeRiaPCLDBContext, pDescripcion As String) As Task
    Dim m = CrearLog()
    m.Nivel = Log.NivelLog.Detalle
    m.Descripcion = pDescripcion
    Await db.AddAsyncSync(sync, m)
    Await db.SaveChangesAsyncSync(sync)
  End Function
  Public Async Function LogInformacion(sync As Boolean, db As PelmeRiaPCLDBContext, pDescripcion As String) As Task
    Dim m = CrearLog()
    m.Nivel = Log.NivelLog.Informacion
    m.Descripcion = pDescripcion
    Await db.AddAsyncSync(sync, m)
    Await db.SaveChangesAsyncSync(sync)
  End Function
  Public Async Function LogExcepcion(sync As Boolean, db As PelmeRiaPCLDBContext, pDescripcion As String, pExcepcion As Exception) As Task
    Dim m = CrearLog()
    m.Nivel = Log.NivelLog.Excepcion
    m.Descripcion = pDescripcion
    ' Interpolation stores the exception's full ToString text, including inner exceptions and
    ' stack trace.
    m.Excepcion = $"{pExcepcion}"
    Await db.AddAsyncSync(sync, m)
    Await db.SaveChangesAsyncSync(sync)
  End Function
End Class
