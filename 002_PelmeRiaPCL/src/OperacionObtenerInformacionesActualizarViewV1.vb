''' <summary>
''' Ties the ObtenerInformacionesActualizarViewV1 service call to its server-side handling. The
''' constructor sets Method to a blocking call on Client, and sets AsyncMethod to wrap the Begin/End
''' pair into a Task with FromAsync. Both lambdas read Me.Request only when invoked, so Request can
''' be set after construction. ProcessAsync authenticates the calling client and lists that client's
''' programs for the updater. It then builds a Response marked Completed, holding the client's
''' update, previous-versions, service and tasks folder paths plus that list, with sync passed
''' through to each lookup.
''' </summary>
Public Class OperacionObtenerInformacionesActualizarViewV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerInformacionesActualizarViewV1, RespuestaObtenerInformacionesActualizarViewV1)

    Sub New()
        MyBase.New()
        Me.Method =
            Function()
                Return Me.Client.ObtenerInformacionesActualizarViewV1(Me.Request)
            End Function

        Me.AsyncMethod =
            Function()
                Return Task(Of RespuestaObtenerInformacionesActualizarViewV1).Factory.FromAsync(
                 AddressOf Me.Client.BeginObtenerInformacionesActualizarViewV1,
                 AddressOf Me.Client.EndObtenerInformacionesActualizarViewV1,
                 Me.Request, Nothing)
            End Function

    End Sub

    Public Overrides Property Method As Func(Of RespuestaObtenerInformacionesActualizarViewV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerInformacionesActualizarViewV1))

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim clienteActual = Await AutenticarClienteAsync(sync, db)
        Dim lista = Await ClienteProgramaEnActualizadorV1.ListarAsync(sync, db, clienteActual.ID)

        Me.Response = New RespuestaObtenerInformacionesActualizarViewV1()
        Me.Response.Completed = True
        Me.Response.DireccionCarpetaActualizaciones = clienteActual.DireccionActualizacion
        Me.Response.DireccionCarpetaVersionesAnteriores = clienteActual.DireccionVersionesAnteriores
        Me.Response.DireccionCarpetaServicio = clienteActual.DireccionCarpetaServicio
        Me.Response.DireccionCarpetaTareas = clienteActual.DireccionCarpetaTareas
        Me.Response.ClienteProgramaList = lista
    End Function
End Class
