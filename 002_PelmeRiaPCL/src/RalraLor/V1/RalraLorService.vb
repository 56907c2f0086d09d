Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1.PrincipalEnums
Imports MySql.Data.MySqlClient
Namespace RalraLor.V1

    ''' <summary>
    ''' Solicitud para obtener las transacciones de RalraLorService.
    ''' </summary>
    <DataContract()> Public Class ObtenerRalraLorServiceTransaccionesSolicitud
        Inherits RalraLorServiceSolicitud

        ''' <summary>
        ''' Los identificadores de las transacciones buscadas.
        ''' </summary>
        ''' <returns></returns>
        <DataMember()> Public Property IDs As List(Of Integer)
        ''' <summary>
        ''' Los identificadores de las transacciones diferentes buscadas.
        ''' </summary>
        ''' <returns></returns>
        <DataMember()> Public Property IDDiferentes As List(Of Integer)

        ''' <summary>
        ''' Si se incluyen las transacciones de otras API Keys. Por defecto false.
        ''' </summary>
        ''' <returns></returns>
        <DataMember()> Public Property IncluirDeOtrosAPIKeys As Boolean
        ''' <summary>
        ''' Cooperativa del débito.
        ''' </summary>
        ''' <returns></returns>
        <DataMember()> Public Property CooperativaDebito As RalraLorServiceCooperativas
        ''' <summary>
        ''' Cuenta del débito.
        ''' </summary>
        ''' <returns></returns>
        <DataMember()> Public Property CuentaDebito As String

        ''' <summary>
        ''' Procesar la solicitud.
        ''' </summary>
        ''' <param name="sync">Si es síncrono.</param>
        ''' <returns></returns>
        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerRalraLorServiceTransaccionesRespuesta)

            ' Verificar la API Key
            If Not Me.IncluirDeOtrosAPIKeys Then
                ' Only checked when the search is limited to the caller's own API key. The
                ' all-keys path relies on administrator authentication instead.
                Await Me.PrevalidarAPIKey(False)
            End If

            ' Establecer la conexión
            Using mySQLConexion As New MySqlConnection(ObtenerConexion())

                ' Abrir la conexión
                mySQLConexion.Open()

                Try
                    ' Logs
                    If Me.IncluirDeOtrosAPIKeys Then
                        ' With other API keys included, the search gets Nothing as its API key
                        ' filter, so it is not limited to one owner.
                        Await Me.AutenticarAdministrador(mySQLConexion, sync)
                        Await Me.LogDetalle(sync, "Buscando transacciones (todos)")
                    Else
                        ' Autenticar
                        Await Me.AutenticarAPIKeyRalraLorService(mySQLConexion, False)
                        Await Me.LogDetalle(sync, "Buscando transacciones")
                    End If

                    ' Buscar las transacciones
                    Dim txs = Await RalraLorServiceTransaccion.BuscarTodos(mySQLConexion, sync, Me.IDs, Me.IDDiferentes, If(Me.IncluirDeOtrosAPIKeys, Nothing, New Integer?(Me.APIKey.ID)), Me.CooperativaDebito, Me.CuentaDebito)

                    ' Armar el resultado
                    Dim resultado As New ObtenerRalraLorServiceTransaccionesRespuesta(txs)

                    ' Devolver el resultado
                    Return resultado

                    ' Queda como una excepción
                Catch ex As Exception

                    ' Rethrows with the original stack trace. The Finally still closes the
                    ' connection.
                    Throw

                    ' Cerrar la conexión
                Finally
                    mySQLConexion.Close()
                End Try
            End Using
        End Function

        ''' <summary>
        ''' Ejecuta la solicitud de forma asíncrona.
        ''' </summary>
        ''' <param name="sync">Si es síncrono.</param>
        ''' <returns></returns>
        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerRalraLorServiceTransaccionesRespuesta)
            Dim excepcion As Exception = Nothing
            Try

                If EsDireccionWeb(Me.ObtenerConexion) Then
                    ' With sync set, the blocking channel call runs inside this Async function and
                    ' its task completes synchronously.
                    If sync Then
                        ' Ejecutar la solicitud a través del Channel de forma SÍNCRONA
                        Return Me.ObtenerConexion.ObtenerChannel(Me.SegundosTimeout).Llamar(Function(canal) canal.ObtenerRalraLorServiceTransacciones(Me))
                    Else
                        ' Ejecutar la solicitud a través del Channel de forma ASÍNCRONA
                        Return Await Me.ObtenerConexion.ObtenerAsyncChannel(Me.SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerRalraLorServiceTransacciones(Me))
                    End If
                Else
                    ' Ejecutar de forma local 
                    Return Await Me.Procesar(sync)
                End If

            Catch ex As Exception

                ' Keep the exception and handle it after the Try because Visual Basic does not
                ' allow Await inside a Catch block.
                excepcion = ex

            End Try

            ' Only reached after an exception, because every path in the Try returns, so excepcion
            ' is never Nothing here. The handler's result decides between retrying and returning
            ' empty.
            Dim reintentar As Boolean = Await Me.ObtenerExcepcionHandler()(Me, excepcion, sync)
            If reintentar Then
                ' Each retry starts over, including the choice between the remote and local paths.
                ' Only the handler limits how many times this repeats.
                Return Await Me.Ejecutar(sync)
            Else
                ' The failure is not rethrown, so the caller gets an empty list both when the
                ' request fails and when nothing matches.
                Return New ObtenerRalraLorServiceTransaccionesRespuesta(New List(Of RalraLorServiceTransaccion)())
            End If
        End Function

    End Class

    ''' <summary>
    ''' Respuesta de la solicitud para obtener las transacciones.
    ''' </summary>
    <DataContract()> Public Class ObtenerRalraLorServiceTransaccionesRespuesta
        Inherits RalraLorServiceRespuesta

        ''' <summary>
        ''' Las transacciones buscadas.
        ''' </summary>
        ''' <returns></returns>
        <DataMember()> Public Property RalraLorServiceTransacciones As List(Of RalraLorServiceTransaccion)

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <param name="RalraLorServiceTransacciones">Las transacciones encontradas.</param>
        Public Sub New(RalraLorServiceTransacciones As List(Of RalraLorServiceTransaccion))
            MyBase.New()

            Me.RalraLorServiceTransacciones = RalraLorServiceTransacciones
        End Sub
    End Class


End Namespace
