Imports System.ServiceModel
Imports Microsoft.EntityFrameworkCore

Public Class OperacionObtenerClientesV1
	Inherits PelmeRiaOperacionV1(Of SolicitudObtenerClientesV1, RespuestaObtenerClientesV1)

       Public Overrides Property Method As Func(Of RespuestaObtenerClientesV1) _
           = Function() Client.ObtenerClientesV1(Request)

       Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerClientesV1)) _
           = Function() Task(Of RespuestaObtenerClientesV1).Factory.FromAsync(AddressOf Client.BeginObtenerClientesV1, AddressOf Client.EndObtenerClientesV1, Request, Nothing)

       ''' <summary>
       ''' Implementación de la lógica de acciones de la solicitud en la nube
       ''' </summary>
       ''' <param name="db">Contexto de la base de datos en el servidor</param>
       Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As System.Threading.Tasks.Task
           'Inicializo la respuesta
           Response = New RespuestaObtenerClientesV1()

           'Genero la consulta
           Dim consulta = db.Cliente.AsQueryable()

           'Genero los filtros de la consulta
           If (Request.SoloClienteAutenticado) Then
               ' The authenticated client is the one whose API key the caller gives.
               Dim cliente = Await AutenticarClienteAsync(sync, db)

               If Not cliente Is Nothing Then
                   consulta = consulta.Where(Function(x) x.ID = cliente.ID)
               Else
                   consulta = consulta.Where(Function(x) False)
               End If

		End If

		If (Not Request.IDClienteList Is Nothing) Then
			consulta = consulta.Where(Function(x) Request.IDClienteList.Contains(x.ID))
		End If

		'Ejecuto la consulta
		Response.ClienteList = Await consulta _
			.Select(Function(x) New ClienteDTOV1 With {.ID = x.ID, .NumeroCuentaRalraLor = x.NumeroCuentaRalraLor, .CooperativaRalraLor = x.CooperativaRalraLor}) _
			.ToListAsyncSync(sync)

		'Fijo las propiedades del objeto respuesta
           Response.Completed = True

       End Function

End Class

Public Class ObtenerClientesV1CompletedEventArgs
	Inherits System.ComponentModel.AsyncCompletedEventArgs

	Private results As Object

	Public Sub New(ByVal results As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
		MyBase.New(exception, cancelled, userState)
		Me.results = results
	End Sub
	Public ReadOnly Property Result As RespuestaObtenerClientesV1
		Get
			MyBase.RaiseExceptionIfNecessary()
			Return DirectCast(DirectCast(Me.results, Object())(0), RespuestaObtenerClientesV1)
		End Get
	End Property
End Class
