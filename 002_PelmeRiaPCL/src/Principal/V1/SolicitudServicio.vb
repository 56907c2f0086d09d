' Base class for service requests: it carries the request data taken from Aplicacion, resolves the
' exception handler and connection string, authenticates callers by token or API key against
' MySQL, and writes log entries stamped with who made the request. Per-instance values for the
' handler and connection win over the application-wide ones. Autenticar and
' AutenticarAPIKeyRalraLorService store the found Cliente or APIKey on the instance, and CrearLog
' reads them back. So a log written after authentication carries the client and key identifiers,
' and one written before it does not. Under DataContract serialization only DatosSolicitud is
' sent, because it is the only DataMember.
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Json
Imports System.ServiceModel

Namespace Principal.V1
    <DataContract>
    Public MustInherit Class SolicitudServicio

#Region "Propiedades y mensajes"

        ''' <summary>
        ''' Every derived request starts with the application-wide DatosSolicitud, which Autenticar,
        ''' the API key checks and CrearLog all read later.
        ''' </summary>
        Protected Sub New()
            DatosSolicitud = Aplicacion.DatosSolicitud
        End Sub

        ''' <summary>
        ''' This is the only member marked for serialization, so the remaining properties stay local
        ''' to the instance.
        ''' </summary>
        <DataMember(Order:=0)>
        Public Property DatosSolicitud As DatosSolicitud

        Public Property SegundosTimeout As Integer?

        Public Property ExcepcionHandler As Func(Of SolicitudServicio, Exception, Boolean, Task(Of Boolean))
        ''' <summary>
        ''' Resolution order is this instance's handler first, then Aplicacion.ExcepcionHandler; if
        ''' neither is set, a FaultException is raised instead of returning Nothing.
        ''' </summary>
        Public Function ObtenerExcepcionHandler() As Func(Of SolicitudServicio, Exception, Boolean, Task(Of Boolean))
            If (Me.ExcepcionHandler IsNot Nothing) Then Return Me.ExcepcionHandler
            If (Aplicacion.ExcepcionHandler Is Nothing) Then Throw New FaultException(New FaultReason("ExcepcionHandler no definido"), Nothing, "")
            Return Aplicacion.ExcepcionHandler
        End Function

        Public Const SUBSTRING_CONFIRMACION As String = "Mensaje sin confirmacion: "

        ''' <summary>
        ''' These are the FaultReason texts used by the authentication and API key checks below.
        ''' </summary>
        Public Const ERROR_AUTENTICAR As String = "El token de login es faltante, invalido o expirado."
        Public Const ERROR_API_KEY As String = "El clave API es faltante, invalido o expirado."
        Public Const ERROR_API_KEY_TIPO_INCORRECTO As String = "El clave API proporcionado no cuenta con los permisos necesarios."
        Public Const ERROR_SERVIDOR As String = "Ha ocurrido un error inesperado en el servidor."
        Public Const ERROR_NO_AUTORIZADO As String = "Su usuario no cuenta con los permisos necesarios para realizar la accion."

        Public Property Cliente As Cliente
        Public Property APIKey As RalraLorAPIKey

        Public Property Conexion As String
        ''' <summary>
        ''' Uses the same fallback as ObtenerExcepcionHandler: the instance value, then
        ''' PrincipalConfiguracion.Conexion, else a FaultException.
        ''' </summary>
        Public Function ObtenerConexion() As String
            If (Me.Conexion IsNot Nothing) Then Return Me.Conexion
            If (PrincipalConfiguracion.Conexion Is Nothing) Then Throw New FaultException(New FaultReason("Configuración de acceso no definida"), Nothing, "")
            Return PrincipalConfiguracion.Conexion
        End Function

#End Region

#Region "Log"

        ''' <summary>
        ''' Each optional field is filled only when its source is present. For example, a request
        ''' that was never authenticated yields a log with just the time, the concrete subclass's
        ''' full type name and any decoded device or user name.
        ''' </summary>
        Public Function CrearLog() As Log
            Dim nuevoLog As New Log
            nuevoLog.FechaHora = Date.Now
            nuevoLog.NombreSolicitud = Me.GetType.FullName
            If (Me.DatosSolicitud IsNot Nothing) Then
                If (Me.DatosSolicitud.NombreDispositivoEncoded IsNot Nothing) Then nuevoLog.NombreDispositivo = Me.DatosSolicitud.NombreDispositivoEncoded.Decode
                If (Me.DatosSolicitud.UsernameEncoded IsNot Nothing) Then nuevoLog.Username = Me.DatosSolicitud.UsernameEncoded.Decode
            End If
            If (Me.Cliente IsNot Nothing) Then
                nuevoLog.IDCliente = Me.Cliente.ID
            End If
            If (Me.APIKey IsNot Nothing) Then
                nuevoLog.NombreAPIKey = Me.APIKey.Nombre
                nuevoLog.IDAPIKey = Me.APIKey.ID
            End If

            Return nuevoLog
        End Function

#End Region

