' Defines a service operation that reads the non-excluded VersionHorizonArchivo rows, optionally
' limited to a set of version IDs, and projects them into its response. It also defines event
' arguments that unwrap an asynchronous result, a historic ZIP backup entity mapped with EF Core,
' and the base types that share an integer ID. The module of helpers at the end follows one
' pattern for every prompt. It builds a Peticion request, lets an optional modifier adjust it, and
' seeds it with the caller's current value. It then passes it to the operation through Asignar and
' writes the answer back into the ByRef argument, which it also returns.
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.IO
Imports System.ServiceModel.Description
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports Microsoft.EntityFrameworkCore

Public Class OperacionObtenerVersionHorizonArchivosEnActualizarViewV1
    Inherits PelmeRiaOperacionV1(Of SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1, RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1)

    ''' <summary>
    ''' Synchronous path: calls the service client with the Request held by the base class and
    ''' returns its response directly.
    ''' </summary>
    Public Overrides Property Method As Func(Of RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1) = Function() _
        Client.ObtenerVersionHorizonArchivosEnActualizarViewV1(Request)
    ''' <summary>
    ''' FromAsync wraps the client's Begin/End pair into a Task, passing Request as the begin
    ''' method's argument and Nothing as the state object.
    ''' </summary>
    Public Overrides Property AsyncMethod As Func(Of System.Threading.Tasks.Task(Of RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1)) = Function() _
        System.Threading.Tasks.Task(Of RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1).Factory.FromAsync(
            AddressOf Client.BeginObtenerVersionHorizonArchivosEnActualizarViewV1, AddressOf Client.EndObtenerVersionHorizonArchivosEnActualizarViewV1, Request, Nothing)

    ''' <summary>
    ''' The sync flag is only passed on to EnActualizarViewV1, which decides how the query is
    ''' materialized.
    ''' </summary>
    Public Overrides Async Function ProcessAsync(sync As Boolean, db As PelmeRiaPCLDBContext) As Task
        Dim q = (From c In db.VersionHorizonArchivo Select c)

        ' Rows whose EsExcluido flag is anything other than 0 are never returned.
        q = q.Where(Function(c) c.EsExcluido = 0)

        ' A Nothing list means no ID filter at all, while an empty list makes Contains false for
        ' every row and yields an empty result.
        If Request.IDVersionHorizonList IsNot Nothing _
            Then q = q.Where(Function(c) Request.IDVersionHorizonList.Contains(c.IDVersionHorizon))

        ' Completed is set only after the query has returned, so if the query throws, the response
        ' is not marked complete.
        Response.VersionHorizonArchivoList = Await q.EnActualizarViewV1(sync)
        Response.Completed = True
    End Function
