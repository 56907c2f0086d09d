' Client and client-program maintenance operations, each built from a request, a response, an
' operation class and an event-args class. A request's Operacion creates the matching operation
' with itself as Request. ProcessAsync then runs against a PelmeRiaPCLDBContext, with sync
' choosing blocking or awaited data calls. It loads the target row and throws a fault if the row
' is absent, asks for a form when input is needed, saves, fills Response and sets Completed last.
' Method and AsyncMethod instead send the same Request to the service Client, and the
' CompletedEventArgs classes unwrap the reply from such a call.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Security.Cryptography

''' <summary>
''' Operación para modificar datos básicos de un cliente.
''' </summary>
Partial Public Class OperacionModificarClienteV1
    Inherits PelmeRiaOperacionV1(Of SolicitudModificarClienteV1, RespuestaModificarClienteV1)

    ''' <summary>
    ''' The client's basic data come back through a form that shows the current values.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' FirstOrDefault yields Nothing for an unknown ID, which the next line turns into a fault
        ' instead of a null dereference further down.
        Dim cliente = Await db.Cliente.Where(Function(c) c.ID = Request.IDCliente).FirstOrDefaultAsyncSync(sync)
        If cliente Is Nothing Then Throw FaultException("No se encontró el cliente indicado.")
        ' The form fields are created before the prompt and seeded with the stored values, so a
        ' field the user leaves untouched writes the old value back.
        Dim formulario = FormPrompt("Modificar cliente")
        Dim nombre = formulario.TextInput("Nombre", cliente.Nombre)
        Dim contacto = formulario.TextInput("Contacto Backup", cliente.ContactoBackup)
        ' The .Text values below are read only after this call returns, so they hold what came
        ' back from the form rather than the seeds.
        Await PedirFormularioAsync(sync, formulario)
        cliente.Nombre = nombre.Text
        cliente.ContactoBackup = contacto.Text
        ' Saving comes before the view lookup so that the returned client shows the new name and
        ' backup contact.
        Await db.SaveChangesAsyncSync(sync)
        ' Buscar takes a list of IDs; a one-element list is built and FirstOrDefault leaves
        ' Cliente as Nothing if the view returns no row for it.
        Response.Cliente = (Await db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, {cliente.ID}.ToList)).FirstOrDefault
        ' This is reached only when no step above threw, so Completed = True means the change was
        ' saved.
        Response.Completed = True
    End Function

    ''' <summary>
    ''' Method calls the remote service synchronously with this same Request instead of running
    ''' ProcessAsync locally.
    ''' </summary>
    Public Overrides Property Method As Func(Of RespuestaModificarClienteV1) = Function() Client.ModificarClienteV1(Me.Request)
    ''' <summary>
    ''' FromAsync turns the Begin/End pair into a Task; the trailing Nothing is the state object
    ''' passed to Begin.
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaModificarClienteV1)) = Function() Task(Of RespuestaModificarClienteV1).Factory.FromAsync(AddressOf Client.BeginModificarClienteV1, AddressOf Client.EndModificarClienteV1, Me.Request, Nothing)

End Class

Public Class ModificarClienteV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    ''' <summary>
    ''' Holds the raw results array handed over by the asynchronous call.
    ''' </summary>
    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    Public ReadOnly Property Result() As RespuestaModificarClienteV1
        Get
            ' Throws the stored exception if the call failed or was cancelled, so Result never
            ' returns data from a failed call.
            RaiseExceptionIfNecessary()
            ' Index 0 of the results array is expected to hold the response; any other shape makes
            ' the cast throw.
            Return CType(CType(results, Object())(0), RespuestaModificarClienteV1)
        End Get
    End Property
End Class

''' <summary>
''' Solicitud que envía un cliente para eliminar un cliente dado su ID
''' </summary>
<DataContract>
Public Class SolicitudEliminarClienteV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' The only input is the ID of the client to delete.
    ''' </summary>
    <DataMember>
    Public Property IDCliente As Integer

    ''' <summary>
    ''' Binds the new operation to this request so that ProcessAsync, Method and AsyncMethod all
    ''' read it through Request.
    ''' </summary>
    Public Function Operacion() As OperacionEliminarClienteV1
        Return New OperacionEliminarClienteV1 With {.Request = Me}
    End Function

End Class

''' <summary>
''' Respuesta a SolicitudEliminarClienteV1
''' </summary>
<DataContract>
Public Class RespuestaEliminarClienteV1
    Inherits PelmeRiaRespuestaV1

