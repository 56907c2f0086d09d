''' <summary>
''' A Prompt subclass, registered under "VersionHorizonPrompt", that holds a version horizon and
''' three estimated file counts. Its constructor adds an evaluator that copies the received prompt's
''' VersionHorizon onto this instance. The evaluator returns an error message when that value is
''' missing. Deserialize builds an instance from JSON with Newtonsoft.
''' </summary>
Public Class VersionHorizonPrompt
    Inherits Prompt
    '''Inputs del usuario
    Public Property VersionHorizon As VersionHorizonEnVersionesViewV1
    ''' <summary>
    ''' Returns the same instance, so setters can be chained.
    ''' </summary>
    Public Function WithVersionHorizon(versionHorizon As VersionHorizonEnVersionesViewV1) As VersionHorizonPrompt
        Me.VersionHorizon = versionHorizon
        Return Me
    End Function
    Public Property CantidadEstimadaArchivosHorizon As Integer
    Public Property CantidadEstimadaArchivosTareas As Integer
    Public Property CantidadEstimadaArchivosServicio As Integer
    '''End de Inputs del usuario
    Public Shared Function Deserialize(json As String) As VersionHorizonPrompt
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of VersionHorizonPrompt)(json)
    End Function
    Sub New(operation As IOperation, sync As Boolean, db As PelmeRiaPCLDBContext)
        MyBase.New(operation, "VersionHorizonPrompt")
        Evaluators.Add(
            Async Function(req As Object, res As Object) As Task(Of String)
                ' Converts req from Object; a req of another type throws InvalidCastException.
                Dim promptRecibido As VersionHorizonPrompt = req
                Me.VersionHorizon = promptRecibido.VersionHorizon
                If Me.VersionHorizon Is Nothing Then
                    Return "Version Horizon es requerida"
                End If
                ' Nothing means validation passed; any returned string is the error text.
                Return Nothing
            End Function
        )
    End Sub
End Class
