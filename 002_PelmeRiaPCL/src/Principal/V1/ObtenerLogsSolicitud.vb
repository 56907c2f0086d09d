Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace Principal.V1

    <DataContract()>
    Public Class ObtenerLogsSolicitud
        Inherits SolicitudServicio

        ''' <summary>
        ''' Período a partir del cual se buscan los log a reportar
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property FechaDesde As DateTime
        ''' <summary>
        ''' Período hasta el cual se buscan los log a reportar
        ''' </summary>
        <DataMember(Order:=101)>
        Public Property FechaHasta As DateTime
        ''' <summary>
        ''' Determina que se incluyan los logs Detalle
        ''' </summary>
        <DataMember(Order:=102)>
        Public Property IncluirDetalle As Boolean
        ''' <summary>
        ''' Determina que se incluyan los logs Informacion
        ''' </summary>
        <DataMember(Order:=103)>
        Public Property IncluirInformacion As Boolean
        ''' <summary>
        ''' Determina que se incluyan los logs Advertencia
        ''' </summary>
        <DataMember(Order:=104)>
        Public Property IncluirAdvertencia As Boolean
        ''' <summary>
        ''' Determina que se incluyan los logs Excepcion
        ''' </summary>
        <DataMember(Order:=105)>
        Public Property IncluirExcepcion As Boolean

        ''' <exclude />
        Public Sub New(fechaDesde As DateTime, fechaHasta As DateTime, incluirDetalle As Boolean, incluirInformacion As Boolean, incluirAdvertencia As Boolean, incluirExcepcion As Boolean)
            Me.FechaDesde = fechaDesde
            Me.FechaHasta = fechaHasta
            Me.IncluirDetalle = incluirDetalle
            Me.IncluirInformacion = incluirInformacion
            Me.IncluirAdvertencia = incluirAdvertencia
            Me.IncluirExcepcion = incluirExcepcion
        End Sub

#Region "Funciones privadas"
        ''' <exclude />
        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerLogsRespuesta)

            Using db As New MySqlConnection(PrincipalConfiguracion.Conexion)
                db.Open()
                Try
                    Dim logs As List(Of Log) = Nothing

                    Await Me.AutenticarAdministrador(db, sync)

                    logs = Await Log.BuscarTodos(db, sync, Me.FechaDesde, Me.FechaHasta, Me.IncluirDetalle, Me.IncluirInformacion, Me.IncluirAdvertencia, Me.IncluirExcepcion)

                    Return New ObtenerLogsRespuesta(logs)
                Catch ex As Exception
                    Throw
                Finally
                    db.Close()
                End Try
            End Using
        End Function
#End Region

#Region "Funciones públicas"
        ''' <exclude />
        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerLogsRespuesta)
            Dim ex As Exception

            Try
                If PrincipalConfiguracion.Conexion.EsDireccionWeb() Then
                    If sync Then
                        Return PrincipalExtensions.ObtenerChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerLogs(Me))
                    Else
                        Return Await PrincipalExtensions.ObtenerAsyncChannel(PrincipalConfiguracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerLogs(Me))
                    End If
                End If

                Await Me.LogDetalle(sync, "Procesando solicitud")
                Return Await Me.Procesar(sync)
            Catch ex
            End Try

            ' Se implementa un método de control 'ExcepcionHandler' que puede ser invocado para procesar excepciones de manera
            ' generica. Adicionalmente, si para alguna excepcion se desea ejecutar un control particular, se puede capturar
            ' dicha excepcion en el bloque Catch y ejecutar alli el control especifico. Si no fuese capturada, el tratamiento
            ' por omision es ejecutar el control implementado por 'ExcepcionHandler'.
            If Await Aplicacion.ExcepcionHandler(Me, ex, sync) Then
                ' Usualmente, la ejecucion del control 'ExcepcionHandler' significa que la excepcion no puede ser recuperada para continuar 
                ' ejectutando el cuerpo del metodo 'Ejecutar'. Solo cuando el control de 'ExcepcionHandler' pueda resolver el problema, es
                ' esperable que invage a 'Ejecutar' retornando 'True'. En este caso, se vuelve a invocar a 'Ejecutar' para que continue
                ' tratando de resolver su ejecucion.
                Return Await Me.Ejecutar(sync)
            End If
            Return New ObtenerLogsRespuesta(New List(Of Log))
        End Function
#End Region

    End Class

End Namespace