End Class

''' <summary>
''' Operación para eliminar un cliente por su ID.
''' </summary>
Partial Public Class OperacionEliminarClienteV1
    Inherits PelmeRiaOperacionV1(Of SolicitudEliminarClienteV1, RespuestaEliminarClienteV1)

    ''' <summary>
    ''' A deleted client keeps its row with RStatus 0, and is refused while files or programs
    ''' still refer to it.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim cliente = Await db.Cliente.Where(Function(c) c.ID = Request.IDCliente).FirstOrDefaultAsyncSync(sync)
        If cliente Is Nothing Then Throw FaultException("No se encontró el cliente indicado.")
        ' Only the existence of any linked file matters, so the first match is enough. Files are
        ' checked before programs, so a client with both gets the message about files.
        If Await db.ClienteArchivo.Where(Function(a) a.IDCliente = cliente.ID).FirstOrDefaultAsyncSync(sync) IsNot Nothing Then Throw FaultException("Todavia existen archivos relacionados")
        If Await db.ClientePrograma.Where(Function(p) p.IDCliente = cliente.ID).FirstOrDefaultAsyncSync(sync) IsNot Nothing Then Throw FaultException("Todavia existen programas relacionados")
        ' No row is removed; the client stays in the table with RStatus set to 0.
        cliente.RStatus = 0
        Await db.SaveChangesAsyncSync(sync)
        ' The response carries no client data, only the Completed flag.
        Response.Completed = True
    End Function

    Public Overrides Property Method As Func(Of RespuestaEliminarClienteV1) = Function() Client.EliminarClienteV1(Me.Request)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaEliminarClienteV1)) = Function() Task(Of RespuestaEliminarClienteV1).Factory.FromAsync(AddressOf Client.BeginEliminarClienteV1, AddressOf Client.EndEliminarClienteV1, Me.Request, Nothing)

End Class

