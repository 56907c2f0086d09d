Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace Principal.V1

    ''' <summary>
    ''' Request contract that saves a new log, either by forwarding itself to a remote service or by
    ''' writing it directly to MySQL, and answers with the saved log.
    ''' </summary>
    <DataContract()>
    Public Class GuardarLogSolicitud
        Inherits SolicitudServicio

        ''' <summary>
        ''' Log a guardar. Si tiene ID>0 modificara uno existente
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property Log As Log

        ''' <exclude />
        Public Sub New(Log As Log)
            Me.Log = Log
        End Sub

#Region "Funciones privadas"
        ''' <exclude />
        Private Async Function Procesar(sync As Boolean) As Task(Of GuardarLogRespuesta)
            Dim LOGAGuardar As Log
            ' Only an ID of 0 is accepted: any other value, positive or negative, raises a fault,
            ' so this request never modifies an existing log.
            If Me.Log.ID = 0 Then
                LOGAGuardar = New Log()
            Else
                Throw New FaultException(New FaultReason("No es posible modificar un log"), Nothing, "")
            End If

            Me.Log.Copiar(LOGAGuardar)

            Using db As New MySqlConnection(PrincipalConfiguracion.Conexion)
                db.Open()
                ' Guardar runs inside a transaction, so a failure is rolled back and rethrown for
                ' Ejecutar to wrap.
                Using dbt As MySqlTransaction = db.BeginTransaction()
                    Try
                        Await LOGAGuardar.Guardar(db, sync)
                        dbt.Commit()

                    Catch ex As Exception
                        dbt.Rollback()
                        Throw
                    Finally
                        ' The connection is closed whether the transaction committed or rolled
                        ' back.
                        db.Close()
                    End Try
                End Using
            End Using

            ' The response carries the fresh instance that was saved, not the caller's Log object.
            Return New GuardarLogRespuesta(LOGAGuardar)
        End Function
#End Region

#Region "Funciones públicas"
        ''' <exclude />
        Public Async Function Ejecutar(sync As Boolean) As Task(Of GuardarLogRespuesta)
            Dim ex As Exception

            Try
                ' When the configured connection is a web address, the request is sent remotely;
                ' sync chooses the blocking or the awaited channel call. Otherwise it is saved
                ' locally.
                If PrincipalConfiguracion.Conexion.EsDireccionWeb() Then
                    If sync Then
                        Return PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.GuardarLog(Me))
                    Else
                        Return Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.GuardarLog(Me))
                    End If
                End If

                Return Await Me.Procesar(sync)
            Catch ex
            End Try

            ' Reached only after an exception, because every successful path returns inside the
            ' Try; the full exception text goes into the fault reason.
            Throw New FaultException(New FaultReason($"Error guardando log. Detalle del error:{vbCrLf}{ex}"), Nothing, "")
        End Function


#End Region

    End Class

    <DataContract()>
    Public Class GuardarLogRespuesta
        Inherits RespuestaServicio

        ''' <summary>
        ''' Log guardado
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property Log As Log

        ''' <exclude />
        Public Sub New(Log As Log)
            Me.Log = Log
        End Sub

    End Class

End Namespace
