' Requests the approval methods of one cooperative account and maps each result into a
' MetodoAprobacionRalraLor. Ejecutar picks the path: if the connection is a web address, it calls
' the remote service over a sync or async channel. Otherwise Procesar runs locally: it
' prevalidates the API key, opens a MySQL connection, authenticates, calls the RalraLor client and
' maps the results. A failure on either path goes to the shared exception handler, which can ask
' for a full retry.
Imports System.ComponentModel.DataAnnotations
Imports Newtonsoft.Json
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports RalraLorClientWrapper
Imports PelmeRia.PCL.Principal.V1

Namespace RalraLor.V1
    <DataContract()>
    Partial Public Class ObtenerMetodosAprobacionRalraLorSolicitud
        Inherits RalraLorServiceSolicitud

        <DataMember()>
        Public Property Cooperativa As Principal.V1.PrincipalEnums.RalraLorServiceCooperativas

        <DataMember()>
        Public Property NumeroCuenta As String

        ''' <summary>
        ''' A successful call returns from inside the Try. Any exception is stored and rethrown only
        ''' after the Finally has closed the connection.
        ''' </summary>
        Private Async Function Procesar() As Task(Of ObtenerMetodosAprobacionRalraLorRespuesta)
            Dim ex As Exception = Nothing

            Await PrevalidarAPIKey(False).ConfigureAwait(False)

            ' Only Nothing is rejected here. An empty account number still reaches the service
            ' call.
            If Me.NumeroCuenta Is Nothing Then
                Throw New FaultException("Numero cuenta no definida")
            End If

            Using mySqlConnection As New MySql.Data.MySqlClient.MySqlConnection(ObtenerConexion())
                mySqlConnection.Open()
                Try
                    ' Authentication needs the open connection. Its API key and test-environment
                    ' flag are passed to the client call below.
                    Dim keyRespuesta As RalraLorAPIKey = Await AutenticarAPIKeyRalraLorService(mySqlConnection, False).ConfigureAwait(False)
                    Await LogDetalle(False, $"Buscando Métodos Aprobación {Cooperativa} Cuenta {NumeroCuenta}").ConfigureAwait(False)

                    ' Paso 2: Buscar Métodos Aprobación en RalraLor
                    Dim ralraLorApprovalInfo As List(Of RalraLorApprovalInfo)
                    Try
                        ralraLorApprovalInfo = Await RalraLorClient.Instance.GetApprovalInfos(
                        keyRespuesta.APIKeyRalraLor, keyRespuesta.AmbientePruebasRalraLor, Me.Cooperativa.ObtenerCooperativaRalraLor, Me.NumeroCuenta).ConfigureAwait(False)
                    Catch exLlamadaServicio As FaultException
                        LogDetalle(True, exLlamadaServicio.Message).GetAwaiter().GetResult()
                        Throw exLlamadaServicio
                    Catch exgral As Exception
                        LogExcepcion(True, exgral, "Ocurrió un error inesperado al llamar el servicio de RalraLor").GetAwaiter().GetResult()
                        Throw New FaultException("Ocurrió un error inesperado al llamar el servicio de cobros")
                    End Try
                    ' FIN


                    ' Paso3: Procesar métodos de aprobación
                    Dim resultadoMetodosAprobacion As List(Of MetodoAprobacionRalraLor) = New List(Of MetodoAprobacionRalraLor)
                    ' Each returned info yields one result in the same order. An empty client list
                    ' gives an empty, non-null result list.
                    For Each infoMetodoAprobacion As RalraLorApprovalInfo In ralraLorApprovalInfo
                        Dim nuevoMetodoAprobacion As New MetodoAprobacionRalraLor
                        nuevoMetodoAprobacion.TipoMetodoAprobacion = infoMetodoAprobacion.ApprovalMethod.Type
                        nuevoMetodoAprobacion.DireccionMetodoAprobacion = infoMetodoAprobacion.ApprovalMethod.Delivery
                        ' The client's document type is converted in two steps into the service
                        ' enum exposed by this contract.
                        nuevoMetodoAprobacion.TipoDocumentoPropietario = infoMetodoAprobacion.Owner.DocumentType.ObtenerDocumentTypeRalraLor.ObtenerTipoDocumentoServicio()
                        nuevoMetodoAprobacion.NumeroDocumentoPropietario = infoMetodoAprobacion.Owner.DocumentNumber
                        nuevoMetodoAprobacion.NombrePropietario = infoMetodoAprobacion.Owner.Name

                        resultadoMetodosAprobacion.Add(nuevoMetodoAprobacion)
                    Next
                    ' FIN

                    Return New ObtenerMetodosAprobacionRalraLorRespuesta(resultadoMetodosAprobacion)
                Catch ex2 As Exception
                    ex = ex2
                Finally
                    mySqlConnection.Close()
                End Try
            End Using

            ' Reached only when the Try caught an exception, because success returned earlier.
            Throw ex
        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerMetodosAprobacionRalraLorRespuesta)
            Dim ex As Exception = Nothing
            Try
                ' The same request object is sent through the channel, so a remote service can run
                ' its own Procesar.
                If ObtenerConexion.EsDireccionWeb() Then
                    If sync Then
                        Return ObtenerChannel(ObtenerConexion, SegundosTimeout).Llamar(Function(canal) canal.ObtenerMetodosAprobacionRalraLor(Me))
                    Else
                        Return Await ObtenerAsyncChannel(ObtenerConexion, SegundosTimeout).LlamarAsync(Function(canal) canal.ObtenerMetodosAprobacionRalraLor(Me))
                    End If
                Else
                    Return Await Procesar().ConfigureAwait(False)
                End If
            Catch ex2 As Exception
                ex = ex2
            End Try

            ' The handler receives the request, the exception and the sync flag. Returning True
            ' reruns Ejecutar from the start, so the handler alone decides how many retries
            ' happen.
            If Await ObtenerExcepcionHandler()(Me, ex, sync) Then
                Return Await Ejecutar(sync)
            End If

            ' When the handler declines, callers get a response whose MetodosAprobacion is Nothing
            ' instead of an exception.
            Return New ObtenerMetodosAprobacionRalraLorRespuesta(Nothing)
        End Function
    End Class

    <DataContract()>
    Public Class ObtenerMetodosAprobacionRalraLorRespuesta
        Inherits RalraLorServiceRespuesta
        <DataMember()>
        Public Property MetodosAprobacion As List(Of MetodoAprobacionRalraLor)

        ''' <summary>
        ''' The list is stored as given and may be Nothing.
        ''' </summary>
        Public Sub New(MetodoAprobacions As List(Of MetodoAprobacionRalraLor))
            Me.MetodosAprobacion = MetodoAprobacions
        End Sub
    End Class
End Namespace
