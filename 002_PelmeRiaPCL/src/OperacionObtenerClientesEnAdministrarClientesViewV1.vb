Imports System.ServiceModel

''' <summary>
''' Method and AsyncMethod send Request to the remote service, while ProcessAsync builds the
''' response locally from the database context.
''' </summary>
Public Class OperacionObtenerClientesEnAdministrarClientesViewV1
	Inherits PelmeRiaOperacionV1(Of SolicitudObtenerClientesEnAdministrarClientesViewV1, RespuestaObtenerClientesEnAdministrarClientesViewV1)

       ''' <summary>
       ''' Client and Request are read when the delegate runs, so both must be assigned first.
       ''' </summary>
       Public Overrides Property Method As Func(Of RespuestaObtenerClientesEnAdministrarClientesViewV1) _
           = Function() Client.ObtenerClientesEnAdministrarClientesViewV1(Request)

       ''' <summary>
       ''' FromAsync turns the Begin/End pair into a Task, with Request as the argument and no state
       ''' object.
       ''' </summary>
       Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerClientesEnAdministrarClientesViewV1)) _
           = Function() Task(Of RespuestaObtenerClientesEnAdministrarClientesViewV1).Factory.FromAsync(AddressOf Client.BeginObtenerClientesEnAdministrarClientesViewV1, AddressOf Client.EndObtenerClientesEnAdministrarClientesViewV1, Request, Nothing)

       ''' <summary>
       ''' Implementación de la lógica de acciones de la solicitud en la nube
       ''' </summary>
       ''' <param name="db">Contexto de la base de datos en el servidor</param>
       Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As System.Threading.Tasks.Task
           'Inicializo la respuesta
           Response = New RespuestaObtenerClientesEnAdministrarClientesViewV1()

           'Obtengo los clientes
           Response.ClienteList = Await ObtenerClientesEnAdministrarClientesViewV1(True, db)

           'Fijo las propiedades del objeto respuesta
           Response.Completed = True

       End Function

   End Class

   ''' <summary>
   ''' These are completion arguments for the event-based async pattern of this operation.
   ''' </summary>
   Public Class ObtenerClientesEnAdministrarClientesViewV1CompletedEventArgs
       Inherits System.ComponentModel.AsyncCompletedEventArgs

       Private results As Object

       ''' <summary>
       ''' The exception and cancellation flag go to the base class, which Result consults before
       ''' returning.
       ''' </summary>
       Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
           MyBase.New(exception, cancelled, userState)
           Me.results = results
       End Sub
       Public ReadOnly Property Result As RespuestaObtenerClientesEnAdministrarClientesViewV1
           Get
               ' If an error or cancellation was recorded, this throws instead of returning a
               ' value.
               MyBase.RaiseExceptionIfNecessary()
               ' results must be an Object array whose element 0 is the response, or the casts
               ' throw.
               Return DirectCast(DirectCast(Me.results, Object())(0), RespuestaObtenerClientesEnAdministrarClientesViewV1)
           End Get
       End Property
   End Class