End Class
''' <summary>
''' Completion arguments for the event-based asynchronous pattern that carry the raw results array
''' of the operation.
''' </summary>
Public Class ObtenerVersionHorizonArchivosEnActualizarViewV1CompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    ''' <summary>
    ''' results is expected to be an Object array whose element 0 is the response; the Result
    ''' property depends on that shape.
    ''' </summary>
    Public Sub New(ByVal results As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    Public ReadOnly Property Result() As RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1
        Get
            ' Throws when the operation failed or was cancelled, so callers never read a result
            ' from a failed call.
            Me.RaiseExceptionIfNecessary
            Return CType(CType(Me.results, Object())(0),RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1)
        End Get
    End Property
    ''' <summary>
    ''' Raw results as received by the constructor; they are cast only when Result is read.
    ''' </summary>
    Private results As Object
End Class

''' <summary>
''' Backup ZIP Historic Version Created from Horizon File
''' </summary>
Public Class ZipHistorico
    Inherits PelmeRiaPCLBaseModel

    ''' <summary>
    ''' Returns this entity's table as Object so that code working with the base class can reach it
    ''' without knowing the concrete type.
    ''' </summary>
    Public Overrides Function DBSet(db As PelmeRiaPCLDBContext) As Object
        Return db.ZipHistorico
    End Function

    ''' <summary>
    ''' Zip File Name
    ''' </summary>
    Public Property Nombre As String
    ''' <summary>
    ''' Zip Backup File Creation Date and Time
    ''' </summary>
    Public Property FechaHora As Date
    ''' <summary>
    ''' Zip File Checksum
    ''' </summary>
    Public Property Checksum As String
    ''' <summary>
    ''' Zip file Size in Kilobytes
    ''' </summary>
    Public Property TamanioKB As Integer
    ''' <summary>
    ''' Is Full Backup
    ''' </summary>
    Public Property EsCompleto As Int16
    ''' <summary>
    ''' Horizon File Zip Versions
    ''' </summary>
    Public Property UnidadControlHistoricoList As New List(Of UnidadControlHistorico)

    ''' <summary>
    ''' ToString in the base class uses this value, so a row named "backup.zip" with ID 5 prints as
    ''' "backup.zip (ID 5)".
    ''' </summary>
    Public Overrides ReadOnly Property Display As String
        Get
            Return Nombre
        End Get
    End Property

    ''' <summary>
    ''' Maps the entity to table "ziphistorico" and applies the shared base columns. It also sets up
    ''' a one-to-many link where each UnidadControlHistorico points back through IDZipHistorico.
    ''' </summary>
    Public Shared Sub Map(modelBuilder As ModelBuilder)
        With modelBuilder.Entity(Of ZipHistorico)
            .ToTable("ziphistorico")
            Call .MapBaseModelProperties
            .HasMany(Function(x) x.UnidadControlHistoricoList).WithOne(Function(x) x.ZipHistorico).HasForeignKey(Function(x) x.IDZipHistorico)
        End With
    End Sub

End Class
''' <summary>
''' Provides common property of entities in this database
''' </summary>
Public MustInherit Class PelmeRiaPCLBaseModel
    Implements IID, IRStatus, IFHModificacion
    ''' <summary>
    ''' Combines the subclass's Display text with the key, for example Display "A" and ID 3 give "A
    ''' (ID 3)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0} (ID {1})", Display, ID)
    End Function
    ''' <summary>
    ''' Each entity returns its own table from the given context.
    ''' </summary>
    Public MustOverride Function DBSet(db As PelmeRiaPCLDBContext) As Object
    ''' <summary>
    ''' Short human-readable label for the record, used by ToString.
    ''' </summary>
    Public MustOverride ReadOnly Property Display As String
    ''' <summary>
    ''' Primary Key
    ''' </summary>
    Public Property ID As Integer Implements IID.ID
    ''' <summary>
    ''' Register Status
    ''' </summary>
    Public Property RStatus As Short = 1 Implements IRStatus.RStatus
    ''' <summary>
    ''' Date and Time Created
    ''' </summary>
    Public Property FH_Creacion As Date = Now
    ''' <summary>
    ''' Date and Time Last Modified
    ''' </summary>
    Public Property FH_Modificacion As Date? Implements IFHModificacion.FHModificacion
End Class
''' <summary>
''' Provides common property of view models in this database
''' </summary>
Public Class PelmeRiaPCLBaseViewModel
    Implements IID
    ''' <summary>
    ''' Identificador principal
    ''' </summary>
    <Display(Order:=-1)>
    <DataMember(Order:=0)>
    Public Property ID As Integer Implements IID.ID
End Class
''' <summary>
''' Datos transferidos
''' </summary>
<DataContract>
Public Class PelmeRiaPCLDTOV1
    Implements IID
    ''' <summary>
    ''' Identificador principal
    ''' </summary>
    <Display(Order:=-1)>
    <DataMember>
    Public Property ID As Integer Implements IID.ID
