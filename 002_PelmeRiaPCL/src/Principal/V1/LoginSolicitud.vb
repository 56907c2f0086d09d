' Handles a login request, either by forwarding it to a remote service or by checking the
' credentials directly against a MySQL database, and defines the reply it produces. Ejecutar picks
' the path from the configured connection. Procesar does the local check and issues a new session
' token. ConToken copies that token into DatosSolicitud before the reply is returned. Failures on
' either path go to the application's exception handler, which can ask for the whole request to be
' run again.
Namespace Principal.V1
    <Runtime.Serialization.DataContract>
    Public Class LoginSolicitud
        Inherits SolicitudServicio

        ''' <summary>
        ''' La contraseña encriptada para comprobar que concuerden
        ''' </summary>
        ''' <returns></returns>
        <Runtime.Serialization.DataMember(Order:=100)>
        Public Property PasswordEncoded As String

        ''' <summary>
        ''' The password is kept in its encoded form here and is decoded only when Procesar compares
        ''' it with a stored hash.
        ''' </summary>
        Public Sub New(passwordEncoded As String)
            Me.PasswordEncoded = passwordEncoded
        End Sub

        ''' <summary>
        ''' The request fields are checked in order before any connection is opened, so a missing
        ''' field is reported without touching the database. The sync flag is passed on to every
        ''' data call.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of LoginRespuesta)
            If DatosSolicitud Is Nothing Then
                Throw New ServiceModel.FaultException("No se han proporcionado los datos login")
            End If

            If DatosSolicitud.UsernameEncoded Is Nothing Then
                Throw New ServiceModel.FaultException("No se ha proporcionado el nombre del usuario")
            End If

            If PasswordEncoded Is Nothing Then
                Throw New ServiceModel.FaultException("No se ha proporcionado la contrasenia del usuario")
            End If

            Using BaseDatos As New MySql.Data.MySqlClient.MySqlConnection(PrincipalConfiguracion.Conexion)
                BaseDatos.Open()

                Try
                    Dim luserlist = Await Cliente.BuscarTodosAsync(BaseDatos, sync, Nothing, Nothing, Nothing)
                    ' Only clients with a stored hash can log in. The first of them is also needed
                    ' by the unknown-user branch below, which is why an empty list fails here.
                    Dim userlist = luserlist.Where(Function(list) list.PasswordHash IsNot Nothing).ToList()

                    If Not userlist.Any() Then
                        Throw New ServiceModel.FaultException("No existen usuarios en la base de datos")
                    End If

                    ' The username is decoded before it is compared. If several clients share the
                    ' same name, the first one returned is used.
                    Dim user = userlist.Where(Function(list) list.Username = DatosSolicitud.UsernameEncoded.Decode()).FirstOrDefault()

                    ' A BCrypt verification is run even when the name is unknown, so both failure
                    ' paths do similar work and both return the same message.
                    If user Is Nothing Then
                        '' Evitar ataques de tiempo
                        BCrypt.Net.BCrypt.EnhancedVerify(PasswordEncoded.Decode, userlist(0).PasswordHash)

                        Throw New ServiceModel.FaultException("Usuario o contrasenia invalido")
                    Else
                        If Not BCrypt.Net.BCrypt.EnhancedVerify(PasswordEncoded.Decode, user.PasswordHash) Then
                            Throw New ServiceModel.FaultException("Usuario o contrasenia invalido")
                        End If

                        ' The API key and the network password are each created once, on the first
                        ' successful login that finds them missing, and are saved straight away.
                        If user.APIKey.IsNullOrEmpty() Then
                            user.APIKey = Guid.NewGuid().ToString()
                            Await user.Guardar(BaseDatos, sync)
                        End If

                        If user.ContraseniaRedEncoded Is Nothing Then
                            user.GenerarContraseniaRed()
                            Await user.Guardar(BaseDatos, sync)
                        End If

                        ' Each successful login saves a new token with a fresh GUID. Its
                        ' last-access time starts equal to its creation time.
                        Dim token As New Token()
                        token.IDCliente = user.ID
                        token.GUID = Guid.NewGuid().ToString()
                        token.FechaHoraCreacion = DateTime.Now.FechaHora()
                        token.FechaHoraUltimoAcceso = token.FechaHoraCreacion

                        Await token.Guardar(BaseDatos, sync)
                        Return New LoginRespuesta(user, token.GUID)
                    End If

                Catch ex As Exception
                    Throw ex
                Finally
                    BaseDatos.Close()
                End Try
            End Using
        End Function

        ''' <summary>
        ''' The token goes into this request's DatosSolicitud, which on the caller's side is
        ''' Aplicacion.DatosSolicitud, so every later request sends it.
        ''' </summary>
        Private Function ConToken(pRespuesta As LoginRespuesta) As LoginRespuesta
            DatosSolicitud.Token = pRespuesta.Token
            Return pRespuesta
        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of LoginRespuesta)
            Dim excepcion As Exception
            Try
                ' A web address means the server does the processing. The request itself is sent
                ' through a channel, and the server's reply still passes through ConToken.
                If PrincipalConfiguracion.Conexion.EsDireccionWeb Then
                    If sync Then
                        Return ConToken(PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).Llamar(Function(canal) canal.Login(Me)))
                    Else
                        Return ConToken(Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, SegundosTimeout).LlamarAsync(Function(canal) canal.Login(Me)))
                    End If
                End If

                Await LogDetalle(sync, "Procesando solicitud")
                Return ConToken(Await Procesar(sync))
            Catch ex As Exception
                excepcion = ex
            End Try

            ' When the handler returns True, the whole request is retried by calling Ejecutar
            ' again. This repeats for as long as the handler keeps returning True.
            If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
                Return Await Ejecutar(sync)
            End If

            ' This is reached only when the handler declines a retry, so the caller gets a reply
            ' with no client and no token instead of an exception.
            Return New LoginRespuesta(Nothing, Nothing)
        End Function
    End Class

    ''' <summary>
    ''' On success this reply holds the logged-in client and its token; when a failure is not
    ''' retried, both are Nothing.
    ''' </summary>
    <Runtime.Serialization.DataContract>
    Public Class LoginRespuesta
        Inherits RespuestaServicio

        ''' <summary>
        ''' Cliente que fue logeado exitosamente
        ''' </summary>
        ''' <returns></returns>
        <Runtime.Serialization.DataMember(Order:=100)>
        Public Property Cliente As Cliente

        ''' <summary>
        ''' Token con el que se deberan realizar todas las solicitudes
        ''' </summary>
        ''' <returns></returns>
        <Runtime.Serialization.DataMember(Order:=101)>
        Public Property Token As String
        Public Sub New(cliente As Cliente, token As String)
            Me.Cliente = cliente
            Me.Token = token
        End Sub
    End Class
End Namespace
