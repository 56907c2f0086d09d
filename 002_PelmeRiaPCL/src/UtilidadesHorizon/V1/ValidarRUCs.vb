' Checks a list of RUC strings written as number-hyphen-digit and returns the ones that cannot be
' confirmed. Ejecutar forwards the request to a remote service channel when the chosen connection
' is a web address. Otherwise it runs Procesar locally against MySQL. Procesar sorts the inputs
' into well-formed candidates and rejects, then queries RUC.BuscarTodos with the candidate
' numbers, appends five fixed entries, and matches each candidate on both number and DV. Failures
' go to an exception handler that may cause a retry.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace UtilidadesHorizon.V1
    <DataContract>
    Partial Public Class ValidarRUCsSolicitud
        Inherits SolicitudServicio

        ''' <summary>
        ''' Procesar iterates this list directly, so it must not be Nothing when the request is
        ''' processed locally.
        ''' </summary>
        <DataMember(Order:=100)> Public Property RUCs As List(Of String)

        Public Sub New(rUCs As List(Of String))
            Me.RUCs = rUCs
        End Sub

        Private Async Function Procesar(sync As Boolean) As Task(Of ValidarRUCsRespuesta)
            Dim RUCsBuscar = New List(Of String)
            ' Despite the name, this holds the integer part before the hyphen, and it is the
            ' filter passed to BuscarTodos. DVDudoso only receives the parse result.
            Dim DVDudosos = New List(Of Integer)
            Dim RUCsNoExistentes = New List(Of String)
            Dim DVDudoso As Short
            ' For example, "80012345-6" becomes a candidate if EsRUC accepts it, because it splits
            ' into two parts, both parse and the DV is one character. "80012345-67" fails the
            ' length check and is reported straight away.
            For Each RUC_ In RUCs
                If RUC_.EsRUC Then
                    Dim d = RUC_.Split("-")
                    If d.Length = 2 Then
                        Dim número As Integer
                        If Integer.TryParse(d(0), número) Then
                            If d(1).Length = 1 AndAlso Short.TryParse(d(1), DVDudoso) Then
                                RUCsBuscar.Add(RUC_)
                                DVDudosos.Add(número)
                            Else
                                RUCsNoExistentes.Add(RUC_)
                            End If
                        Else
                            RUCsNoExistentes.Add(RUC_)
                        End If
                    Else
                        RUCsNoExistentes.Add(RUC_)
                    End If
                Else
                    RUCsNoExistentes.Add(RUC_)
                End If
            Next
            Dim RUCsExistentes As List(Of RUC)
            Using conexión = New MySqlConnection(If(Conexion, Configuracion.Conexion))
                Try
                    conexión.Open()
                    ' RUCsExistentes is assigned only here. A failed query propagates out of
                    ' Procesar, so the list is always set when the code below runs.
                    RUCsExistentes = Await RUC.BuscarTodos(conexión, sync, Nothing, Nothing, DVDudosos)
                Catch ex As Exception
                    Throw ex
                Finally
                    conexión.Close()
                End Try
            End Using
            ' These five number/DV pairs are accepted even when the database returned no row for
            ' them.
            RUCsExistentes.Add(New RUC With {.Numero = 44444401, .DV = 7})
            RUCsExistentes.Add(New RUC With {.Numero = 55555501, .DV = 1})
            RUCsExistentes.Add(New RUC With {.Numero = 77777701, .DV = 0})
            RUCsExistentes.Add(New RUC With {.Numero = 88888801, .DV = 5})
            RUCsExistentes.Add(New RUC With {.Numero = 99999901, .DV = 0})
            ' A candidate counts as existing only when one entry matches both its number and its
            ' DV. A known number with a different DV is still reported.
            For Each buscado In RUCsBuscar
                Dim numero As Integer = buscado.Split("-")(0)
                Dim dv As Short = buscado.Split("-")(1)
                If RUCsExistentes.Where(
                        Function(li)
                            Return li.Numero = numero AndAlso li.DV = dv
                        End Function).FirstOrDefault Is Nothing Then
                    RUCsNoExistentes.Add(buscado)
                End If
            Next
            ' Exitoso is True even when some RUCs were reported as non-existent.
            Return New ValidarRUCsRespuesta(RUCsNoExistentes, True)
        End Function

        Public Async Function Ejecutar(sync As Boolean) As Task(Of ValidarRUCsRespuesta)
            Dim excepción As Exception
            Try
                If If(Conexion, Configuracion.Conexion).EsDireccionWeb Then
                    If sync Then
                        Dim ch As IUtilidadesHorizonService = ObtenerChannel(If(Conexion, Configuracion.Conexion), SegundosTimeout)
                        Return ch.Llamar(Function(canal) canal.ValidarRUCs(Me))
                    Else
                        Dim ach As IUtilidadesHorizonServiceAsync = ObtenerAsyncChannel(If(Conexion, Configuracion.Conexion), SegundosTimeout)
                        Return Await ach.LlamarAsync(Function(canal) canal.ValidarRUCs(Me))
                    End If
                Else
                    Return Await Procesar(sync)
                End If
            Catch ex As Exception
                excepción = ex
            End Try
            ' When the handler returns True, the whole call repeats with the same sync flag.
            ' Otherwise the result is an empty list with Exitoso False, so callers must check
            ' Exitoso rather than rely on an empty list.
            If Await ObtenerExcepcionHandler.Invoke(Me, excepción, sync) Then Return Await Ejecutar(sync)
            Return New ValidarRUCsRespuesta(New List(Of String)(), False)
        End Function
    End Class

    <DataContract>
    Public Class ValidarRUCsRespuesta
        Inherits RespuestaServicio

        ''' <summary>
        ''' Malformed inputs come first, in input order, followed by well-formed candidates that
        ''' found no match.
        ''' </summary>
        <DataMember(Order:=100)> Public Property RUCsNoExistentes As List(Of String)
        <DataMember(Order:=101)> Public Property Exitoso As Boolean

        Public Sub New(rUCsNoExistentes As List(Of String), exitoso As Boolean)
            Me.RUCsNoExistentes = rUCsNoExistentes
            Me.Exitoso = exitoso
        End Sub

    End Class
End Namespace
