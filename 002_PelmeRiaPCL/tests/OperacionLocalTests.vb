Imports MySql.Data.MySqlClient

''' <summary>
''' The newest operation framework run as the service host runs it: a database connection string
''' as Connection, prompts answered by handlers and the operation rerun.
''' </summary>
Public Class OperacionLocalTests

    ''' <summary>
    ''' Uses PELMERIA_TEST_DB or a local default; the other test classes reach this database through
    ''' Ejecutar and this field.
    ''' </summary>
    Friend Shared ReadOnly Conexion As String = If(Environment.GetEnvironmentVariable("PELMERIA_TEST_DB"),
        "Server=127.0.0.1;Port=3306;Database=pelmeria;Uid=pelmeria;Pwd=pelmeria")

    ''' <summary>
    ''' Answers the inserted row's ID as the database's last insert ID reports it.
    ''' </summary>
    Friend Shared Function Ejecutar(sql As String, ParamArray valores() As Object) As Integer
        Return BaseDatosPrueba.Ejecutar(Conexion, sql, valores)
    End Function

    ''' <summary>
    ''' The username is "prueba" plus the key's first six characters, so each client gets its own
    ''' key and username. It answers the key, not the ID; callers that need the ID look it up by
    ''' key.
    ''' </summary>
    Friend Shared Function CrearCliente(Optional direccionActualizacion As String = Nothing) As String
        Dim apiKey = Guid.NewGuid.ToString("N")
        Ejecutar("INSERT INTO cliente (Nombre, Username, APIKey, DireccionActualizacion) VALUES (@p0, @p1, @p2, @p3)",
                 "Cliente de prueba", "prueba" & apiKey.Substring(0, 6), apiKey, direccionActualizacion)
        Return apiKey
    End Function

    ''' <summary>
    ''' Answers the four identification prompts; a prompt that came back with a fault is not
    ''' answered again.
    ''' </summary>
    Friend Shared Function Responder(apiKey As String) As Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?))
        ' Each case deserializes the prompt named by the container, fills it, and writes the
        ' serialized prompt back into the same container.
        Return Function(c, sync)
                   Select Case c.Name
                       Case NameOf(NombreDispositivoPrompt)
                           Dim p = NombreDispositivoPrompt.Deserialize(c.SerializedPrompt)
                           p.NombreDispositivo = "PC-PRUEBA"
                           c.SerializedPrompt = p.SerializePrompt
                       Case NameOf(NombreAplicacionPrompt)
                           Dim p = NombreAplicacionPrompt.Deserialize(c.SerializedPrompt)
                           p.NombreAplicacion = "Pruebas"
                           c.SerializedPrompt = p.SerializePrompt
                       Case NameOf(VersionAplicacionPrompt)
                           Dim p = VersionAplicacionPrompt.Deserialize(c.SerializedPrompt)
                           p.VersionAplicacion = "1.0"
                           c.SerializedPrompt = p.SerializePrompt
                       Case NameOf(APIKeyPrompt)
                           Dim p = APIKeyPrompt.Deserialize(c.SerializedPrompt)
                           ' A faulted API key prompt means the key was refused. Answering
                           ' Unsuccessful stops the same key being sent again, so the fault comes
                           ' back to the caller.
                           If Not String.IsNullOrEmpty(p.Fault) Then Return Task.FromResult(Of HandlePromptResponses?)(HandlePromptResponses.Unsuccessful)
                           p.APIKey = apiKey
                           c.SerializedPrompt = p.SerializePrompt
                       Case Else
                           ' Any prompt name not listed gets no response value from this handler.
                           Return Task.FromResult(Of HandlePromptResponses?)(Nothing)
                   End Select
                   Return Task.FromResult(Of HandlePromptResponses?)(HandlePromptResponses.Successful)
               End Function
    End Function

    ''' <summary>
    ''' Connection holds the database connection string, so the operation runs its local path
    ''' against that database.
    ''' </summary>
    Private Shared Function Logear(descripcion As String) As OperacionLogearV1
        Dim op = New SolicitudLogearV1 With {.Nivel = Log.NivelLog.Informacion, .Descripcion = descripcion}.Operacion()
        op.Connection = Conexion
        Return op
    End Function

    <Fact>
    Public Sub AnsweredPromptsAreAcceptedAndTheOperationReruns()
        Dim apiKey = CrearCliente()
        Dim descripcion = "log " & Guid.NewGuid.ToString("N")
        Dim op = Logear(descripcion)
        ' A single handler answers all four identification prompts.
        op.PromptHandlers = New List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?))) From {Responder(apiKey)}

        Dim respuesta = op.Execute()

        Assert.True(respuesta.Completed)
        ' ConvertNullToEmptyList lets the check pass whether the list is Nothing or empty.
        Assert.Empty(respuesta.PromptContainers.ConvertNullToEmptyList)
        Using cn As New MySqlConnection(Conexion)
            cn.Open()
            ' Joining the log row to its client proves that both the device name answer and the
            ' API key answer reached the saved row.
            Using cmd As New MySqlCommand("SELECT l.NombreDispositivo, c.APIKey FROM log l JOIN cliente c ON c.ID = l.IDCliente WHERE l.Descripcion = @d", cn)
                cmd.Parameters.AddWithValue("@d", descripcion)
                Using dr = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("PC-PRUEBA", dr.GetString(0))
                    Assert.Equal(apiKey, dr.GetString(1))
                End Using
            End Using
        End Using
    End Sub

    <Fact>
    Public Async Function RejectedAnswerComesBackWithItsFault() As Task
        CrearCliente()
        Dim op = Logear("no se guarda")
        ' No client has this key, so the service puts "API Key no encontrado" on the prompt. The
        ' handler answers Unsuccessful and the operation ends incomplete, with that prompt as its
        ' only container.
        op.PromptHandlers = New List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?))) From {Responder("clave-inexistente")}

        Dim respuesta = Await op.ExecuteAsync()

        Assert.False(respuesta.Completed)
        Dim contenedor = Assert.Single(respuesta.PromptContainers)
        Assert.Equal("API Key no encontrado", APIKeyPrompt.Deserialize(contenedor.SerializedPrompt).Fault)
    End Function

    <Fact>
    Public Sub WithoutHandlersThePromptsComeBackUnanswered()
        Dim op = Logear("sin respuesta")
        ' An empty handler list, so no prompt gets an answer.
        op.PromptHandlers = New List(Of Func(Of PromptContainer, Boolean, Task(Of HandlePromptResponses?)))

        Dim respuesta = op.Execute()

        Assert.False(respuesta.Completed)
        ' The four prompts come back in this order: device name, application name, application
        ' version, API key.
        Assert.Equal({NameOf(NombreDispositivoPrompt), NameOf(NombreAplicacionPrompt), NameOf(VersionAplicacionPrompt), NameOf(APIKeyPrompt)},
                     respuesta.PromptContainers.Select(Function(c) c.Name).ToArray)
    End Sub

    <Fact>
    Public Sub AWebAddressTakesTheServicePathNotTheDatabase()
        Dim op = Logear("web")
        ' An http address makes Connection a service address instead of a database; nothing
        ' listens on port 9.
        op.Connection = "http://127.0.0.1:9/PelmeRiaService.svc"
        ' A short timeout keeps the failed connection quick.
        op.TimeoutInSeconds = 5

        ' Nothing listens there: the WCF client fails to connect, where the local path would have
        ' asked its prompts.
        Assert.ThrowsAny(Of ServiceModel.CommunicationException)(Sub() op.Execute())
    End Sub

End Class
