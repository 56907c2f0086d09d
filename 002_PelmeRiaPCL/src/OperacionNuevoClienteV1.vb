Imports System.ServiceModel

Public Class OperacionNuevoClienteV1
	Inherits PelmeRiaOperacionV1(Of SolicitudNuevoClienteV1, RespuestaNuevoClienteV1)

       ''' <summary>
       ''' The lambda reads Client and Request each time the delegate runs, not when the property is
       ''' initialized, so both must be set before Method is invoked.
       ''' </summary>
       Public Overrides Property Method As Func(Of RespuestaNuevoClienteV1) _
           = Function() Client.NuevoClienteV1(Request)

       ''' <summary>
       ''' FromAsync wraps the client's Begin/End pair into a Task, passing Request as the single
       ''' argument and Nothing as the state object.
       ''' </summary>
       Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaNuevoClienteV1)) _
           = Function() Task(Of RespuestaNuevoClienteV1).Factory.FromAsync(AddressOf Client.BeginNuevoClienteV1, AddressOf Client.EndNuevoClienteV1, Request, Nothing)

       ''' <summary>
       ''' Implementación de la lógica de acciones de la solicitud en la nube
       ''' </summary>
       ''' <param name="db">Contexto de la base de datos en el servidor</param>
       Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As System.Threading.Tasks.Task
           'Inicializo la respuesta
           Response = New RespuestaNuevoClienteV1()

           'Valido que no exista un usuario con el username ingresado
           Dim validarUsername As Func(Of Object, Object, Task(Of String)) =
               Async Function(req As Object, res As Object) As Task(Of String)
                   ' The evaluator expects the TextInput being validated as its first argument;
                   ' any other type makes this cast throw.
                   Dim username As String = CType(req, TextInput).Text

                   ' If any stored client already has the entered username, the returned text is
                   ' the error message for this field.
                   If db.Cliente.Where(Function(x) x.Username.Equals(username)).Any() Then
                       Return "Ya existe un usuario con este username"
                   End If

                   ' Returning Nothing marks the value as accepted.
                   Return Nothing
               End Function

           Dim formulario = FormPrompt("Nuevo cliente")
           Dim nombre = formulario.TextInput("Nombre")
           ' Only the username field gets this check; name and password are accepted as typed.
           Dim usuario = formulario.TextInput("Username").AddEvaluator(validarUsername)
           Dim contrasenia = formulario.TextInput("Contraseña")
           ' The form must be answered before the Text values below are read; sync chooses between
           ' the blocking and awaited paths.
           Await PedirFormularioAsync(sync, formulario)
           ' Only the BCrypt enhanced hash of the password is put on the entity, never the plain
           ' text.
           Dim cliente As New Cliente With {.Nombre = nombre.Text, .Username = usuario.Text, .PasswordHash = BCrypt.Net.BCrypt.EnhancedHashPassword(contrasenia.Text)}
           Await db.AddAsyncSync(sync, cliente)
           ' Saving must come before the lookup below, which searches by cliente.ID.
           Await db.SaveChangesAsyncSync(sync)
           ' The lookup receives a one-element ID list; if the view returns no row, FirstOrDefault
           ' leaves Response.Cliente as Nothing.
           Response.Cliente = (Await db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, {cliente.ID}.ToList)).FirstOrDefault
           ' This is set last, so it is reached only if every earlier step finished without
           ' throwing.
           Response.Completed = True
       End Function

End Class

Public Class NuevoClienteV1CompletedEventArgs
	Inherits System.ComponentModel.AsyncCompletedEventArgs

	Private results As Object

	''' <summary>
	''' results holds the raw payload of the completed call; Result unpacks it on demand.
	''' </summary>
	Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
		MyBase.New(exception, cancelled, userState)
		Me.results = results
	End Sub
	Public ReadOnly Property Result As RespuestaNuevoClienteV1
		Get
			' If the call failed or was cancelled, this throws before results is touched.
			MyBase.RaiseExceptionIfNecessary()
			' results must be an Object array whose first element is the response; anything else
			' makes a cast fail.
			Return DirectCast(DirectCast(Me.results, Object())(0), RespuestaNuevoClienteV1)
		End Get
	End Property
End Class
