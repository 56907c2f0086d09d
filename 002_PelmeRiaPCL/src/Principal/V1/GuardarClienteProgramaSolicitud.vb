' Saves one ClientePrograma record for the caller. When the configured connection is a web
' address, the request is sent over a service channel; otherwise it is written directly to MySQL
' inside a transaction. Ejecutar is the entry point and routes any failure to the application's
' exception handler. Procesar authenticates, loads the stored record for updates, enforces
' ownership, blocks deletion while control units still refer to it, refreshes history, then saves
' and commits. The result is wrapped in GuardarClienteProgramaRespuesta.
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports PelmeRia.PCL.Backups.V2

Namespace Principal.V1

    <DataContract>
    Partial Public Class GuardarClienteProgramaSolicitud
        Inherits SolicitudServicio

        <DataMember(Order:=100)>
        Public Property ClientePrograma As ClientePrograma

        Public Sub New(ClientePrograma As ClientePrograma)
            MyBase.New()
            Me.ClientePrograma = ClientePrograma
        End Sub

        ''' <summary>
        ''' Local database path; the sync flag is passed through unchanged to every helper call.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of GuardarClienteProgramaRespuesta)

            If Me.ClientePrograma Is Nothing Then Throw New FaultException("Cliente programa no definido")

            Using Connection As New MySql.Data.MySqlClient.MySqlConnection(PrincipalConfiguracion.Conexion)
                Call Connection.Open()
                Try
                    Dim LoginUsuario = Await Autenticar(Connection, sync)
                    Using Transaccion = Connection.BeginTransaction
                        Try
                            ' An ID of 0 skips the lookup. Any other ID fetches the stored row,
                            ' passes it through AsegurarEncontrado and VerificarNoModificado, then
                            ' applies the incoming values with CopiarDe.
                            If Me.ClientePrograma.ID = 0 Then
                                Me.ClientePrograma = Me.ClientePrograma.Copiar
                            Else
                                Dim ClienteProgramaFinal = (Await ClientePrograma.BuscarTodos(Connection, sync, Me.ClientePrograma.ID.CList, Nothing, Nothing)).FirstOrDefault.AsegurarEncontrado.VerificarNoModificado(Me.ClientePrograma)

                                ' Checks the owner of the stored row, so a non-administrator
                                ' cannot reach another client's record just by sending their own
                                ' IDCliente.
                                If LoginUsuario Is Nothing OrElse (LoginUsuario.EsAdministrador = 0 AndAlso ClienteProgramaFinal.IDCliente <> LoginUsuario.ID) Then Throw New FaultException("Su usuario no cuenta con los permisos necesarios para realizar la accion.")
                                Me.ClientePrograma = ClienteProgramaFinal.CopiarDe(Me.ClientePrograma)
                            End If


                            ' Checks the resulting record, which also covers new records and any
                            ' IDCliente change applied by CopiarDe.
                            If LoginUsuario Is Nothing OrElse (LoginUsuario.EsAdministrador = 0 AndAlso Me.ClientePrograma.IDCliente <> LoginUsuario.ID) Then Throw New FaultException("Su usuario no cuenta con los permisos necesarios para realizar la accion.")

                            ' Deletion is refused if any UnidadControl matches this ID in the last
                            ' filter; otherwise the full history is refreshed before saving.
                            If Me.ClientePrograma.RStatus = RStatus.Eliminado Then
                                Dim UnidadesRelacionadas = Await Backups.V2.UnidadControl.BuscarTodos(Connection, sync, Nothing, Nothing, Nothing, Me.ClientePrograma.ID.CList)
                                If UnidadesRelacionadas.Any Then Throw New FaultException("Todavia existen unidades control relacionados")
                            Else
                                Await Me.ClientePrograma.ActualizarUltimoHistoricoCompleto(Connection, sync, Nothing, Nothing)
                            End If

                            Await Me.ClientePrograma.GuardarAsync(Connection, sync)
                            Call Transaccion.Commit()
                        Catch ex As Exception
                            ' Rolls back so that neither a partial save nor a history update stays
                            ' written before the error propagates.
                            Call Transaccion.Rollback()
                            Throw ex
                        End Try
                    End Using
                Catch ex As Exception
                    Throw ex
                Finally
                    Call Connection.Close()
                End Try
            End Using

            ' Returns the instance held after Procesar, which may be a new object produced by
            ' Copiar or CopiarDe rather than the one the caller sent.
            Return New GuardarClienteProgramaRespuesta(Me._ClientePrograma)

        End Function

        ''' <summary>
        ''' Any exception from either path goes to ExcepcionHandler. If it asks for a retry,
        ''' Ejecutar runs again with this same request; if not, the response carries Nothing.
        ''' </summary>
        Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarClienteProgramaRespuesta)
            Dim Excepcion As Exception
            Try
                If PrincipalConfiguracion.Conexion.EsDireccionWeb Then
                    If sync Then
                        ' The synchronous call blocks on the channel, so nothing is awaited here.
                        Return PrincipalConfiguracion.Conexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarClientePrograma(Me))
                    Else
                        Return Await (PrincipalConfiguracion.Conexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarClientePrograma(Me)))
                    End If
                Else
                    Return Await Me.Procesar(sync)
                End If
            Catch ex As Exception
                Excepcion = ex
            End Try

            Dim Reintentar = Await Aplicacion.ExcepcionHandler.Invoke(Me, Excepcion, sync)
            If Reintentar Then
                Return Await Me.Ejecutar(sync)
            Else
                Return New GuardarClienteProgramaRespuesta(Nothing)
            End If
        End Function

    End Class

    <DataContract>
    Public Class GuardarClienteProgramaRespuesta
        Inherits RespuestaServicio

        <DataMember(Order:=100)>
        Public Property ClientePrograma As ClientePrograma

        Public Sub New(ClientePrograma As ClientePrograma)
            MyBase.New()
            Me.ClientePrograma = ClientePrograma
        End Sub

    End Class

End Namespace
