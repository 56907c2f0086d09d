' Looks up download packages either by querying MySQL directly or by forwarding itself to a remote
' service, depending on whether the configured connection is a web address. Ejecutar is the entry
' point. It routes to a service channel or to Procesar, and on an exception it asks the shared
' exception handler whether to retry. Procesar runs the package lookup and all per-file lookups on
' one open connection before closing it. The sync flag is passed through every call, so the same
' code serves blocking and awaited callers.
Imports MySql.Data.MySqlClient
Imports System.ServiceModel
Imports System.Runtime.Serialization

Namespace Archivos.V2

    <DataContract>
    Public Class ObtenerPaqueteDescargasSolicitud : Inherits Principal.V1.SolicitudServicio

        ''' <summary>
        ''' These filters go unchanged to PaqueteDescarga.BuscarTodos along with IDs, IDDiferentes,
        ''' Tipos and Ultimo, which decides how Nothing or empty lists are treated.
        ''' </summary>
        <DataMember(Order:=100)> Public Property Estados As List(Of PaqueteDescarga.EstadoPaquete)
        <DataMember(Order:=101)> Public Property IDs As List(Of Integer)
        <DataMember(Order:=102)> Public Property IDDiferentes As List(Of Integer)
        <DataMember(Order:=103)> Public Property Tipos As List(Of PaqueteDescarga.TipoPaquete)
        ''' <summary>
        ''' When False, the response's file list stays empty and no file queries run.
        ''' </summary>
        <DataMember(Order:=104)> Public Property IncluirArchivos As Boolean
        <DataMember(Order:=105)> Public Property Ultimo As Boolean

        ''' <summary>
        ''' Only the state filter is set here; the other filters keep their defaults (Nothing lists,
        ''' False flags) unless they are assigned before Ejecutar.
        ''' </summary>
        Public Sub New(estados As List(Of PaqueteDescarga.EstadoPaquete))

            Me.Estados = estados

        End Sub

        ''' <summary>
        ''' On the local path, a fresh MySQL connection is opened and then closed in Finally, even
        ''' when a query throws.
        ''' </summary>
        Private Async Function Procesar(sync As Boolean) As Task(Of ObtenerPaqueteDescargasRespuesta)

            Using conexion = New MySqlConnection(Configuracion.Conexion)
                conexion.Open()
                Try

                    Dim paquetes = Await PaqueteDescarga.BuscarTodos(conexion,
                                                                     sync,
                                                                     Me.Estados,
                                                                     Me.IDs,
                                                                     Me.IDDiferentes,
                                                                     Me.Tipos,
                                                                     Me.Ultimo)

                    Dim archivos = New List(Of Archivo)
                    If Me.IncluirArchivos Then
                        ' The first two filters are left as Nothing, so only the found package IDs
                        ' narrow the package-to-file links.
                        Dim paquetesArchivos = Await PaqueteDescargaArchivo.BuscarTodos(conexion,
                                                                                        sync,
                                                                                        Nothing,
                                                                                        Nothing,
                                                                                        paquetes.IDs)
                        ' Each link is resolved by its exact name and checksum, with one query per
                        ' link, so the file list follows link order; FirstOrDefault adds Nothing
                        ' when no file matches.
                        For Each paqueteArchivo In paquetesArchivos
                            Dim archivo = (Await PCL.Archivos.V2.Archivo.BuscarTodos(conexion, sync,
                                                                     Nothing,
                                                                     Nothing,
                                                                     {paqueteArchivo.Nombre},
                                                                     {paqueteArchivo.Checksum},
                                                                     False)).FirstOrDefault
                            archivos.Add(archivo)
                        Next
                    End If

                    Return New ObtenerPaqueteDescargasRespuesta(paquetes, archivos)

                Catch ex As Exception
                    Throw ex
                Finally
                    conexion.Close()
                End Try
            End Using

        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of ObtenerPaqueteDescargasRespuesta)

            Dim excepcion As Exception = Nothing

            Try

                ' For a web address, the request goes over a service channel with the
                ' SegundosTimeout limit; sync picks the blocking Llamar or the awaited
                ' LlamarAsync.
                If Configuracion.Conexion.EsDireccionWeb Then
                    If sync Then
                        Return Configuracion.Conexion.
                                             ObtenerChannel(SegundosTimeout).
                                             Llamar(Function(canal) canal.ObtenerPaqueteDescargas(Me))
                    Else
                        Return Await Configuracion.Conexion.
                                                   ObtenerAsyncChannel(SegundosTimeout).
                                                   LlamarAsync(Function(canal) canal.ObtenerPaqueteDescargas(Me))
                    End If
                Else
                    Return Await Me.Procesar(sync)
                End If

            Catch ex As Exception
                ' Every successful path returns inside the Try, so reaching the handler below
                ' means an exception was caught.
                excepcion = ex
            End Try

            ' If the handler returns True, the whole request is retried recursively with no retry
            ' count here; if it returns False, an empty response is returned instead of
            ' rethrowing.
            If Await Principal.V1.Aplicacion.ExcepcionHandler(Me, excepcion, sync) Then
                Return Await Me.Ejecutar(sync)
            Else
                Return New ObtenerPaqueteDescargasRespuesta(New List(Of PaqueteDescarga), New List(Of Archivo))
            End If

        End Function

    End Class

End Namespace
