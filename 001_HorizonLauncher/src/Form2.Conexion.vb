' Loads the launcher's startup data from a MySQL database and a remote service into the shared
' HorizonLauncherAplicacion instance, then starts the update step. The one async method reads the
' API key, version id, minimum version and recent changelog through separate short-lived
' connections. It also starts two service requests that run while those later queries execute. The
' service results are awaited only after the database reads, and the folder, program and file
' lists are stored before Actualizar is called. The version id must be stored before the second
' request is built, because that request's list is made from it.
Imports System.Net.Http
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports PelmeRia.PCL
Imports Microsoft.VisualBasic.ApplicationServices
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json.Linq

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pMensaje receives progress text for some steps, while other steps report through
    ''' MostrarEstado instead.
    ''' </summary>
    Private Async Function AplicarConexion(pMensaje As Action(Of String)) As Task

        ' The placeholder order differs from the argument order, so database takes
        ' BaseDatosPrincipal (index 2), uid takes UsuarioBD (index 3) and pwd takes ContraseniaBD
        ' (index 4).
        Dim conn As String = String.Format("server={0};port={1};uid={3};pwd={4};database={2}", My.Settings.Servidor, My.Settings.Puerto, My.Settings.BaseDatosPrincipal, My.Settings.UsuarioBD, My.Settings.ContraseniaBD)

        pMensaje.Invoke("Leyendo API Key ...")

        Try
            Using mysqlConn As New MySqlConnection(conn)
                mysqlConn.Open()
                Dim mysqlCommand As MySqlCommand

                mysqlCommand = mysqlConn.CreateCommand()
                mysqlCommand.CommandText = "select APIKeyPelmeRiaServicios from opcionessistema"
                ' The 3-second timeout applies only to this first query; the later commands keep
                ' the driver default.
                mysqlCommand.CommandTimeout = 3
                ' ExecuteScalar returns the first column of the first row, so with several rows in
                ' opcionessistema only the first one is used.
                HorizonLauncherAplicacion.Instance.APIKey = mysqlCommand.ExecuteScalar()
                mysqlConn.Close()
            End Using
        Catch ex As MySql.Data.MySqlClient.MySqlException
            ' The branches match the driver's exact message text, so a reworded or localized
            ' message falls through to the plain rethrow.
            If ex.Message = "Unable to connect to any of the specified MySQL hosts." Then
                Throw PelmeRiaPCLExtensions.FaultException("Problema con la conexión al servidor")
            ElseIf ex.Message.Contains($"Access denied for user '{My.Settings.UsuarioBD}'") Then
                Throw PelmeRiaPCLExtensions.FaultException("Base de datos no existe o permisos insuficientes")
            ElseIf ex.Message = "Table 'horizon.opcionessistema' doesn't exist" Then
                Throw PelmeRiaPCLExtensions.FaultException("Base de datos incompleto")
            Else
                ' A bare Throw rethrows the original MySqlException with its stack trace intact;
                ' non-MySQL exceptions are not caught at all.
                Throw
            End If
        End Try

        Dim solicitud As SolicitudObtenerInformacionesActualizarViewV1 = New SolicitudObtenerInformacionesActualizarViewV1()


        ' The request is started but not awaited, so it runs while the following queries execute;
        ' its result is awaited further down.
        Dim operacion As ServiceOperation(Of SolicitudObtenerInformacionesActualizarViewV1, RespuestaObtenerInformacionesActualizarViewV1) = solicitud.Operacion().WithConnection(My.Settings.ServicioPelmeRia).AddHorizonLauncherPromptHandlers(Me)
        Dim obtenerFechaVencimientoTask As Task(Of RespuestaObtenerInformacionesActualizarViewV1) = operacion.ExecuteAsync()


        MostrarEstado("Leyendo ID Versión ...")
        ' This query and the ones after it sit outside the Try, so their MySQL errors reach the
        ' caller untranslated.
        Using mysqlConn As New MySqlConnection(conn)

            mysqlConn.Open()
            Dim mysqlCommand As MySqlCommand

            mysqlCommand = mysqlConn.CreateCommand()
            mysqlCommand.CommandText = "select IDVersionHorizon from opcionessistema"
            HorizonLauncherAplicacion.Instance.IDVersionHorizon = mysqlCommand.ExecuteScalar()
            mysqlConn.Close()
        End Using

        Dim requestVersion As New SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1()
        ' Wraps the single stored version id in a one-element list, as the request expects.
        requestVersion.IDVersionHorizonList = {HorizonLauncherAplicacion.Instance.IDVersionHorizon}.ToList()
        ' Unlike the first operation, this one is built without WithConnection.
        Dim opVersion As ServiceOperation(Of SolicitudObtenerVersionHorizonArchivosEnActualizarViewV1, RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1) = requestVersion.Operacion.AddHorizonLauncherPromptHandlers(Me)
        Dim obtenerVersionHorizonArchivosEnActualizar As Task(Of RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1) = opVersion.ExecuteAsync()


        MostrarEstado("Leyendo Versión ...")
        Using mysqlConn As New MySqlConnection(conn)

            mysqlConn.Open()
            Dim mysqlCommand As MySqlCommand

            mysqlCommand = mysqlConn.CreateCommand()
            mysqlCommand.CommandText = "select VersionMinimaSistema from opcionessistema"
            HorizonLauncherAplicacion.Instance.VersionHorizon = mysqlCommand.ExecuteScalar()
            mysqlConn.Close()
        End Using

        pMensaje.Invoke("Obteniendo Changelog ...")
        ' The list is replaced on each call, so changelog entries do not accumulate across
        ' reloads.
        HorizonLauncherAplicacion.Instance.ChangelogList = New List(Of ChangelogDTOV1)
        Using mysqlConn As New MySqlConnection(conn)
            mysqlConn.Open()
            Dim mysqlCommand As MySqlCommand
            mysqlCommand = mysqlConn.CreateCommand()
            ' Ordering by ID descending with limit 100 keeps the 100 newest rows, newest first.
            mysqlCommand.CommandText = "select VersionCodigo, Fecha, Tipo, Descripcion, Modulo from changelog order by ID desc limit 100"
            Using dr As MySqlDataReader = mysqlCommand.ExecuteReader()
                While dr.Read
                    Dim changelog = New ChangelogDTOV1()
                    ' The typed getters throw on NULL columns, so a changelog row with any NULL
                    ' field aborts loading.
                    changelog.VersionCodigo = dr.GetInt32(0)
                    changelog.Fecha = dr.GetDateTime(1)
                    changelog.Tipo = dr.GetString(2)
                    changelog.Descripcion = dr.GetString(3)
                    changelog.Modulo = dr.GetString(4)
                    HorizonLauncherAplicacion.Instance.ChangelogList.Add(changelog)
                End While
            End Using
            mysqlConn.Close()
        End Using


        pMensaje.Invoke("Obteniendo Programas ...")
        ' Any failure of the first service call surfaces here rather than where it was started.
        Dim response As RespuestaObtenerInformacionesActualizarViewV1 = Await obtenerFechaVencimientoTask

        HorizonLauncherAplicacion.Instance.DireccionCarpetaActualizaciones = response.DireccionCarpetaActualizaciones

        HorizonLauncherAplicacion.Instance.ClienteProgramaList = response.ClienteProgramaList


        pMensaje.Invoke("Obteniendo Archivos Versión ...")
        Dim responseObtenerVersionHorizonArchivos As RespuestaObtenerVersionHorizonArchivosEnActualizarViewV1 = Await obtenerVersionHorizonArchivosEnActualizar
        ' Only files whose Tipo is "Horizon" are kept; all other entries in the response are
        ' dropped.
        HorizonLauncherAplicacion.Instance.VersionHorizonArchivoList = responseObtenerVersionHorizonArchivos.VersionHorizonArchivoList.Where(Function(list) list.Tipo = "Horizon").ToList

        ' Actualizar is called only after every shared value above has been set.
        Actualizar()

    End Function


End Class
