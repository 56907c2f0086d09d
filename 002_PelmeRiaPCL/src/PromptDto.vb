''' <summary>
''' Defines three single-value prompts for an application name, a device name and an application
''' version, each built the same way. Each constructor passes a fixed prompt name to the base class
''' and registers one evaluator. The evaluator copies the submitted value from the incoming request
''' onto this instance and returns a Spanish "required" message when that value is empty, or Nothing
''' when it is accepted. The shared Deserialize functions rebuild a prompt from JSON with
''' Newtonsoft.Json.
''' </summary>
Public Class NombreAplicacionPrompt
    Inherits Prompt

    ''' <summary>
    ''' Returns a new instance rather than filling in an existing one, so evaluators registered on
    ''' another instance are not involved.
    ''' </summary>
    Public Shared Function Deserialize(json As String) As NombreAplicacionPrompt
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of NombreAplicacionPrompt)(json)
    End Function

    ' NombreAplicacion
    Public Property NombreAplicacion As String

    Public Sub New(operation As IOperation)
        MyBase.New(operation, "NombreAplicacionPrompt")

        ' The request is converted to this prompt type, and its value is stored on Me before the
        ' check, so the accepted value stays on this instance.
        Evaluators.Add(Async Function(req, res)
                           Dim request As NombreAplicacionPrompt = req
                           NombreAplicacion = request.NombreAplicacion

                           If NombreAplicacion.IsNullOrEmpty() Then
                               Return "Nombre aplicación es requerido"
                           End If

                           Return Nothing
                       End Function)
    End Sub


End Class


''' <summary>
''' Same structure as the application-name prompt, but for the device name.
''' </summary>
Public Class NombreDispositivoPrompt
    Inherits Prompt


    Public Shared Function Deserialize(json As String) As NombreDispositivoPrompt
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of NombreDispositivoPrompt)(json)
    End Function


    ' NombreDispositivo
    Public Property NombreDispositivo As String

    Public Sub New(operation As IOperation)
        MyBase.New(operation, "NombreDispositivoPrompt")


        ' Returns a message string to reject the request, or Nothing to accept it.
        Evaluators.Add(Async Function(req, res)
                           Dim request As NombreDispositivoPrompt = req
                           NombreDispositivo = request.NombreDispositivo

                           If NombreDispositivo.IsNullOrEmpty() Then
                               Return "Nombre dispositivo es requerido"
                           End If

                           Return Nothing
                       End Function)
    End Sub


End Class


''' <summary>
''' Same structure as the other prompts, but for the application version; the value is only checked
''' for emptiness, not for format.
''' </summary>
Public Class VersionAplicacionPrompt
    Inherits Prompt

    Public Shared Function Deserialize(json As String) As VersionAplicacionPrompt
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of VersionAplicacionPrompt)(json)
    End Function

    ' VersionAplicacion
    Public Property VersionAplicacion As String

    Public Sub New(operation As IOperation)
        MyBase.New(operation, "VersionAplicacionPrompt")


        Evaluators.Add(Async Function(req, res)
                           Dim request As VersionAplicacionPrompt = req
                           VersionAplicacion = request.VersionAplicacion

                           If VersionAplicacion.IsNullOrEmpty() Then
                               Return "Versión aplicación es requerido"
                           End If

                           Return Nothing
                       End Function)
    End Sub


End Class
