' Defines four service operations: fetching electronic documents by CDC, saving RUCs, validating a
' list of RUCs and importing the published RUC list. Each operation has a request, a response, an
' operation class and completed-event args. A request's Operacion builds its operation with
' Request set. The operation's constructor binds Method and AsyncMethod to the remote client's
' call, or to its Begin/End pair. ProcessAsync does the work against the given database context
' and passes the sync flag to every awaited helper. Completed is set on the response only at the
' very end, after any save has finished.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.Serialization

#Region "ObtenerDocumentosElectronicosV1"

<DataContract>
Public Class SolicitudObtenerDocumentosElectronicosV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property CDCList As List(Of String)

    ''' <summary>
    ''' The operation only reads Request when Method, AsyncMethod or ProcessAsync runs, so the
    ''' request handed over here is what gets sent.
    ''' </summary>
    Public Function Operacion() As OperacionObtenerDocumentosElectronicosV1
        Return New OperacionObtenerDocumentosElectronicosV1() With {.Request = Me}
    End Function

End Class

<DataContract>
Public Class RespuestaObtenerDocumentosElectronicosV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property XMLList As List(Of String)

End Class

Public Class OperacionObtenerDocumentosElectronicosV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerDocumentosElectronicosV1, RespuestaObtenerDocumentosElectronicosV1)

#Region "Binding"

    Public Sub New()
        ' The lambda captures Me and reads Request when it is invoked, not when it is built. The
        ' Request assigned by the With initializer after New is therefore the one sent.
        Method = Function()
                     Return Client.ObtenerDocumentosElectronicosV1(Me.Request)
                 End Function

        AsyncMethod = Function()
                          ' FromAsync joins the Begin/End pair into one task, passing Me.Request
                          ' as the call's argument and Nothing as state.
                          Return Task(Of RespuestaObtenerDocumentosElectronicosV1).Factory.FromAsync(AddressOf Client.BeginObtenerDocumentosElectronicosV1, AddressOf Client.EndObtenerDocumentosElectronicosV1, Me.Request, Nothing)
                      End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaObtenerDocumentosElectronicosV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaObtenerDocumentosElectronicosV1))

