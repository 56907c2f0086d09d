''' <summary>
''' Extension methods that build prompts, attach evaluators and handlers, and decide which prompts
''' an operation must send back. AssignPromptAsync is the core: it looks for a prompt's answer among
''' the request's containers, checks it with the prompt's evaluators, and records the prompt in the
''' operation's own containers when there is no answer or a fault, for HandlePrompts to throw. Form
''' inputs go through their form prompt. Handlers added here fill prompts by container name, and
''' prompts and inputs cross the wire as JSON strings inside containers.
''' </summary>
Public Module OperationExtensions
    <System.Runtime.CompilerServices.Extension()>
    Public Function VersionHorizonPrompt(ByVal operation As IOperation, ByVal sync As Boolean, ByVal db As PelmeRiaPCLDBContext) As VersionHorizonPrompt
        Return New VersionHorizonPrompt(operation, sync, db)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddPromptEvaluator(Of T As Prompt)(ByVal pPrompt As T, ByVal pEvaluator As Func(Of Object, Object, Task(Of String))) As T
        pPrompt.Evaluators.Add(pEvaluator)
        Return pPrompt
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function AssignPrompt(Of T As Prompt)(ByVal prompt As T, Optional ByVal responded As Boolean = False) As T
        AssignPromptAsync(prompt.Operation, True, prompt, responded).GetAwaiter().GetResult()
        Return prompt
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function SerializePrompt(Of T As Prompt)(ByVal prompt As T) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(prompt)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function DeserializePrompt(Of T As Prompt)(ByVal prompt As T, ByVal json As String) As T
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of T)(json)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function WithFault(Of T As Input)(ByVal input As T, ByVal fault As String) As T
        input.Fault = fault
        Return input
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function Assign(Of T As Input)(ByVal input As T, Optional ByVal responded As Boolean = False) As T
        ' Blocks on AssignAsync; the input is returned, but the assignment runs on its whole form
        ' prompt.
        Return AssignAsync(Of T)(input, True, responded).GetAwaiter().GetResult()
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddEvaluator(Of T As Input)(ByVal input As T, ByVal evaluator As Func(Of Object, Object, Task(Of String))) As T
        input.Evaluators.Add(evaluator)
        Return input
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function CreateInputContainer(Of T As Input)(ByVal input As T) As InputContainer
        ' Name comes from the runtime type, so a derived input passed as a base T keeps its own
        ' type name; prompt containers use the static type instead.
        Return New InputContainer With {
            .Identifier = input.Identifier,
            .Name = input.GetType().Name,
            .SerializedInput = SerializeInput(Of T)(input)
        }
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function SerializeInput(Of T As Input)(ByVal input As T) As String
        Return Newtonsoft.Json.JsonConvert.SerializeObject(input)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function DeserializeInput(Of T As Input)(ByVal input As T, ByVal json As String) As T
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of T)(json)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Async Function AssignPromptAsync(Of TOperation As IOperation, TPrompt As Prompt)(Operation As TOperation, sync As Boolean, prompt As TPrompt, Optional responded As Boolean = False) As Task(Of TOperation)
        ' A request with no containers still gets a list, so the lookup below finds nothing
        ' instead of failing.
        If Operation.GetBaseRequest.PromptContainers Is Nothing Then
            Operation.GetBaseRequest.PromptContainers = New List(Of PromptContainer)
        End If
        Dim _prompt As TPrompt = Nothing
        ' The answer, if the caller sent one, is the request container whose Identifier equals the
        ' prompt's.
        Dim _promptContainer = Operation.GetBaseRequest.PromptContainers.Where(Function(x As PromptContainer) Equals(x.Identifier, prompt.Identifier)).FirstOrDefault()
        ' With responded set and no answer in the request, the prompt's own current values are
        ' taken as the answer, so they still pass through the evaluators.
        If _promptContainer Is Nothing AndAlso responded Then
            _promptContainer = New PromptContainer With {
                    .Identifier = prompt.Identifier,
                    .Name = GetType(TPrompt).Name,
                    .SerializedPrompt = SerializePrompt(prompt)
                }
        End If
        If Not _promptContainer Is Nothing Then
            _prompt = Newtonsoft.Json.JsonConvert.DeserializeObject(Of TPrompt)(_promptContainer.SerializedPrompt)
            ' Each evaluator receives the answer and this prompt and may copy answered values into
            ' the prompt; Fault holds the latest result, and the loop stops at the first non-empty
            ' one. With no evaluators, Fault keeps whatever it had before.
            For Each _evaluator As Func(Of Object, Object, Task(Of String)) In prompt.Evaluators
                prompt.Fault = Await _evaluator.Invoke(_prompt, prompt)
                If prompt.Fault.IsNullOrEmpty = False Then
                    Exit For
                End If
            Next
        End If
        ' The prompt goes back when nothing answered it or an evaluator faulted. Example: an
        ' APIKeyPrompt answered with a null key gets the fault "API Key es requerido" and is
        ' stored in Operation.PromptContainers with that fault.
        If _prompt Is Nothing OrElse prompt.Fault.IsNullOrEmpty = False Then
            ' Reusing a container with the same Identifier keeps one entry per prompt when it is
            ' assigned twice; its JSON is replaced with the latest state.
            Dim _promptContainerReal As PromptContainer = Operation.PromptContainers.Where(Function(x As PromptContainer) Equals(x.Identifier, prompt.Identifier)).FirstOrDefault()
            If _promptContainerReal Is Nothing Then
                _promptContainerReal = New PromptContainer With {
                .Identifier = prompt.Identifier,
                .Name = GetType(TPrompt).Name
            }
                Operation.PromptContainers.Add(_promptContainerReal)
            End If
            _promptContainerReal.SerializedPrompt = SerializePrompt(prompt)
        End If
        Return Operation
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Async Function AssignPromptAsync(Of T As Prompt)(ByVal prompt As T, ByVal sync As Boolean, Optional ByVal responded As Boolean = False) As Task(Of T)
        Await prompt.Operation.AssignPromptAsync(sync, prompt, responded)
        Return prompt
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Async Function AssignAsync(Of T As Input)(ByVal input As T, ByVal sync As Boolean, Optional ByVal responded As Boolean = False) As Task(Of T)
        ' Every input of the form gets its container once, so an answer to any of them finds one,
        ' then the form prompt is checked again.
        input.InputGroup.FormPrompt.AgregarContenedores()
        Await input.InputGroup.FormPrompt.AssignPromptAsync(sync, responded)
        Return input
    End Function
    ''' <summary>
    ''' Adds the container of each input of the form that has none yet.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Friend Sub AgregarContenedores(formulario As FormPrompt)
        For Each grupo In formulario.InputGroups
            ' Where is evaluated lazily, so after an Add the next input already sees the new
            ' container; an input that repeats an earlier identifier in the same group gets no
            ' container of its own.
            For Each entrada In grupo.Inputs.Where(Function(i) Not grupo.InputContainers.Any(Function(c) Equals(c.Identifier, i.Identifier)))
                grupo.InputContainers.Add(entrada.CreateInputContainer)
            Next
        Next
    End Sub
    <System.Runtime.CompilerServices.Extension()>
    Public Function WithConnection(Of T As IServiceOperation)(ByVal operation As T, ByVal connection As String) As T
        operation.Connection = connection
        Return operation
    End Function
    ''' <summary>
    ''' Answers the prompts of type TPrompt with the handler, which fills the prompt in; the
    ''' answered prompt goes back in the same container. Other prompts are left to the next handler.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddPromptHandler(Of T As IOperation, TPrompt As Prompt)(ByVal operation As T, ByVal handler As Func(Of TPrompt, HandlePromptResponses)) As T
        ' The list is created on first use, so handlers can be added to an operation whose list is
        ' Nothing.
        If operation.PromptHandlers Is Nothing Then operation.PromptHandlers = New List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?)))
        operation.PromptHandlers.Add(Function(container, sync)
                                         ' Matching is by simple type name; returning Nothing
                                         ' tells the caller that this handler did not take the
                                         ' container.
                                         If container.Name <> GetType(TPrompt).Name Then Return Task.FromResult(Of HandlePromptResponses?)(Nothing)
                                         Dim prompt = Newtonsoft.Json.JsonConvert.DeserializeObject(Of TPrompt)(container.SerializedPrompt)
                                         Dim ret = handler(prompt)
                                         ' The prompt is written back even when the handler
                                         ' reports Unsuccessful, so any changes the handler made
                                         ' travel in the container.
                                         container.SerializedPrompt = SerializePrompt(prompt)
                                         Return Task.FromResult(Of HandlePromptResponses?)(ret)
                                     End Function)
        Return operation
    End Function
    ''' <summary>
    ''' A key the service has already refused comes back with its fault and is not sent again.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddAPIKeyPromptHandler(Of T As IOperation)(ByVal operation As T, ByVal apiKey As String) As T
        Return operation.AddPromptHandler(Function(p As APIKeyPrompt)
                                              If Not p.Fault.IsNullOrEmpty Then Return HandlePromptResponses.Unsuccessful
                                              p.APIKey = apiKey
                                              Return HandlePromptResponses.Successful
                                          End Function)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddNombreDispositivoPromptHandler(Of T As IOperation)(ByVal operation As T, ByVal handler As Func(Of NombreDispositivoPrompt, HandlePromptResponses)) As T
        ' TPrompt is inferred from the handler's type, so this only narrows AddPromptHandler to
        ' device-name prompts.
        Return operation.AddPromptHandler(handler)
    End Function
    ''' <summary>
    ''' The application is the program that runs: its assembly name and version (this library's
    ''' where the host gives no entry assembly).
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddNombreAplicacionPromptHandler(Of T As IOperation)(ByVal operation As T) As T
        Return operation.AddPromptHandler(Function(p As NombreAplicacionPrompt)
                                              p.NombreAplicacion = Aplicacion().GetName().Name
                                              Return HandlePromptResponses.Successful
                                          End Function)
    End Function
    Private Function Aplicacion() As Reflection.Assembly
        Return If(Reflection.Assembly.GetEntryAssembly(), GetType(OperationExtensions).Assembly)
    End Function
    <System.Runtime.CompilerServices.Extension()>
    Public Function AddVersionAplicacionPromptHandler(Of T As IOperation)(ByVal operation As T) As T
        Return operation.AddPromptHandler(Function(p As VersionAplicacionPrompt)
                                              ' Version.ToString gives all four parts, such as
                                              ' 1.2.0.0.
                                              p.VersionAplicacion = Aplicacion().GetName().Version.ToString()
                                              Return HandlePromptResponses.Successful
                                          End Function)
    End Function
End Module
