''' <summary>
''' A server's form of every kind of input: asked, answered by the caller, checked again by the
''' server on the rerun that carries the answer.
''' </summary>
Public Class FormPromptTests

    ''' <summary>
    ''' The form an operation asks: a number from 1, a required date, a date and time, a check and
    ''' a choice of branches; each input is assigned as the operation assigns it.
    ''' </summary>
    Private Shared Async Function Preguntar(operacion As OperacionNuevoClienteV1) As Task(Of (Cantidad As NumberInput, Entrega As DateInput, Aviso As DateTimeInput, Urgente As CheckInput, Sucursales As SelectTextsInput))
        ' The form is named "Pedido". On a first run, asking it leaves a prompt container; on a
        ' rerun, the inputs read the answers that the carried container holds.
        Dim formulario = operacion.FormPrompt("Pedido")
        ' Five inputs in one group, the count the test checks on the deserialized prompt.
        Dim entradas = (formulario.NumberInput("Cantidad").WithMinimum(1), formulario.DateInput("Entrega").Required(), formulario.DateTimeInput("Aviso"),
                        formulario.CheckInput("Urgente"), formulario.SelectTextsInput("Sucursales", {"Centro", "Norte"}))
        ' Only the number and the choice are awaited here. The whole tuple is returned so the test
        ' can read every answer.
        Await entradas.Item1.AssignAsync(False)
        Await entradas.Item5.AssignAsync(False)
        Return entradas
    End Function

    ''' <summary>
    ''' The caller fills each input of the asked form.
    ''' </summary>
    Private Shared Function Responder(contenedor As PromptContainer, cantidad As Decimal?) As PromptContainer
        ' This is the caller's side: the prompt is deserialized, each input container is filled by
        ' its Name, and the form is serialized into a new container.
        Dim formulario = FormPrompt.Deserialize(contenedor.SerializedPrompt)
        For Each entrada In formulario.InputGroups.SelectMany(Function(g) g.InputContainers)
            ' Each container's Name is the input's type name, so the case picks which input type
            ' to serialize.
            Select Case entrada.Name
                Case NameOf(NumberInput) : entrada.SerializedInput = New NumberInput With {.Number = cantidad}.SerializeInput
                Case NameOf(DateInput) : entrada.SerializedInput = New DateInput With {.Fecha = New Date(2026, 12, 24)}.SerializeInput
                Case NameOf(DateTimeInput) : entrada.SerializedInput = New DateTimeInput With {.FechaHora = New Date(2026, 12, 23, 18, 30, 0)}.SerializeInput
                Case NameOf(CheckInput) : entrada.SerializedInput = New CheckInput With {.Checked = True}.SerializeInput
                Case NameOf(SelectTextsInput) : entrada.SerializedInput = New SelectTextsInput With {.Texts = {"Norte"}.ToList}.SerializeInput
            End Select
        Next
        ' Name and Identifier are copied over so the rerun can match the answer to the form it
        ' asked.
        Return New PromptContainer With {.Name = contenedor.Name, .Identifier = contenedor.Identifier, .SerializedPrompt = formulario.SerializePrompt}
    End Function

    Private Shared Function Rerun(contenedor As PromptContainer) As OperacionNuevoClienteV1
        ' A rerun is a new request whose only container is the answered one; Preguntar then reads
        ' the answers from its operation.
        Dim solicitud = New SolicitudNuevoClienteV1 With {.PromptContainers = {contenedor}.ToList}
        Return solicitud.Operacion()
    End Function

    <Fact>
    Public Async Function TheAnswersReachTheServerAndAreCheckedAgain() As Task
        ' The first run carries no containers, so asking the form leaves exactly one prompt
        ' container.
        Dim primera = New SolicitudNuevoClienteV1().Operacion()
        Await Preguntar(primera)
        Dim pregunta = Assert.Single(primera.PromptContainers)
        Assert.Equal(5, FormPrompt.Deserialize(pregunta.SerializedPrompt).InputGroups.Single.InputContainers.Count)

        ' The answer 3 meets the minimum of 1, so the rerun accepts everything and leaves no
        ' containers.
        Dim segunda = Rerun(Responder(pregunta, 3))
        Dim respuestas = Await Preguntar(segunda)
        ' The same question answered with 0 is below the minimum, so the rerun asks again with the
        ' fault "At least 1".
        Dim rechazo = Rerun(Responder(pregunta, 0))
        Await Preguntar(rechazo)

        Assert.Empty(segunda.PromptContainers)
        Assert.Equal((3D, New Date(2026, 12, 24), New Date(2026, 12, 23, 18, 30, 0), True), (respuestas.Cantidad.Number.Value, respuestas.Entrega.Fecha.Value, respuestas.Aviso.FechaHora.Value, respuestas.Urgente.Checked))
        Assert.Equal({"Norte"}, respuestas.Sucursales.Texts)
        Assert.Equal("At least 1", FormPrompt.Deserialize(Assert.Single(rechazo.PromptContainers).SerializedPrompt).Fault)
    End Function

    <Fact>
    Public Async Function AReadOnlyNumberCannotBeEmptied() As Task
        Dim primera = New SolicitudNuevoClienteV1().Operacion()
        ' Assigns a read-only number with the value 5, which becomes the first run's single
        ' container.
        Await primera.FormPrompt("Pedido").NumberInput("Cantidad").WithNumber(5).ReadOnly().AssignAsync(False)
        ' The answer empties the number; on the rerun the read-only check puts "Cannot be changed"
        ' as the form's fault.
        Dim vaciada = Rerun(Responder(Assert.Single(primera.PromptContainers), Nothing))

        Await vaciada.FormPrompt("Pedido").NumberInput("Cantidad").WithNumber(5).ReadOnly().AssignAsync(False)

        Assert.Equal("Cannot be changed", FormPrompt.Deserialize(Assert.Single(vaciada.PromptContainers).SerializedPrompt).Fault)
    End Function

End Class
