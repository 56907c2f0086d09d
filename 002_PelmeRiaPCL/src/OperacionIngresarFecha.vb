''' <summary>
''' Asks the user for a date through a titled form with day, month and year number fields and
''' accept/cancel options, and returns it in RespuestaIngresarFecha.Fecha. The constructor stores
''' the title and the starting date as requests through the write-only properties. ProcesarAsync
''' reads those requests back and processes them. It then builds the form from the date's parts and
''' processes the form's requests in a second pass. The date itself is built only inside the options
''' request's processor.
''' </summary>
Public Class RespuestaIngresarFecha
    Inherits Respuesta
    Public Property Fecha As Date
End Class
Public Class OperacionIngresarFecha
    Inherits OperacionLocalV1(Of RespuestaIngresarFecha)
    Public Function ObtenerPeticionTitulo() As PeticionTextoV1
        Return PeticionTexto("Titulo", PeticionTextoV1.Preset.AgrandarObligatorio).ConThrowable(False)
    End Function
    Public WriteOnly Property Titulo As String
        Set(value As String)
            ObtenerPeticionTitulo.ConTexto(value).Agregar(Me)
        End Set
    End Property

    Public Function ObtenerPeticionFecha() As PeticionFechaV1
        Return PeticionFecha("ValorInicialFecha").ConPermitirNull(True).ConThrowable(False)
    End Function
    Public WriteOnly Property Fecha As Date?
        Set(value As Date?)
            ObtenerPeticionFecha().ConFecha(value).Agregar(Me)
        End Set
    End Property

    Public Sub New(ByVal titulo As String, fecha As Date?)
        Me.Titulo = titulo
        Me.Fecha = fecha
    End Sub

    Public Overrides Async Function ProcesarAsync(ByVal [sync] As Boolean) As Task
        Dim _Titulo = ObtenerPeticionTitulo.Asignar(Me).Texto
        ' A null starting date falls back to today, so the fields open on today's day, month and
        ' year.
        Dim _Fecha = ObtenerPeticionFecha.Asignar(Me).Fecha.GetValueOrDefault(Date.Today)
        ProcesarPeticionesAsignadas()

        Dim dia As Decimal = _Fecha.Day
        Dim mes As Decimal = _Fecha.Month
        Dim ano As Decimal = _Fecha.Year
        Formulario = New FormularioV1(_Titulo)

        ' Day is bounded 1 to 31 whatever the month is, so an impossible combination is only
        ' caught when the date is built in the options processor.
        dia = PeticionNumero("Día", PeticionNumeroV1.Preset.EnteroPositivoObligatorio).ConNumero(dia).ConIncremento(1).ConMinValue(1).ConMaxValue(31).Asignar(Me).Numero.GetValueOrDefault()
        mes = PeticionNumero("Mes", PeticionNumeroV1.Preset.EnteroPositivoObligatorio).ConNumero(mes).ConIncremento(1).ConMinValue(1).ConMaxValue(12).Asignar(Me).Numero.GetValueOrDefault()
        ' Year has no bounds here, so only the Date constructor limits it, to 1 through 9999.
        ano = PeticionNumero("Año", PeticionNumeroV1.Preset.EnteroPositivoObligatorio).ConNumero(ano).ConIncremento(1).Asignar(Me).Numero.GetValueOrDefault()

        PeticionOpciones.ConOpcionAceptar("Aceptar").ConOpcionCancelar("Cancelar").AgregarProcesador(Sub(ByVal pPeticion As PeticionOpcionesV1)
                                                                                                          Try
                                                                                                              ' A day of 31 with month 2 makes the Date
                                                                                                              ' constructor throw. The catch then marks the
                                                                                                              ' options request with Falta instead of setting
                                                                                                              ' Respuesta.Fecha.
                                                                                                              Respuesta.Fecha = New Date(Convert.ToInt32(ano), Convert.ToInt32(mes), Convert.ToInt32(dia))
                                                                                                          Catch
                                                                                                              pPeticion.Falta = "Fecha inválida"
                                                                                                          End Try
                                                                                                      End Sub).Asignar(Me)

        ProcesarPeticionesAsignadas()

        Respuesta.Completado = True
    End Function


End Class
