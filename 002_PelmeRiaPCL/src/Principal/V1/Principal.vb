Imports System.ServiceModel
Imports Microsoft.EntityFrameworkCore
Imports MySql.Data.MySqlClient
Imports System.Runtime.Serialization


Namespace Principal.V1

    'ObtenerAPIKeys

    <DataContract>
    Public Class ObtenerAPIKeysSolicitud
        Inherits SolicitudServicio

        <DataMember>
        Public Property IDs As List(Of Integer)

        <DataMember>
        Public Property IDDiferentes As List(Of Integer)

        <DataMember>
        Public Property Key As String


        ''' <summary>
        ''' Opens its own MySQL connection from PrincipalConfiguracion.Conexion, so each call holds
        ''' a separate connection for the length of the query.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerAPIKeysRespuesta)
            Using conexionMySql = New MySqlConnection(PrincipalConfiguracion.Conexion)
                conexionMySql.Open()
                Try
                    ' The administrator check runs only when no Key is given; a lookup that
                    ' supplies a Key goes straight to the query.
                    If Key Is Nothing Then
                        Await Me.AutenticarAdministrador(conexionMySql, sync)
                    End If
                    ' IDs, IDDiferentes and Key are all passed to APIKey.BuscarTodos, which does
                    ' the filtering.
                    Dim APIKeys = Await Principal.V1.APIKey.BuscarTodos(conexionMySql, sync, Me.IDs, Me.IDDiferentes, Me.Key)
                    Return New ObtenerAPIKeysRespuesta(APIKeys)
                Catch ex As Exception
                    Throw ex
                Finally
                    conexionMySql.Close()
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Sends the request over a remote channel when the connection is a web address, otherwise
        ''' runs Procesar locally; sync picks the blocking channel over the async one.
        ''' </summary>
        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerAPIKeysRespuesta)
            Dim Excepcion As Exception = Nothing
            Try
                If Me.ObtenerConexion.EsDireccionWeb Then
                    If sync Then
                        Return Me.ObtenerConexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerAPIKeys(Me))
                    Else
                        Return Await Me.ObtenerConexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerAPIKeys(Me))
                    End If
                Else
                    Return Await Me.Procesar(sync)
                End If
            Catch ex As Exception
                Excepcion = ex
            End Try
            ' This is reached only after a failure, because every successful path returns inside
            ' the Try. A true result retries the whole call recursively, with no limit in this
            ' method.
            Dim Reintentar = Await Aplicacion.ExcepcionHandler(Me, Excepcion, sync)
            If Reintentar Then
                Return Await Me.Ejecutar(sync)
            Else
                ' When no retry is wanted, callers get an empty list rather than Nothing.
                Return New ObtenerAPIKeysRespuesta(New List(Of APIKey))
            End If
        End Function

    End Class

    <DataContract>
    Public Class ObtenerAPIKeysRespuesta
        Inherits RespuestaServicio

        Sub New(APIKeys As List(Of APIKey))
            Me.APIKeys = APIKeys
        End Sub

        <DataMember>
        Public Property APIKeys As List(Of APIKey)

    End Class

End Namespace