#End Region

    ''' <summary>
    ''' The XML of each CDC as SIFEN gives it, counted on the client; a CDC SIFEN doesn't know
    ''' faults with SIFEN's answer.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Authentication happens before any SIFEN query. The returned cliente is the record whose
        ' counter is raised and saved below.
        Dim cliente = Await AutenticarClienteAsync(sync, db)
        ' An empty CDCList yields an empty XMLList and adds zero to the counter.
        Response.XMLList = New List(Of String)
        For Each cdc In Request.CDCList
            Dim sifen = SifenConsultaRUCClient.Sifen.ConsultarDE(cdc)
            ' One CDC without content aborts the whole request with a fault that names that CDC
            ' and SIFEN's code and message. The save comes after the loop, so documents already
            ' fetched are not counted either.
            If sifen.xContenDE Is Nothing Then Throw FaultException($"{cdc}: {sifen.dCodRes} - {sifen.dMsgRes}")
            Response.XMLList.Add(sifen.xContenDE)
        Next
        ' The counter rises by the number of documents returned. For example, three CDCs all found
        ' add 3.
        cliente.CantidadDocumentosElectronicosConsultados += Response.XMLList.Count
        Await db.SaveChangesAsyncSync(sync)
        Response.Completed = True
    End Function

End Class

Public Class ObtenerDocumentosElectronicosV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaObtenerDocumentosElectronicosV1
        Get
            ' RaiseExceptionIfNecessary throws if the call failed or was cancelled, so the cast of
            ' results(0) runs only for a finished call.
            RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaObtenerDocumentosElectronicosV1)
        End Get
    End Property

End Class

#End Region

#Region "GuardarRUCsV1"

<DataContract>
Public Class SolicitudGuardarRUCsV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property RUCs As List(Of RUCDTOV1)

    Public Function Operacion() As OperacionGuardarRUCsV1
        Return New OperacionGuardarRUCsV1() With {.Request = Me}
    End Function

End Class

<DataContract>
Public Class RespuestaGuardarRUCsV1
    Inherits PelmeRiaRespuestaV1

End Class

Public Class OperacionGuardarRUCsV1
    Inherits PelmeRiaOperacionV1(Of SolicitudGuardarRUCsV1, RespuestaGuardarRUCsV1)

#Region "Binding"

    Public Sub New()
        Method = Function()
                     Return Client.GuardarRUCsV1(Me.Request)
                 End Function

        AsyncMethod = Function()
                          Return Task(Of RespuestaGuardarRUCsV1).Factory.FromAsync(AddressOf Client.BeginGuardarRUCsV1, AddressOf Client.EndGuardarRUCsV1, Me.Request, Nothing)
                      End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaGuardarRUCsV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaGuardarRUCsV1))

#End Region

    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Only an administrator may add rows. Authentication happens before anything is added to
        ' the context.
        Dim cliente = Await AutenticarAdministradorAsync(sync, db)

        For Each rucDTO In Request.RUCs
            ' Every DTO becomes a new row, whether or not that number is already stored.
            ' ImportarRUCsV1 is the path that updates by number instead.
            Dim ruc = New RUCV2 With {.Numero = rucDTO.Numero, .DV = rucDTO.DV, .Nombre = rucDTO.Nombre}

            db.Add(ruc)
        Next

        ' All rows go to the database in a single save after the loop, so a failure in it leaves
        ' none of them written.
        Await db.SaveChangesAsyncSync(sync)

        Response.Completed = True
    End Function

End Class

Public Class GuardarRUCsV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaGuardarRUCsV1
        Get
            RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaGuardarRUCsV1)
        End Get
    End Property

End Class

#End Region

#Region "ValidarRUCListV1"

<DataContract>
Public Class SolicitudValidarRUCListV1
    Inherits PelmeRiaSolicitudV1

    <DataMember>
    Public Property RUCList As List(Of String)

    Public Function Operacion() As OperacionValidarRUCListV1
        Return New OperacionValidarRUCListV1() With {.Request = Me}
    End Function

End Class

<DataContract>
Public Class RespuestaValidarRUCListV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property RUCInvalidoList As List(Of String)

End Class

Partial Public Class OperacionValidarRUCListV1
    Inherits PelmeRiaOperacionV1(Of SolicitudValidarRUCListV1, RespuestaValidarRUCListV1)

    ''' <summary>
    ''' A RUC whose check digit is wrong is invalid; the others are checked against the register as
    ''' UtilidadesHorizon.V1.ValidarRUCs checks them.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim textoError As String = Nothing
        ' Only RUCs whose check digit passes reach the register lookup. ToList fixes this set, so
        ' the Except below compares against the same items rather than re-running the check.
        Dim conDV = Request.RUCList.Where(Function(r) PelmeRiaPCLUtilidades.ValidarRUC(r, textoError)).ToList
        Dim validacion = Await New UtilidadesHorizon.V1.ValidarRUCsSolicitud(conDV) With {
            .Conexion = Connection, .ExcepcionHandler = Function(s, ex, sy) Task.FromException(Of Boolean)(ex)}.Ejecutar(sync)
        ' Digit failures come first, then numbers the register doesn't know. Except also drops
        ' repeats. For example, {"A","B","B"} with B failing the digit check and A not registered
        ' gives {"B","A"}.
        Response.RUCInvalidoList = Request.RUCList.Except(conDV).Concat(validacion.RUCsNoExistentes).ToList
        Response.Completed = True
    End Function

#Region "Binding"

    Public Sub New()
        Method = Function()
                     Return Client.ValidarRUCListV1(Me.Request)
                 End Function

        AsyncMethod = Function()
                          Return Task(Of RespuestaValidarRUCListV1).Factory.FromAsync(AddressOf Client.BeginValidarRUCListV1, AddressOf Client.EndValidarRUCListV1, Me.Request, Nothing)
                      End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaValidarRUCListV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaValidarRUCListV1))

#End Region

End Class

Public Class ValidarRUCListV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaValidarRUCListV1
        Get
            RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaValidarRUCListV1)
        End Get
    End Property

End Class

#End Region

#Region "ImportarRUCsV1"

<DataContract>
Public Class SolicitudImportarRUCsV1
    Inherits PelmeRiaSolicitudV1

    Public Function Operacion() As OperacionImportarRUCsV1
        Return New OperacionImportarRUCsV1() With {.Request = Me}
    End Function

End Class

<DataContract>
Public Class RespuestaImportarRUCsV1
    Inherits PelmeRiaRespuestaV1

    <DataMember>
    Public Property CantidadCambios As Integer

    <DataMember>
    Public Property CantidadLineasInvalidas As Integer

    <DataMember>
    Public Property CantidadNombresInvalidos As Integer

