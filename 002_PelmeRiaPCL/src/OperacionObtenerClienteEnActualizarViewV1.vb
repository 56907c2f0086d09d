Imports System.ServiceModel

Public Class OperacionObtenerClienteEnActualizarViewV1
	Inherits PelmeRiaOperacionV1(Of SolicitudObtenerClienteEnActualizarViewV1, RespuestaObtenerClienteEnActualizarViewV1)

       Public Overrides Property Method As Func(Of RespuestaObtenerClienteEnActualizarViewV1) _
           = Function() Client.ObtenerClienteEnActualizarViewV1(Request)

       Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerClienteEnActualizarViewV1)) _
           = Function() Task(Of RespuestaObtenerClienteEnActualizarViewV1).Factory.FromAsync(AddressOf Client.BeginObtenerClienteEnActualizarViewV1, AddressOf Client.EndObtenerClienteEnActualizarViewV1, Request, Nothing)

       ''' <summary>
       ''' Implementación de la lógica de acciones de la solicitud en la nube
       ''' </summary>
       ''' <param name="db">Contexto de la base de datos en el servidor</param>
       Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As System.Threading.Tasks.Task
           'Inicializo la respuesta
           Response = New RespuestaObtenerClienteEnActualizarViewV1()

           'Obtengo los clientes
           Response.ClienteList = Await ObtenerClientesEnActualizarView(db:=db)

           'Fijo las propiedades del objeto respuesta
           Response.Completed = True

       End Function

End Class

Public Class ObtenerClienteEnActualizarViewV1CompletedEventArgs
	Inherits System.ComponentModel.AsyncCompletedEventArgs

	Private results As Object

	Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
		MyBase.New(exception, cancelled, userState)
		Me.results = results
	End Sub
	Public ReadOnly Property Result As RespuestaObtenerClienteEnActualizarViewV1
		Get
			MyBase.RaiseExceptionIfNecessary()
			Return DirectCast(DirectCast(Me.results, Object())(0), RespuestaObtenerClienteEnActualizarViewV1)
		End Get
	End Property
End Class