#Region "Autenticacion"

        ''' <summary>
        ''' Looks up the token by its exact value and takes the first match, then loads the client
        ''' by that token's IDCliente. A token with no matching client row leaves Cliente as Nothing
        ''' and returns it without error. The sync flag is passed straight through to both lookups.
        ''' </summary>
        Public Async Function Autenticar(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean) As Task(Of Cliente)
            If (Me.DatosSolicitud Is Nothing OrElse Me.DatosSolicitud.Token Is Nothing) Then Throw New FaultException(New FaultReason(ERROR_AUTENTICAR), Nothing, "")
            Dim tokenEncontrado As Token = (Await Token.BuscarTodos(cn, sync, Nothing, {Me.DatosSolicitud.Token})).FirstOrDefault
            If (tokenEncontrado Is Nothing) Then Throw New FaultException(New FaultReason(ERROR_AUTENTICAR), Nothing, "")
            Dim clienteEncontrado As Cliente = (Await Cliente.BuscarTodosAsync(cn, sync, {tokenEncontrado.IDCliente}, Nothing, Nothing)).FirstOrDefault
            Me.Cliente = clienteEncontrado
            Return Me.Cliente
        End Function

        Public Async Function AutenticarAdministrador(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean) As Task(Of Cliente)
            ' Autenticar already throws for a missing or unknown token, so only a missing client
            ' or a non-admin client can fail here.
            Me.Cliente = Await Me.Autenticar(cn, sync)
            ' Besides a missing client, only eBinario.No is rejected; any other value lets the
            ' caller through as an administrator.
            If (Me.Cliente Is Nothing OrElse Me.Cliente.EsAdministrador = eBinario.No) Then Throw New FaultException(New FaultReason(ERROR_NO_AUTORIZADO), Nothing, "")
            Return Me.Cliente
        End Function

#End Region

#Region "APIKeys"

        Public Async Function PrevalidarAPIKey(sync As Boolean) As Task
            ' Only checks that a key was supplied; it does not query the database.
            If (Me.DatosSolicitud Is Nothing OrElse Me.DatosSolicitud.APIKey Is Nothing) Then Throw New FaultException(New FaultReason(ERROR_API_KEY), Nothing, "")
        End Function

        Public Async Function AutenticarAPIKeyRalraLorService(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean) As Task(Of RalraLorAPIKey)
            If (Me.DatosSolicitud Is Nothing OrElse Me.DatosSolicitud.APIKey Is Nothing) Then Throw New FaultException(New FaultReason(ERROR_API_KEY), Nothing, "")
            ' The supplied key goes in the fifth search argument, and the first result wins.
            Dim apiKeyEncontrada As RalraLorAPIKey = (Await RalraLorAPIKey.BuscarTodos(cn, sync, Nothing, Nothing, Me.DatosSolicitud.APIKey)).FirstOrDefault
            If (apiKeyEncontrada Is Nothing) Then Throw New FaultException(New FaultReason(ERROR_API_KEY), Nothing, "")
            ' A key that exists but has no APIKeyRalraLor gets its own message, so callers can tell
            ' a wrong key type from a missing one.
            If (apiKeyEncontrada.APIKeyRalraLor Is Nothing) Then Throw New FaultException(New FaultReason(ERROR_API_KEY_TIPO_INCORRECTO), Nothing, "")
            ' Stored so that later log entries carry the key's name and ID.
            Me.APIKey = apiKeyEncontrada
            Return Me.APIKey
        End Function

#End Region

#Region "Log helpers"

        ''' <summary>
        ''' Each Try variant discards any exception from its logging call, so a logging failure
        ''' never reaches the caller; the plain variants let it propagate.
        ''' </summary>
        Public Async Function TryLogDetalle(sync As Boolean, pDescripcion As String) As Task
            Try
                Await LogDetalle(sync, pDescripcion)
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' All four log methods share one pattern: build the entry with CrearLog, set the level and
        ''' description, then save it through GuardarSolicitud with the caller's sync flag.
        ''' </summary>
        Public Async Function LogDetalle(sync As Boolean, pDescripcion As String) As Task
            Dim nuevoLog As Log = CrearLog()
            nuevoLog.Nivel = Log.NivelLog.Detalle
            nuevoLog.Descripcion = pDescripcion
            Await nuevoLog.GuardarSolicitud.Ejecutar(sync)
        End Function

        Public Async Function TryLogInformacion(sync As Boolean, pDescripcion As String) As Task
            Try
                Await LogInformacion(sync, pDescripcion)
            Catch ex As Exception

            End Try
        End Function

        Public Async Function LogInformacion(sync As Boolean, pDescripcion As String) As Task
            Dim nuevoLog As Log = CrearLog()
            nuevoLog.Nivel = Log.NivelLog.Informacion
            nuevoLog.Descripcion = pDescripcion
            Await nuevoLog.GuardarSolicitud.Ejecutar(sync)
        End Function

        Public Async Function TryLogAdvertencia(sync As Boolean, pDescripcion As String) As Task
            Try
                Await LogAdvertencia(sync, pDescripcion)
            Catch ex As Exception

            End Try
        End Function

        Public Async Function LogAdvertencia(sync As Boolean, pDescripcion As String) As Task
            Dim nuevoLog As Log = CrearLog()
            nuevoLog.Nivel = Log.NivelLog.Advertencia
            nuevoLog.Descripcion = pDescripcion
            Await nuevoLog.GuardarSolicitud.Ejecutar(sync)
        End Function

        ''' <summary>
        ''' When no description is passed, the generic unexpected-error text is used.
        ''' </summary>
        Public Async Function TryLogExcepcion(sync As Boolean, pExcepcion As Exception, Optional pDescripcion As String = "Ocurrió un error inesperado") As Task
            Try
                Await LogExcepcion(sync, pExcepcion, pDescripcion)
            Catch ex As Exception

            End Try
        End Function

        Public Async Function LogExcepcion(sync As Boolean, pExcepcion As Exception, Optional pDescripcion As String = "Ocurrió un error inesperado") As Task
            Dim nuevoLog As Log = CrearLog()
            nuevoLog.Nivel = Log.NivelLog.Excepcion
            nuevoLog.Descripcion = pDescripcion
            ' Interpolation stores the exception's ToString text, which includes its type, message
            ' and stack trace, and yields an empty string if pExcepcion is Nothing.
            nuevoLog.Excepcion = $"{pExcepcion}"
            Await nuevoLog.GuardarSolicitud.Ejecutar(sync)
        End Function

#End Region

    End Class
End Namespace
