Imports Microsoft.EntityFrameworkCore

''' <summary>
''' Reply to a removal request, with Cliente holding the client afterwards.
''' </summary>
<System.Runtime.Serialization.DataContract()>
Public Class RespuestaEliminarClienteProgramaV1
    Inherits PelmeRiaRespuestaV1
    <System.Runtime.Serialization.DataMember()>
    Public Property Cliente As ClienteEnClientesViewV1
End Class
Public Class OperacionEliminarClienteProgramaV1
    Inherits PelmeRiaOperacionV1(Of SolicitudEliminarClienteProgramaV1, RespuestaEliminarClienteProgramaV1)
    Public Overrides Property Method As Func(Of RespuestaEliminarClienteProgramaV1) = Function() Client.EliminarClienteProgramaV1(Request)
    ''' <summary>
    ''' Turns the Begin/End service pair into a Task, with Request as the Begin argument.
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaEliminarClienteProgramaV1)) = Function() Task(Of RespuestaEliminarClienteProgramaV1).Factory.FromAsync(Of SolicitudEliminarClienteProgramaV1)(AddressOf Client.BeginEliminarClienteProgramaV1, AddressOf Client.EndEliminarClienteProgramaV1, Request, Nothing)
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Loads the ClientePrograma by ID together with its Cliente, and sync is passed through to
        ' the query helper.
        Dim p = Await db.ClientePrograma.Where(Function(c) c.ID.Equals(Request.IDClientePrograma)).Include(Function(c) c.Cliente).FirstOrDefaultAsyncSync(sync)
        ' An unknown ID stops here, before anything is removed.
        If p Is Nothing Then Throw FaultException("No se encontró el ClientePrograma indicado.")
        ' The client ID is kept so the client can be looked up again after the save.
        Dim id = p.IDCliente
        db.ClientePrograma.Remove(p)
        Await db.SaveChangesAsyncSync(sync)
        ' The client of the removed program, as the client views show it.
        Dim rd = (Await db.Buscar(Of ClienteEnClientesViewV1)(sync, db.PreClienteEnClientesViewV1List, {id}.ToList)).FirstOrDefault
        ' Stays Nothing when the lookup by that single ID returns no row.
        Response.Cliente = rd
        Response.Completed = True
    End Function
End Class