''' <summary>
''' Same unwrapping pattern as ModificarClienteV1CompletedEventArgs, typed for the delete response.
''' </summary>
Public Class EliminarClienteV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    Public ReadOnly Property Result() As RespuestaEliminarClienteV1
        Get
            ' Rethrows a failure or cancellation before the cast is attempted.
            RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaEliminarClienteV1)
        End Get
    End Property
End Class


''' <summary>
''' Solicitud que envía un cliente para crear un cliente en la tabla ClientesProgramas a partir del ID de un cliente
''' </summary>
<DataContract>
Public Class SolicitudNuevoClienteProgramaV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' ID of the existing client that will own the new program row.
    ''' </summary>
    <DataMember>
    Public Property IDCliente As Integer


    Public Function Operacion() As OperacionNuevoClienteProgramaV1
        Return New OperacionNuevoClienteProgramaV1 With {.Request = Me}
    End Function

End Class

''' <summary>
''' Respuesta a SolicitudNuevoClienteProgramaV1
''' </summary>
<DataContract>
Public Class RespuestaNuevoClienteProgramaV1
    Inherits PelmeRiaRespuestaV1

    ''' <summary>
    ''' The owning client as shown in the clients view, returned after the program is added.
    ''' </summary>
    <DataMember>
    Public Property Cliente As ClienteEnClientesViewV1

End Class


''' <summary>
''' Operación para crear un cliente de la tabla ClientesProgramas.
''' </summary>
Partial Public Class OperacionNuevoClienteProgramaV1
    Inherits PelmeRiaOperacionV1(Of SolicitudNuevoClienteProgramaV1, RespuestaNuevoClienteProgramaV1)

    ''' <summary>
    ''' The program's name, database and type come through a form; the type is one of
    ''' ClientePrograma.TipoArchivos by name.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim cliente = Await db.Cliente.Where(Function(c) c.ID = Request.IDCliente).FirstOrDefaultAsyncSync(sync)
        If cliente Is Nothing Then Throw FaultException("No se encontró el cliente indicado.")
        Dim formulario = FormPrompt("Nuevo programa")
        Dim nombre = formulario.TextInput("Nombre")
        Dim nombreBD = formulario.TextInput("Base de datos")
        ' The default is the Horizon name. The evaluator rejects any text that is not a
        ' TipoArchivos member name, treating null as empty. IsDefined with a string is
        ' case-sensitive, so "horizon" is refused while "Horizon" passes. Returning Nothing
        ' accepts the value.
        Dim tipo = formulario.TextInput("Tipo", ClientePrograma.TipoArchivos.Horizon.ToString).AddEvaluator(
            Async Function(req, res) As Task(Of String)
                If Not [Enum].IsDefined(GetType(ClientePrograma.TipoArchivos), CType(req, TextInput).Text.ConvertNullToEmpty) Then Return "Tipo de programa desconocido"
                Return Nothing
            End Function)
        Await PedirFormularioAsync(sync, formulario)
        ' Enum.Parse relies on the evaluator having already accepted tipo.Text as an exact member
        ' name, so the parse matches the earlier check.
        Await db.AddAsyncSync(sync, New ClientePrograma With {.IDCliente = cliente.ID, .Nombre = nombre.Text, .NombreBD = nombreBD.Text,
                                                               .TipoArchivo = [Enum].Parse(GetType(ClientePrograma.TipoArchivos), tipo.Text)})
        Await db.SaveChangesAsyncSync(sync)
        ' The response holds the owning client's view row, not the new program, so the caller can
        ' refresh that client's entry.
        Response.Cliente = (Await db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, {cliente.ID}.ToList)).FirstOrDefault
        Response.Completed = True
    End Function

    ''' <summary>
    ''' Sends the request to the service for the same operation.
    ''' </summary>
    Public Overrides Property Method As Func(Of RespuestaNuevoClienteProgramaV1) = Function() Client.NuevoClienteProgramaV1(Me.Request)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaNuevoClienteProgramaV1)) = Function() Task(Of RespuestaNuevoClienteProgramaV1).Factory.FromAsync(AddressOf Client.BeginNuevoClienteProgramaV1, AddressOf Client.EndNuevoClienteProgramaV1, Me.Request, Nothing)


End Class

Public Class NuevoClienteProgramaV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    ''' <summary>
    ''' Returns the typed response once any stored error has been rethrown.
    ''' </summary>
    Public ReadOnly Property Result() As RespuestaNuevoClienteProgramaV1
        Get
            RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaNuevoClienteProgramaV1)
        End Get
    End Property
End Class


''' <summary>
''' Solicitud que envía un cliente para modificar un cliente en la tabla ClientesProgramas dado su ID
''' </summary>
<DataContract>
Public Class SolicitudModificarClienteProgramaV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' This ID refers to the program row in ClientePrograma, not to the client that owns it.
    ''' </summary>
    <DataMember>
    Public Property IDClientePrograma As Integer

    Public Function Operacion() As OperacionModificarClienteProgramaV1
        Return New OperacionModificarClienteProgramaV1 With {.Request = Me}
    End Function

End Class

''' <summary>
''' Respuesta a SolicitudModificarClienteProgramaV1
''' </summary>
<DataContract>
Public Class RespuestaModificarClienteProgramaV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property Cliente As ClienteEnClientesViewV1

    ''' <summary>
    ''' Order:=1 places this member after Cliente, which has the default order, in the serialized
    ''' contract.
    ''' </summary>
    <DataMember(Order:=1)>
    Public Property ClienteEnActualizador As ClienteEnActualizadorV1

