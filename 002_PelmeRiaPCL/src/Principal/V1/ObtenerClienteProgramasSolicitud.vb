' Request that fetches ClientePrograma records filtered by three ID lists, either by sending
' itself over a remote service channel or by querying MySQL directly. Ejecutar chooses the route
' from whether the configured connection is a web address, and Procesar runs the local database
' query. Any failure is passed to the application's exception handler, which decides between
' retrying the whole call and returning an empty list.
Imports System.Runtime.Serialization

Namespace Principal.V1

    <DataContract>
    Public Class ObtenerClienteProgramasSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)>
        Public Property IDs As List(Of Integer)

        <DataMember(Order:=101)>
        Public Property IDDiferentes As List(Of Integer)

        <DataMember(Order:=102)>
        Public Property IDClientes As List(Of Integer)

        Private Async Function Procesar(ByVal sync As Boolean) As Task(Of ObtenerClienteProgramasRespuesta)
            Using con = New MySql.Data.MySqlClient.MySqlConnection(PrincipalConfiguracion.Conexion)
                con.Open()
                Try
                    ' The three filter lists are passed on as they stand, so BuscarTodos decides
                    ' what a null or empty list means.
                    Dim ClienteProgramas = Await ClientePrograma.BuscarTodos(con, sync, Me.IDs, Me.IDDiferentes, Me.IDClientes)
                    Return New ObtenerClienteProgramasRespuesta(ClienteProgramas)
                Catch ex As Exception
                    Throw ex
                Finally
                    con.Close()
                End Try
            End Using
        End Function

        Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of ObtenerClienteProgramasRespuesta)
            Dim excepcion As Exception = Nothing
            Try
                If PrincipalConfiguracion.Conexion.EsDireccionWeb Then
                    If sync Then Return PrincipalConfiguracion.Conexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerClienteProgramas(Me))
                    Return Await PrincipalConfiguracion.Conexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerClienteProgramas(Me))
                End If
                Return Await Me.Procesar(sync)
            Catch ex As Exception
                excepcion = ex
            End Try
            ' When the handler answers True, Ejecutar starts again from the beginning, and this
            ' repeats for as long as the handler keeps answering True; otherwise callers get an
            ' empty list instead of an exception.
            If Await Aplicacion.ExcepcionHandler.Invoke(Me, excepcion, sync) Then
                Return Await Me.Ejecutar(sync)
            End If
            Return New ObtenerClienteProgramasRespuesta(New List(Of ClientePrograma))
        End Function

    End Class

End Namespace
