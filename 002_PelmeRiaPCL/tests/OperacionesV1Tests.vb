''' <summary>
''' The V1 framework's local operations, their forms answered by a handler as a user answers them.
''' </summary>
Public Class OperacionesV1Tests

    ''' <summary>
    ''' Gives each number its value by prompt and picks the accept option; a form that comes back
    ''' with a fault ends the operation.
    ''' </summary>
    Private Shared Function Responder(valores As Dictionary(Of String, Decimal)) As Func(Of FormularioV1, Boolean, Task(Of IOperacionV1.RespuestaProcesarPromptCollection))
        ' Number prompts look up their value by the prompt text, so the dictionary keys must match
        ' the prompts the operation asks, such as "Día" or "Mes"; a missing key throws.
        Return Function(formulario, sync)
                   For Each contenedor In formulario.Peticiones
                       If contenedor.Nombre = NameOf(PeticionNumeroV1) Then
                           Dim peticion = PeticionNumeroV1.Deserializar(contenedor.Peticion)
                           peticion.Numero = valores(peticion.Prompt)
                           contenedor.Peticion = peticion.Serializar
                       ElseIf contenedor.Nombre = NameOf(PeticionSeleccionarTextosV1) Then
                           Dim peticion = PeticionSeleccionarTextosV1.Deserializar(contenedor.Peticion)
                           ' For list choices, the dictionary acts only as a set of names: each
                           ' option that is a key is chosen, in the options' order, and the values
                           ' are ignored.
                           peticion.Textos = peticion.Opciones.Where(Function(o) valores.ContainsKey(o)).ToList
                           contenedor.Peticion = peticion.Serializar
                       ElseIf contenedor.Nombre = NameOf(PeticionOpcionesV1) Then
                           Dim peticion = PeticionOpcionesV1.Deserializar(contenedor.Peticion)
                           ' Falta set means the operation refused the earlier answers. Answering
                           ' Erroneo ends the operation instead of asking again.
                           If peticion.Falta IsNot Nothing Then Return Task.FromResult(IOperacionV1.RespuestaProcesarPromptCollection.Erroneo)
                           ' Otherwise the accept option confirms the form.
                           peticion.Opcion = peticion.OpcionAceptar
                           contenedor.Peticion = peticion.Serializar
                       End If
                   Next
                   Return Task.FromResult(IOperacionV1.RespuestaProcesarPromptCollection.Exitoso)
               End Function
    End Function

    Private Shared Function Preparar(Of T As {IOperacionV1})(operacion As T, valores As Dictionary(Of String, Decimal)) As T
        ' Declares the three request kinds this caller implements, the same three the handler
        ' answers.
        operacion.Solicitud.PeticionesImplementadas = {NameOf(PeticionNumeroV1), NameOf(PeticionOpcionesV1), NameOf(PeticionSeleccionarTextosV1)}.ToList
        operacion.ProcesadorFormulario = Responder(valores)
        Return operacion
    End Function

    <Fact>
    Public Sub ADateIsAskedByDayMonthAndYearAndAnImpossibleOneIsRefused()
        ' Day 24, month 12, year 2026 form a valid date, so the operation completes with 24
        ' December 2026.
        Dim fecha = Preparar(New OperacionIngresarFecha("Fecha de entrega", New Date(2026, 12, 1)), New Dictionary(Of String, Decimal) From {{"Día", 24}, {"Mes", 12}, {"Año", 2026}}).Ejecutar()
        ' 31 February cannot exist; the operation stays incomplete and its options request carries
        ' "Fecha inválida".
        Dim imposible = Preparar(New OperacionIngresarFecha("Fecha de entrega", Nothing), New Dictionary(Of String, Decimal) From {{"Día", 31}, {"Mes", 2}, {"Año", 2026}}).Ejecutar()

        Assert.True(fecha.Completado)
        Assert.Equal(New Date(2026, 12, 24), fecha.Fecha)
        Assert.False(imposible.Completado)
        Assert.Contains(imposible.Formularios.SelectMany(Function(f) f.Peticiones), Function(c) c.Nombre = NameOf(PeticionOpcionesV1) AndAlso PeticionOpcionesV1.Deserializar(c.Peticion).Falta = "Fecha inválida")
    End Sub

    <Fact>
    Public Sub ATimeIsAskedByHourAndMinute()
        ' The answers 17 and 45 become the hour and the minute of the result.
        Dim hora = Preparar(New OperacionIngresarHora("Hora de entrega", Nothing), New Dictionary(Of String, Decimal) From {{"Hora", 17}, {"Minuto", 45}}).Ejecutar()

        Assert.True(hora.Completado)
        Assert.Equal((17, 45), (hora.Hora.Hour, hora.Hora.Minute))
    End Sub

    ''' <summary>
    ''' An operation that has the user choose branches from a list.
    ''' </summary>
    Private Class OperacionElegirSucursales
        Inherits OperacionLocalV1
        ''' <summary>
        ''' Holds the texts the user chose once the operation has run.
        ''' </summary>
        Public Elegidas As List(Of String)
        Public Overrides Async Function ProcesarAsync(sync As Boolean) As Task
            ' The list is asked under the prompt "Sucursales"; the handler chooses the options it
            ' finds as dictionary keys.
            Elegidas = PedirLista({"Centro", "Norte", "Sur"}.ToList, Me, "Sucursales")
            ProcesarPeticionesAsignadas()
            Respuesta.Completado = True
            Await Task.CompletedTask
        End Function
    End Class

    <Fact>
    Public Sub AListChoiceKeepsTheChosenTexts()
        ' The values 0 are unused: only the keys "Norte" and "Sur" choose options, and "Centro"
        ' stays unchosen.
        Dim operacion = Preparar(New OperacionElegirSucursales, New Dictionary(Of String, Decimal) From {{"Norte", 0}, {"Sur", 0}})
        operacion.Ejecutar()

        Assert.Equal({"Norte", "Sur"}, operacion.Elegidas)
    End Sub

End Class
