' Base for requests carried as XML inside titled forms of an operation's solicitation and
' response. Agregar appends a serialized copy to the Solicitud. Asignar looks there for the answer
' with the same form title and identifier, lets the subclass take it in, runs the processors, and
' files the request's current state on the response side. Falta carries a rejection message; once
' it is set, the later steps are skipped.
Imports System.IO
Imports System.Text
Imports System.Runtime.Serialization
Imports System.ComponentModel

<DataContract> Public MustInherit Class PeticionV1(Of TPeticion As {PeticionV1(Of TPeticion)})
    Implements IPeticionV1
    <DataMember> Public Property Throwable As Boolean = True Implements IPeticionV1.Throwable
    Public Function ConThrowable(pThrowable As Boolean) As TPeticion
        Throwable = pThrowable
        Return Me
    End Function
    ''' <summary>
    ''' A non-Nothing value rejects the answer; as a data member, the message travels back with the
    ''' serialized request.
    ''' </summary>
    <DataMember> Public Property Falta As String

    ''' <summary>
    ''' Not a data member: processors never travel and run only on this instance, in the order they
    ''' were added.
    ''' </summary>
    Public Property ProcesadoresRespuesta As New List(Of Action(Of TPeticion))
    Public Function AgregarProcesador(pProcesadorRespuesta As Action(Of TPeticion)) As TPeticion
        ProcesadoresRespuesta.Add(pProcesadorRespuesta)
        Return Me
    End Function

    Function Serializar() As String
        Dim serializer = New DataContractSerializer(GetType(TPeticion))
        Using memoryStream As New MemoryStream
            Using reader As New StreamReader(memoryStream)
                serializer.WriteObject(memoryStream, Me)
                ' Rewinding is needed; otherwise the reader starts at the end and returns an empty
                ' string.
                memoryStream.Position = 0
                Serializar = reader.ReadToEnd
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The copy is built without running constructors or property initializers, so its
    ''' ProcesadoresRespuesta stays unset; Asignar reads only its data members.
    ''' </summary>
    Shared Function Deserializar(pXML As String) As TPeticion
        Dim serializer = New DataContractSerializer(GetType(TPeticion))
        Using memoryStream As New MemoryStream
            Dim byteArray = Encoding.UTF8.GetBytes(pXML)
            memoryStream.Write(byteArray, 0, byteArray.Length)
            memoryStream.Position = 0
            Deserializar = serializer.ReadObject(memoryStream)
        End Using
    End Function


    ''' <summary>
    ''' Earlier entries are never replaced: a request added twice leaves two containers, and Asignar
    ''' reads the last one.
    ''' </summary>
    Function Agregar(pOperacion As IOperacionV1) As TPeticion
        Dim formulario As FormularioV1 = pOperacion.Formulario
        If formulario Is Nothing Then
            formulario = New FormularioV1(Identificador)
        End If
        If pOperacion.Solicitud.Formularios Is Nothing Then pOperacion.Solicitud.Formularios = New List(Of FormularioV1)
        Dim formularioYaProcesado As FormularioV1 = pOperacion.Solicitud.Formularios.Where(Function(f) f.Titulo = formulario.Titulo).LastOrDefault
        If formularioYaProcesado Is Nothing Then
            formularioYaProcesado = New FormularioV1(formulario.Titulo)
            pOperacion.Solicitud.Formularios.Add(formularioYaProcesado)
        End If
        If formularioYaProcesado.Peticiones Is Nothing Then
            formularioYaProcesado.Peticiones = New List(Of ContenedorPeticionV1)
        End If
        formularioYaProcesado.Peticiones.Add(New ContenedorPeticionV1(GetType(TPeticion).Name, Identificador, Me.Serializar, Throwable))
        Return Me
    End Function

    Public Overridable ReadOnly Property Identificador As String Implements IPeticionV1.Identificador
        Get
            Return GetType(TPeticion).Name
        End Get
    End Property

    Function Asignar(pOperacion As IOperacionV1) As TPeticion
        Dim formulario As FormularioV1 = pOperacion.Formulario
        If formulario Is Nothing Then
            formulario = New FormularioV1(Identificador)
        End If

        Dim peticionProcesada As Boolean = False
        If pOperacion.Solicitud.Formularios IsNot Nothing Then
            Dim formularioYaProcesado As FormularioV1 = pOperacion.Solicitud.Formularios.Where(Function(f) f.Titulo = formulario.Titulo).LastOrDefault
            If formularioYaProcesado IsNot Nothing AndAlso formularioYaProcesado.Peticiones IsNot Nothing Then
                Dim peticionSolicitud As ContenedorPeticionV1 = formularioYaProcesado.Peticiones.Where(Function(p) p.Identificador = Identificador).LastOrDefault
                If peticionSolicitud IsNot Nothing Then
                    Dim peticionRespuesta As TPeticion = Deserializar(peticionSolicitud.Peticion)
                    peticionProcesada = True
                    ' PreprocesarRespuesta copies the answer and may set Falta; after that,
                    ' ProcesarRespuesta and each processor run only while Falta is still Nothing,
                    ' so a processor that sets it stops the rest.
                    PreprocesarRespuesta(peticionRespuesta)
                    If Falta Is Nothing Then
                        ProcesarRespuesta(peticionRespuesta)
                    End If
                    For Each procesadorRespuesta As Action(Of TPeticion) In ProcesadoresRespuesta
                        If Falta Is Nothing Then
                            procesadorRespuesta(Me)
                        End If
                    Next
                    If Falta IsNot Nothing AndAlso Throwable = False Then
                        pOperacion.Falta(Falta)
                    End If
                End If
            End If
        End If
        ' If no answer was found, the class name must be in the solicitation's implemented list,
        ' and a Nothing list also throws.
        If peticionProcesada = False Then
            If pOperacion.Solicitud.PeticionesImplementadas Is Nothing OrElse pOperacion.Solicitud.PeticionesImplementadas.Contains(Me.GetType.Name) = False Then
                Throw New FaltaV1(FaltaV1.CodigoFault.No_fue_implementado_la_peticion, $"Petición '{Me.GetType.Name}' no implementada por la aplicación. Intenta descargar una nueva versión de la aplicación.").CrearExcepcion
            End If
        End If

        Dim formularioRespuesta As FormularioV1 = Nothing
        If pOperacion.Respuesta.Formularios IsNot Nothing Then
            formularioRespuesta = pOperacion.Respuesta.Formularios.Where(Function(f) f.Titulo = formulario.Titulo).LastOrDefault
        End If

        ' The form is looked up in the response first, then among the operation's forms, and only
        ' then created from formulario, which keeps one form per title.
        If formularioRespuesta Is Nothing Then
            formularioRespuesta = pOperacion.Formularios.ConvertNullToEmptyList.Where(Function(f) f.Titulo = formulario.Titulo).LastOrDefault
            If formularioRespuesta Is Nothing Then
                formularioRespuesta = formulario
                pOperacion.Formularios.Add(formularioRespuesta)
            End If
            ' Only a request that still needs an answer (none found, or rejected) puts its form
            ' into the response; an accepted answer's form stays among the operation's forms.
            If peticionProcesada = False OrElse Falta IsNot Nothing Then
                If pOperacion.Respuesta.Formularios Is Nothing Then pOperacion.Respuesta.Formularios = New List(Of FormularioV1)
                pOperacion.Respuesta.Formularios.Add(formularioRespuesta)
            End If
        End If

        ' Serialized after the answer was applied, so the container holds the chosen values and
        ' any Falta message.
        formularioRespuesta.Peticiones.Add(New ContenedorPeticionV1(GetType(TPeticion).Name, Identificador, Me.Serializar, Throwable))
        Return Me
    End Function

    ''' <summary>
    ''' Assigns this request, then calls the operation's ProcesarPeticionesAsignadas.
    ''' </summary>
    Function Procesar(pOperacion As IOperacionV1) As TPeticion
        Dim retValue = Asignar(pOperacion)
        pOperacion.ProcesarPeticionesAsignadas()
        Return retValue
    End Function

    Public MustOverride Sub PreprocesarRespuesta(pPeticionRespuesta As TPeticion)
    Public MustOverride Sub ProcesarRespuesta(pPeticionRespuesta As TPeticion)
End Class
