''' <summary>
''' Asks the user for an hour and a minute in a titled form and stores the resulting time in
''' RespuestaIngresarHora.Hora. Title and starting time are stored as requests at construction, then
''' read back and processed. The hour and minute requests are processed in a second pass before the
''' time is built.
''' </summary>
Public Class RespuestaIngresarHora
    Inherits Respuesta
    Public Property Hora As Date
End Class
Public Class OperacionIngresarHora
    Inherits OperacionLocalV1(Of RespuestaIngresarHora)
    Public Function ObtenerPeticionTitulo() As PeticionTextoV1
        Return PeticionTexto("Titulo", PeticionTextoV1.Preset.AgrandarObligatorio).ConThrowable(False)
    End Function
    Public WriteOnly Property Titulo As String
        Set(value As String)
            ObtenerPeticionTitulo.ConTexto(value).Agregar(Me)
        End Set
    End Property

    Public Function ObtenerPeticionHora() As PeticionHoraV1
        Return PeticionHora("ValorInicialHora").ConPermitirNull(True).ConThrowable(False)
    End Function
    Public WriteOnly Property Hora As Date?
        Set(value As Date?)
            ObtenerPeticionHora.ConHora(value).Agregar(Me)
        End Set
    End Property

    Public Sub New(ByVal titulo As String, hora As Date?)
        Me.Titulo = titulo
        Me.Hora = hora
    End Sub

    Public Overrides Async Function ProcesarAsync(ByVal [sync] As Boolean) As Task
        Dim _Titulo = ObtenerPeticionTitulo.Asignar(Me).Texto
        ' A null starting time defaults to 12:00, so the fields open at noon.
        Dim _Hora = ObtenerPeticionHora.Asignar(Me).Hora.GetValueOrDefault(New Date(1, 1, 1, 12, 0, 0))
        ProcesarPeticionesAsignadas()

        Dim hora = _Hora.Hour
        Dim minuto = _Hora.Minute

        Formulario = New FormularioV1(_Titulo)

        Pedir(hora, Me, "Hora", PeticionNumeroV1.Preset.Hora, Nothing)
        Pedir(minuto, Me, "Minuto", PeticionNumeroV1.Preset.MinutoSegundo, Nothing)
        ProcesarPeticionesAsignadas()

        Try
            ' Hour and minute are applied to the response's current Hora value rather than to
            ' _Hora, with seconds set to zero. Any exception becomes the "Hora inválida"
            ' missing-data message.
            Respuesta.Hora = Respuesta.Hora.ConHora(hora, minuto, 0)
        Catch
            Falta("Hora inválida")
        End Try

        Respuesta.Completado = True
    End Function


End Class
