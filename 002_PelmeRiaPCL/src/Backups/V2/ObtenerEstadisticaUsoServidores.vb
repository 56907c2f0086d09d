' Fetches unit control history records filtered by five optional lists, as a request that
' serializes as a data contract with its members in the fixed orders 100 to 104. Ejecutar chooses
' the route: when the configured connection is a web address, it sends the request object itself
' over a service channel; otherwise Procesar queries MySQL directly. Any failure on either route
' goes to the application exception handler, which decides between rerunning Ejecutar and
' returning an empty result. The response class wraps the list of records that comes back.
Imports System.Runtime

Namespace Backups.V2
    <Serialization.DataContract>
    Partial Public Class ObtenerUnidadControlHistoricosSolicitud
        Inherits PCL.Principal.V1.SolicitudServicio

        Private _IDs As List(Of Integer)
        <Serialization.DataMember(Order:=100)>
        Public Property IDs As List(Of Integer)
            Get
                Return _IDs
            End Get
            Set(value As List(Of Integer))
                _IDs = value
            End Set
        End Property

        Private _IDDiferentes As List(Of Integer)
        <Serialization.DataMember(Order:=101)>
        Public Property IDDiferentes As List(Of Integer)
            Get
                Return _IDDiferentes
            End Get
            Set(value As List(Of Integer))
                _IDDiferentes = value
            End Set
        End Property

        Private _IDUnidadesControl As List(Of Integer)
        <Serialization.DataMember(Order:=102)>
        Public Property IDUnidadesControl As List(Of Integer)
            Get
                Return _IDUnidadesControl
            End Get
            Set(value As List(Of Integer))
                _IDUnidadesControl = value
            End Set
        End Property

        Private _IDZipHistoricos As List(Of Integer)
        <Serialization.DataMember(Order:=103)>
        Public Property IDZipHistoricos As List(Of Integer)
            Get
                Return _IDZipHistoricos
            End Get
            Set(value As List(Of Integer))
                _IDZipHistoricos = value
            End Set
        End Property

        ''' <summary>
        ''' Int16 values, unlike the other filters, which are Integer lists; this list is passed as
        ''' the last filter to the record search.
        ''' </summary>
        Private _Completos As List(Of Int16)
        <Serialization.DataMember(Order:=104)>
        Public Property Completos As List(Of Int16)
            Get
                Return _Completos
            End Get
            Set(value As List(Of Int16))
                _Completos = value
            End Set
        End Property

        ''' <summary>
        ''' Opens its own MySQL connection for this call only. Administrator authentication runs on
        ''' that same connection before the query, and the Finally block closes the connection on
        ''' both success and exception.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerUnidadControlHistoricosRespuesta)
            Using DbConnectionTransaction As New MySql.Data.MySqlClient.MySqlConnection(Configuracion.Conexion)
                DbConnectionTransaction.Open()

                Try

                    Dim Cliente As PCL.Cliente = Await AutenticarAdministrador(DbConnectionTransaction, sync)

                    ' The five filter lists are passed by position, so their order here must match
                    ' the parameter order of BuscarTodos.
                    Dim UnidadControlHistoricos As List(Of UnidadControlHistorico) = Await UnidadControlHistorico.BuscarTodos(DbConnectionTransaction, sync, Me.IDs, Me.IDDiferentes, Me.IDUnidadesControl, Me.IDZipHistoricos, Me.Completos)

                    Dim ObtenerUnidadControlHistoricosRespuesta As New ObtenerUnidadControlHistoricosRespuesta(UnidadControlHistoricos)

                    Return ObtenerUnidadControlHistoricosRespuesta
                Catch ex As Exception
                    Throw ex
                Finally
                    DbConnectionTransaction.Close()
                End Try

            End Using
        End Function

        ''' <summary>
        ''' The sync flag picks a blocking channel call or an awaited async channel call on the web
        ''' route, and is passed on to Procesar on the local route.
        ''' </summary>
        Public Async Function Ejecutar(ByVal sync As Boolean) As Task(Of ObtenerUnidadControlHistoricosRespuesta)
            Dim excepcion As Exception = Nothing
            Try
                ' The same Configuracion.Conexion value serves as either a service address or a
                ' database connection string, depending on this check.
                If EsDireccionWeb(Configuracion.Conexion) Then
                    If sync Then
                        Return ObtenerChannel(Configuracion.Conexion, Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerUnidadControlHistoricos(Me))
                    Else
                        Return Await ObtenerAsyncChannel(Configuracion.Conexion, Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerUnidadControlHistoricos(Me))
                    End If
                Else
                    Return Await Me.Procesar(sync)
                End If
            Catch ex As Exception
                ' The exception is stored here and handled after the Try block, because Visual
                ' Basic does not allow Await inside a Catch block.
                excepcion = ex
            End Try
            ' This line is reached only after an exception, since both successful routes return
            ' inside the Try. A True result reruns the whole method, including the route choice,
            ' so retries stop only when the handler returns False.
            If Await PCL.Principal.V1.Aplicacion.ExcepcionHandler(Me, excepcion, sync) Then
                Return Await Me.Ejecutar(sync)
            Else
                ' Returns an empty list rather than Nothing, so a caller can iterate the result
                ' even after a failure.
                Return New ObtenerUnidadControlHistoricosRespuesta(New List(Of UnidadControlHistorico))
            End If
        End Function
    End Class

    <Serialization.DataContract>
    Public Class ObtenerUnidadControlHistoricosRespuesta
        Inherits PCL.Principal.V1.RespuestaServicio

        Private _UnidadControlHistoricos As List(Of UnidadControlHistorico)
        <Serialization.DataMember(Order:=100)>
        Public Property UnidadControlHistoricos As List(Of UnidadControlHistorico)
            Get
                Return _UnidadControlHistoricos
            End Get
            Set(value As List(Of UnidadControlHistorico))
                _UnidadControlHistoricos = value
            End Set
        End Property

        ''' <summary>
        ''' Stores the given list as it is, without checking it.
        ''' </summary>
        Public Sub New(ByVal UnidadControlHistoricos As List(Of UnidadControlHistorico))
            MyBase.New()
            Me.UnidadControlHistoricos = UnidadControlHistoricos
        End Sub
    End Class

End Namespace