End Class

''' <summary>
''' Operación para modificar datos básicos de un cliente en la tabla ClientesProgramas.
''' </summary>
Partial Public Class OperacionModificarClienteProgramaV1
    Inherits PelmeRiaOperacionV1(Of SolicitudModificarClienteProgramaV1, RespuestaModificarClienteProgramaV1)

    ''' <summary>
    ''' The program's name and database come back through a form that shows the current values.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Looks up the program by its own ID; IDCliente on the found row leads to the owner below.
        Dim programa = Await db.ClientePrograma.Where(Function(p) p.ID = Request.IDClientePrograma).FirstOrDefaultAsyncSync(sync)
        If programa Is Nothing Then Throw FaultException("No se encontró el ClientePrograma indicado.")
        Dim formulario = FormPrompt("Modificar programa")
        Dim nombre = formulario.TextInput("Nombre", programa.Nombre)
        Dim nombreBD = formulario.TextInput("Base de datos", programa.NombreBD)
        Await PedirFormularioAsync(sync, formulario)
        programa.Nombre = nombre.Text
        programa.NombreBD = nombreBD.Text
        Await db.SaveChangesAsyncSync(sync)
        ' The client view is looked up by the program's owner, so the response reflects the client
        ' whose program changed.
        Response.Cliente = (Await db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, {programa.IDCliente}.ToList)).FirstOrDefault
        ' The owner is reloaded as an entity because the updater entry needs BloquearActualizacion
        ' and the full program list.
        Dim cliente = Await db.Cliente.Where(Function(c) c.ID = programa.IDCliente).FirstOrDefaultAsyncSync(sync)
        ' BloquearActualizacion is stored as a number, and any nonzero value becomes True; for
        ' example, 2 gives True and 0 gives False. ListarAsync rebuilds the program list after the
        ' save, so it includes the new name and database.
        Response.ClienteEnActualizador = New ClienteEnActualizadorV1 With {.ID = cliente.ID, .Nombre = cliente.Nombre, .BloquearActualizacion = cliente.BloquearActualizacion <> 0,
                                                                          .ClienteProgramaList = Await ClienteProgramaEnActualizadorV1.ListarAsync(sync, db, cliente.ID)}
        Response.Completed = True
    End Function

    Public Overrides Property Method As Func(Of RespuestaModificarClienteProgramaV1) = Function() Client.ModificarClienteProgramaV1(Me.Request)

    ''' <summary>
    ''' Wraps the Begin/End pair into a Task that yields the modify-program response.
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaModificarClienteProgramaV1)) = Function() Task(Of RespuestaModificarClienteProgramaV1).Factory.FromAsync(AddressOf Client.BeginModificarClienteProgramaV1, AddressOf Client.EndModificarClienteProgramaV1, Me.Request, Nothing)

End Class

Public Class ModificarClienteProgramaV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    Private results As Object

    Public Sub New(results As Object, exception As Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    Public ReadOnly Property Result() As RespuestaModificarClienteProgramaV1
        Get
            RaiseExceptionIfNecessary()
            ' The results array's first element is cast to the modify-program response.
            Return CType(CType(results, Object())(0), RespuestaModificarClienteProgramaV1)
        End Get
    End Property
End Class


''' <summary>
''' Solicitud que envía un cliente para eliminar un cliente de la tabla ClientesProgramas dado su ID
''' </summary>
<DataContract>
Public Class SolicitudEliminarClienteProgramaV1
    Inherits PelmeRiaSolicitudV1

    ''' <summary>
    ''' ID of the program row to remove, not of its client.
    ''' </summary>
    <DataMember>
    Public Property IDClientePrograma As Integer

    ''' <summary>
    ''' Creates the delete-program operation bound to this request.
    ''' </summary>
    Public Function Operacion() As OperacionEliminarClienteProgramaV1
        Return New OperacionEliminarClienteProgramaV1 With {.Request = Me}
    End Function

End Class
