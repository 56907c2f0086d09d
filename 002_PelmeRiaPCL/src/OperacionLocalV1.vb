''' <summary>
''' Base for operations whose work is done in their own ProcesarAsync. Metodo and MetodoAsync stay
''' Nothing and prevalidation does nothing, while the non-generic form uses RespuestaGenericaV1
''' responses.
''' </summary>
Public MustInherit Class OperacionLocalV1
    Inherits OperacionLocalV1(Of RespuestaGenericaV1)

End Class
Public MustInherit Class OperacionLocalV1(Of TRespuesta As RespuestaV1)
    Inherits OperacionServicioV1(Of TRespuesta)

    Public Overrides Property Metodo As Func(Of TRespuesta) = Nothing
    Public Overrides Property MetodoAsync As Func(Of Task(Of TRespuesta)) = Nothing

    Public Overrides Async Function PrevalidarAsync([sync] As Boolean) As Task
        Await Task.CompletedTask
    End Function

End Class