End Class
''' <summary>
''' Funciones que crean un <see cref="PeticionV1"/> para una operación
''' </summary>
Public Module OperacionesExtensionesV1
    ''' <summary>
    ''' Crea solicitud de verificación
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionCheck(pOperacion As IOperacionV1, ByVal pPrompt As String) As PeticionCheckV1
        Return New PeticionCheckV1(pPrompt)
    End Function
    ''' <summary>
    ''' Crea solicitud de fecha
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionFecha(pOperacion As IOperacionV1, ByVal pPrompt As String) As PeticionFechaV1
        Return New PeticionFechaV1(pPrompt)
    End Function
    ''' <summary>
    ''' Pide Fecha
    ''' </summary>
    Sub PedirFecha(ByRef pFecha As Date, pOperacion As IOperacionV1, ByVal pPrompt As String, Optional pModificadores As Action(Of PeticionFechaV1) = Nothing)
        ' The request is seeded with the current pFecha so that the existing value is offered
        ' first.
        Dim mPeticion = PeticionFecha(pOperacion, pPrompt)
        If pModificadores IsNot Nothing Then Call pModificadores(mPeticion)
        ' A missing answer turns into the default Date value before it is merged into pFecha
        ' through ConFecha.
        pFecha = pFecha.ConFecha(mPeticion.ConFecha(pFecha).Asignar(pOperacion).Fecha.GetValueOrDefault())
    End Sub
    ''' <summary>
    ''' Crea solicitud de hora
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionHora(pOperacion As IOperacionV1, ByVal pPrompt As String) As PeticionHoraV1
        Return New PeticionHoraV1(pPrompt)
    End Function
    ''' <summary>
    ''' Pide Hora
    ''' </summary>
    Sub PedirHora(ByRef pHora As Date, pOperacion As IOperacionV1, ByVal pPrompt As String, Optional pModificadores As Action(Of PeticionHoraV1) = Nothing)
        ' Same flow as PedirFecha, but for the time part.
        Dim mPeticion = PeticionHora(pOperacion, pPrompt)
        If pModificadores IsNot Nothing Then Call pModificadores(mPeticion)
        ' The answered time is merged back into pHora through ConHora; a missing answer merges the
        ' default Date value instead.
        pHora = pHora.ConHora(mPeticion.ConHora(pHora).Asignar(pOperacion).Hora.GetValueOrDefault())
    End Sub
    ''' <summary>
    ''' Crea solicitud de mensaje
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionMensaje(pOperacion As IOperacionV1, ByVal pMensaje As String) As PeticionMensajeV1
        Return New PeticionMensajeV1(pMensaje)
    End Function
    ''' <summary>
    ''' Crea solicitud de ingreso de número decimal
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionNumero(pOperacion As IOperacionV1, ByVal pPrompt As String, Optional pPreset As PeticionNumeroV1.Preset = PeticionNumeroV1.Preset.EnteroPositivoObligatorio) As PeticionNumeroV1
        Return New PeticionNumeroV1(pPrompt, pPreset)
    End Function
    ''' <summary>
    ''' Pide Número
    ''' </summary>
    Function Pedir(ByRef pNumero As Decimal, pOperacion As IOperacionV1, ByVal pPrompt As String, Optional pPreset As PeticionNumeroV1.Preset = PeticionNumeroV1.Preset.EnteroPositivoObligatorio, Optional pModificadores As Action(Of PeticionNumeroV1) = Nothing) As Decimal
        ' The request is always built with EnteroPositivoObligatorio and then switched to pPreset.
        ' The modifiers run afterwards, so they can override anything the preset set.
        Dim mPeticion = PeticionNumero(pOperacion, pPrompt, PeticionNumeroV1.Preset.EnteroPositivoObligatorio).ConPreset(pPreset)
        If pModificadores IsNot Nothing Then Call pModificadores(mPeticion)
        ' If no number comes back, pNumero becomes 0.
        pNumero = mPeticion.ConNumero(pNumero).Asignar(pOperacion).Numero.GetValueOrDefault()
        Return pNumero
    End Function
    ''' <summary>
    ''' Pide Número
    ''' </summary>
    Function Pedir(ByRef pNumero As Integer, pOperacion As IOperacionV1, ByVal pPrompt As String, Optional pPreset As PeticionNumeroV1.Preset = PeticionNumeroV1.Preset.EnteroPositivoObligatorio, Optional pModificadores As Action(Of PeticionNumeroV1) = Nothing) As Integer
        ' Round-trips through the Decimal overload. CInt rounds halves to even (2.5 becomes 2, 3.5
        ' becomes 4) and throws OverflowException outside the Integer range.
        pNumero = CInt(Pedir(CDec(pNumero), pOperacion, pPrompt, pPreset, pModificadores))
        Return pNumero
    End Function
    <Runtime.CompilerServices.Extension>
    Function PeticionOpciones(pOperacion As IOperacionV1) As PeticionOpcionesV1
        ' Creates an options request with no prompt text.
        Return New PeticionOpcionesV1
    End Function
    ''' <summary>
    ''' Crea solicitud de selección de texto
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionSeleccionarTextos(pOperacion As IOperacionV1, pPrompt As String, pOpciones As IEnumerable(Of String), Optional pPreset As PeticionSeleccionarTextosV1.Preset = PeticionSeleccionarTextosV1.Preset.Predeterminado) As PeticionSeleccionarTextosV1
        Return New PeticionSeleccionarTextosV1(pPrompt, pOpciones)
    End Function
    ''' <summary>
    ''' Pide Selección de Textos
    ''' </summary>
    Function PedirLista(Of T)(pObjetos As List(Of T), pOperacion As IOperacionV1, pPrompt As String, Optional pPreset As PeticionSeleccionarTextosV1.Preset = PeticionSeleccionarTextosV1.Preset.Predeterminado, Optional pPropiedadTexto As Func(Of T, String) = Nothing, Optional pModificadores As Action(Of PeticionSeleccionarTextosV1) = Nothing) As List(Of T)
        ' Starting from Nothing means no item is preselected.
        Dim ObjetosSeleccionados As List(Of T) = Nothing
        Return PedirLista(ObjetosSeleccionados, pOperacion, pObjetos, pPrompt, pPreset, pPropiedadTexto, pModificadores)
    End Function
    ''' <summary>
    ''' Pide Selección de Textos
    ''' </summary>
    Function PedirLista(Of T)(ByRef pObjetosSeleccionados As List(Of T), pOperacion As IOperacionV1, pObjetos As List(Of T), pPrompt As String, Optional pPreset As PeticionSeleccionarTextosV1.Preset = PeticionSeleccionarTextosV1.Preset.Predeterminado, Optional pPropiedadTexto As Func(Of T, String) = Nothing, Optional pModificadores As Action(Of PeticionSeleccionarTextosV1) = Nothing) As List(Of T)
        ' Without a text selector, each object is shown by its string form, and a Nothing element
        ' shows as an empty string.
        If pPropiedadTexto Is Nothing Then pPropiedadTexto = Function(list) $"{list}"
        Dim Texto = (From list In pObjetos Select pPropiedadTexto(list)).ToList
        Dim TextosSeleccionados As New List(Of String)
        ' Previously selected objects are turned into their texts so the request can preselect
        ' them.
        If pObjetosSeleccionados IsNot Nothing Then TextosSeleccionados = (From list In pObjetosSeleccionados Select pPropiedadTexto(list)).ToList
        ' Unlike PeticionSeleccionarTextos on its own, this applies pPreset to the request.
        Dim Peticion = PeticionSeleccionarTextos(pOperacion, pPrompt, Texto).ConPreset(pPreset)
        If pModificadores IsNot Nothing Then Call pModificadores(Peticion)
        TextosSeleccionados = Peticion.ConTextos(TextosSeleccionados).Asignar(pOperacion).Textos
        ' Objects are matched back by text and keep the order of pObjetos, not the order of
        ' selection. If two objects share the text "x" and "x" is chosen, both are returned.
        pObjetosSeleccionados = (From list In pObjetos Where TextosSeleccionados.Contains(pPropiedadTexto(list))).ToList
        Return pObjetosSeleccionados
    End Function
    ''' <summary>
    ''' Crea solicitud de selección de texto
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionSeleccionarTexto(pOperacion As IOperacionV1, pPrompt As String, pOpciones As IEnumerable(Of String)) As PeticionSeleccionarTextoV1
        Return New PeticionSeleccionarTextoV1(pPrompt, pOpciones)
    End Function
    ''' <summary>
    ''' Pide Selección de Texto
    ''' </summary>
    Function Pedir(pOpciones As List(Of String), pOperacion As IOperacionV1, pPrompt As String, Optional pModificadores As Action(Of PeticionSeleccionarTextoV1) = Nothing) As String
        Dim mPeticion = PeticionSeleccionarTexto(pOperacion, pPrompt, pOpciones)
        If pModificadores IsNot Nothing Then Call pModificadores(mPeticion)
        ' Seeding with an empty string means no option starts selected.
        Return mPeticion.ConTexto("").Asignar(pOperacion).Texto
    End Function
    ''' <summary>
    ''' Pide Selección de Objeto
    ''' </summary>
    Function Pedir(Of T)(pObjetos As List(Of T), pOperacion As IOperacionV1, pPrompt As String, Optional pPropiedadTexto As Func(Of T, String) = Nothing, Optional pModificadores As Action(Of PeticionSeleccionarTextoV1) = Nothing) As T
        Dim ObjetoSeleccionado As T = Nothing
        Return Pedir(ObjetoSeleccionado, pOperacion, pObjetos, pPrompt, pPropiedadTexto, pModificadores)
    End Function
    ''' <summary>
    ''' Pide Selección de Objeto
    ''' </summary>
    Function Pedir(Of T)(ByRef pObjetoSeleccionado As T, pOperacion As IOperacionV1, pObjetos As List(Of T), pPrompt As String, Optional pPropiedadTexto As Func(Of T, String) = Nothing, Optional pModificadores As Action(Of PeticionSeleccionarTextoV1) = Nothing) As T
        ' Same default text selector as PedirLista, so objects without a custom selector are
        ' listed by their string form.
        If pPropiedadTexto Is Nothing Then pPropiedadTexto = Function(list) $"{list}"
        Dim Texto = (From list In pObjetos Select pPropiedadTexto(list)).ToList
        Dim TextoSeleccionado As String = Nothing
        ' Preselection works only when the current object is not Nothing, otherwise the request
        ' starts with no text.
        If pObjetoSeleccionado IsNot Nothing Then TextoSeleccionado = pPropiedadTexto(pObjetoSeleccionado)
        Dim mPeticion = PeticionSeleccionarTexto(pOperacion, pPrompt, Texto)
        If pModificadores IsNot Nothing Then Call pModificadores(mPeticion)
        TextoSeleccionado = mPeticion.ConTexto(TextoSeleccionado).Asignar(pOperacion).Texto
        ' The first object whose text equals the answer is returned. Duplicate texts always
        ' resolve to the earliest one, and no match gives the default of T.
        pObjetoSeleccionado = (From c In pObjetos Where pPropiedadTexto(c) = TextoSeleccionado).FirstOrDefault
        Return pObjetoSeleccionado
    End Function
    ''' <summary>
    ''' Agrega o suma al texto en una lista de sugerencias de texto
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function Agregar(pSugerencias As List(Of SugerenciaTextoV1), pTexto As String) As List(Of SugerenciaTextoV1)
        ' Looks for an existing suggestion with exactly this text, so repeated texts build up one
        ' entry instead of duplicates.
        Dim mSugerencia = (From list In pSugerencias Where list.Texto = pTexto).FirstOrDefault
        If mSugerencia Is Nothing Then
            mSugerencia = New SugerenciaTextoV1
            mSugerencia.Texto = pTexto
            pSugerencias.Add(mSugerencia)
        End If
        ' Weight counts occurrences: adding "a" twice yields one entry whose Weight went up by 2.
        mSugerencia.Weight += 1
        ' Returns the same list instance, so calls can be chained.
        Return pSugerencias
    End Function
    ''' <summary>
    ''' Crea solicitud de ingreso de texto
    ''' </summary>
    <Runtime.CompilerServices.Extension>
    Function PeticionTexto(pOperacion As IOperacionV1, ByVal pPrompt As String, Optional pPreset As PeticionTextoV1.Preset = PeticionTextoV1.Preset.AgrandarObligatorio) As PeticionTextoV1
        Return New PeticionTextoV1(pPrompt, pPreset)
    End Function
    ''' <summary>
    ''' Pide texto
    ''' </summary>
    Function Pedir(ByRef pTexto As String, pOperacion As IOperacionV1, ByVal pPrompt As String, Optional pPreset As PeticionTextoV1.Preset = PeticionTextoV1.Preset.AgrandarObligatorio, Optional pModificadores As Action(Of PeticionTextoV1) = Nothing) As String
        ' Same preset handling as the number prompt: built with AgrandarObligatorio, switched to
        ' pPreset, then adjusted by the modifiers.
        Dim mPeticion = PeticionTexto(pOperacion, pPrompt, PeticionTextoV1.Preset.AgrandarObligatorio).ConPreset(pPreset)
        If pModificadores IsNot Nothing Then Call pModificadores(mPeticion)
        ' Whatever text the request ends up with replaces pTexto, even if that text is Nothing.
        pTexto = mPeticion.ConTexto(pTexto).Asignar(pOperacion).Texto
        Return pTexto
    End Function
End Module
