' Request, response and operation for fetching clients for the clients view. The request's
' Operacion method creates an operation bound to that request. The operation can call the remote
' service synchronously through Method or asynchronously through AsyncMethod. It can also build
' the response locally in ProcessAsync from the database context. The event-args class unpacks the
' response of an event-based asynchronous call.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.ComponentModel
Imports System.Threading.Tasks

<DataContract>
Public Class SolicitudObtenerClientesEnClientesViewV1
	Inherits PelmeRiaSolicitudV1

	<DataMember()>
	Public Property IDClienteList As List(Of Integer)

	Public Function Operacion() As OperacionObtenerClientesEnClientesViewV1
		Return New OperacionObtenerClientesEnClientesViewV1 With {.Request = Me}
	End Function

End Class

<DataContract>
Public Class RespuestaObtenerClientesEnClientesViewV1
	Inherits PelmeRiaRespuestaV1

	<DataMember()>
	Public Property ClienteList As List(Of ClienteEnClientesViewV1)

End Class

Public Class OperacionObtenerClientesEnClientesViewV1
	Inherits PelmeRiaOperacionV1(Of SolicitudObtenerClientesEnClientesViewV1, RespuestaObtenerClientesEnClientesViewV1)

	Public Overrides Property Method As Func(Of RespuestaObtenerClientesEnClientesViewV1) = Function() Client.ObtenerClientesEnClientesViewV1(Request)
	''' <summary>
	''' FromAsync joins the Begin and End methods into one task, passing Request as the call
	''' argument and no state object.
	''' </summary>
	Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerClientesEnClientesViewV1)) = Function() Task(Of RespuestaObtenerClientesEnClientesViewV1).Factory.FromAsync(AddressOf Client.BeginObtenerClientesEnClientesViewV1, AddressOf Client.EndObtenerClientesEnClientesViewV1, Request, Nothing)

	Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
		' Buscar receives the prebuilt client query and the requested ID list, and the sync flag
		' is passed through unchanged.
		Dim clienteList = Await db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, Request.IDClienteList)

		Dim respuesta = New RespuestaObtenerClientesEnClientesViewV1

		respuesta.ClienteList = clienteList
		' Completed is set before the response is published, so any reader of Response sees it
		' already marked.
		respuesta.Completed = True

		'Cargar Response
		Response = respuesta

	End Function

End Class

Public Class ObtenerClientesEnClientesViewV1CompletedEventArgs
	Inherits AsyncCompletedEventArgs

	Private results As Object

	Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
		MyBase.New(exception, cancelled, userState)
		Me.results = results
	End Sub

	Public ReadOnly Property Result As RespuestaObtenerClientesEnClientesViewV1
		Get
			RaiseExceptionIfNecessary()
			' RaiseExceptionIfNecessary first throws if the call failed or was cancelled. Results
			' is expected to be an object array whose first element is the response.
			Return CType(CType(results, Object())(0), RespuestaObtenerClientesEnClientesViewV1)
		End Get
	End Property

End Class