End Class

Partial Public Class OperacionImportarRUCsV1
    Inherits PelmeRiaOperacionV1(Of SolicitudImportarRUCsV1, RespuestaImportarRUCsV1)

    ''' <summary>
    ''' Reads the published list of RUCs, a line "Nombre|Numero|DV" each as GuardarRUCs writes them,
    ''' into rucv2: a new number is added and a changed name or check digit updated, each a change;
    ''' a line without a number and a one-digit check digit is invalid, and so is an empty name.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        ' Administrator authentication comes before the download and before any row is touched.
        Await AutenticarAdministradorAsync(sync, db)
        Dim texto As String
        Using descarga As New Net.Http.HttpClient
            ' The whole list is downloaded into memory first. A failed download throws before any
            ' row is changed.
            texto = Await descarga.GetStringAsync(SifenConsultaRUCClient.SifenConfiguracion.DireccionListaRUCs)
        End Using
        ' Stored rows are indexed by Numero. If a number occurs twice in the table, GroupBy with
        ' First keeps only the first row, and only that row can be updated.
        Dim registrados = (Await db.RUCV2.ToListAsyncSync(sync)).GroupBy(Function(r) r.Numero).ToDictionary(Function(g) g.Key, Function(g) g.First)
        ' Splitting on both CR and LF, dropping empty entries, handles CRLF, LF and CR line
        ' endings without counting blank lines as invalid.
        For Each linea In texto.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim campos = linea.Split("|"c)
            Dim dv As Short
            ' Fields beyond the third are ignored. For example, "Ana|1234567|8" passes, while
            ' "Ana|12a|8" and "Ana|123|10" count as invalid lines. Short.TryParse accepts the
            ' untrimmed " 8" because surrounding spaces are allowed by default.
            If campos.Length < 3 OrElse Not campos(1).Trim.EsNumero OrElse campos(2).Trim.Length <> 1 OrElse Not Short.TryParse(campos(2), dv) Then
                Response.CantidadLineasInvalidas += 1
            ElseIf String.IsNullOrWhiteSpace(campos(0)) Then
                Response.CantidadNombresInvalidos += 1
            Else
                Dim numero = campos(1).Trim
                Dim nombre = campos(0).Trim
                Dim ruc As RUCV2 = Nothing
                ' The new row is also put into the dictionary. A number repeated later in the file
                ' then updates this same entity instead of adding a second one.
                If Not registrados.TryGetValue(numero, ruc) Then
                    ruc = New RUCV2 With {.Numero = numero}
                    db.Add(ruc)
                    registrados(numero) = ruc
                ElseIf ruc.Nombre = nombre AndAlso ruc.DV = dv Then
                    Continue For
                End If
                ruc.Nombre = nombre
                ruc.DV = dv
                ' NumeroConDV is rebuilt on every change. For example, number 1234567 with digit 8
                ' gives "1234567-8".
                ruc.NumeroConDV = $"{numero}-{dv}"
                ' Additions and updates are counted alike.
                Response.CantidadCambios += 1
            End If
        Next
        ' One save for the whole file. An exception before it leaves the table unchanged.
        Await db.SaveChangesAsyncSync(sync)
        Response.Completed = True
    End Function

#Region "Binding"

    Public Sub New()
        Method = Function()
                     Return Client.ImportarRUCsV1(Me.Request)
                 End Function

        AsyncMethod = Function()
                          Return Task(Of RespuestaImportarRUCsV1).Factory.FromAsync(AddressOf Client.BeginImportarRUCsV1, AddressOf Client.EndImportarRUCsV1, Me.Request, Nothing)
                      End Function
    End Sub

    Public Overrides Property Method As Func(Of RespuestaImportarRUCsV1)

    Public Overrides Property AsyncMethod As Func(Of Task(Of RespuestaImportarRUCsV1))

#End Region

End Class

Public Class ImportarRUCsV1CompletedEventArgs
    Inherits AsyncCompletedEventArgs

    Private results As Object

    Public Sub New(results As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    Public ReadOnly Property Result As RespuestaImportarRUCsV1
        Get
            RaiseExceptionIfNecessary()
            Return CType(CType(results, Object())(0), RespuestaImportarRUCsV1)
        End Get
    End Property

End Class

#End Region
