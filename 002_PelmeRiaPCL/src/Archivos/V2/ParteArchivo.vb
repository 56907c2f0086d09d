' Stores one chunk of a file's bytes, tied to a file by IDArchivo and placed by Orden, in the
' partearchivo MySQL table. Guardar inserts the row when ID is 0 and updates it otherwise,
' building its SQL from the names of the parameters it has already added. BuscarTodos reads active
' rows (RStatus = 1), filtered by optional lists, and loads the byte content only on request. Both
' take an open connection and a sync flag that picks blocking or awaited execution.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient

Namespace Archivos.V2

    <DataContract>
    Public Class ParteArchivo
        Inherits BaseModel
#Region "Propiedades"
        <DataMember(Order:=100)>
        <Display(Order:=-1)>
        Public Property IDArchivo As Integer

        <DataMember(Order:=101)>
        <Display(Order:=-1)>
        Public Property Orden As Integer

        <DataMember(Order:=102)>
        <Display(Order:=-1)>
        Public Property Bytes As Byte()

#End Region
#Region "Propiedages - no persistentes"
        ''' <summary>
        ''' These two properties lack DataMember, so DataContract serialization skips them, and
        ''' Guardar never writes them. They only track a save within the running process.
        ''' </summary>
        Public Property GuardarParteArchivoIniciadoAt As Date?

        Public Property TaskGuardarParteArchivo As Task(Of GuardarParteArchivoRespuesta)

#End Region
#Region "Metodos - constructores"

        ''' <summary>
        ''' Sets the content and returns the same instance, so the call can be chained after
        ''' construction.
        ''' </summary>
        Public Function ConBytes(pBytes() As Byte) As ParteArchivo
            Me.Bytes = pBytes
            Return Me
        End Function

#End Region
#Region "Metodos"

        Public Overrides Function ToString() As String
            Return Me.ID
        End Function

        ''' <summary>
        ''' The request targets only this part, as a one-item ID list.
        ''' </summary>
        Public Function ObtenerSolicitud(ByVal incluirBytes As Boolean) As ObtenerParteArchivosSolicitud
            Dim f = New ObtenerParteArchivosSolicitud(incluirBytes)
            f.IDs = {Me.ID}.ToList
            Return f
        End Function

        Public Function GuardarSolicitud() As GuardarParteArchivoSolicitud
            Return New GuardarParteArchivoSolicitud(Me)
        End Function

        Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
            Dim cmd = cn.CreateCommand
            cmd.Parameters.AddWithValue("IDArchivo", Me.IDArchivo)
            cmd.Parameters.AddWithValue("Orden", Me.Orden)
            cmd.Parameters.AddWithValue("Bytes", Me.Bytes)
            cmd.Parameters.AddWithValue("RStatus", Me.RStatus)

            ' An ID of 0 marks a row not yet stored, and only that case sets the creation time.
            If Me.ID = 0 Then
                Me.FHCreacion = Date.Now.FechaHora
                cmd.Parameters.AddWithValue("FH_Creacion", Me.FHCreacion)

                ' Column names come from the parameter names in the order they were added, so
                ' FH_Creacion must be added before this loop. With five parameters this yields
                ' INSERT INTO partearchivo (IDArchivo, Orden, Bytes, RStatus, FH_Creacion) VALUES
                ' (?IDArchivo,?Orden,?Bytes,?RStatus,?FH_Creacion).
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "INSERT INTO partearchivo (", ", ") + $"{cmd.Parameters(i - 1).ParameterName}" + If(i <> cmd.Parameters.Count, "", ")")
                Next
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, " VALUES (", ",") + $"?{cmd.Parameters(i - 1).ParameterName}" + If(i <> cmd.Parameters.Count, "", ")")
                Next
            Else
                Me.FHModificacion = Date.Now.FechaHora
                cmd.Parameters.AddWithValue("FH_Modificacion", Me.FHModificacion)
                ' Each parameter becomes a Name = ?Name assignment, and the last one closes with
                ' the WHERE clause.
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "UPDATE partearchivo SET ", ", ") + $"{cmd.Parameters(i - 1).ParameterName} = ?{cmd.Parameters(i - 1).ParameterName}" + If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
                Next
                ' ID is added after the loop, so it binds the WHERE placeholder without appearing
                ' among the SET assignments.
                cmd.Parameters.AddWithValue("ID", Me.ID)
            End If


            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync
            End If

            ' After an insert, the generated key is copied back, so a later Guardar updates this
            ' row instead of inserting a new one.
            If Me.ID = 0 Then Me.ID = cmd.LastInsertedId
        End Function

        Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean,
                                          pIncluirBytes As Boolean,
                                          Optional pIDs As IEnumerable(Of Integer) = Nothing,
                                          Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                                          Optional pIDArchivos As IEnumerable(Of Integer) = Nothing,
                                          Optional pOrdenList As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of ParteArchivo))

            Dim cmd = cn.CreateCommand

            cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion" &
                        ", IDArchivo" &
                        ", Orden" &
                        If(pIncluirBytes, ", Bytes", "") &
                        " FROM partearchivo WHERE RStatus = 1"

            ' A list of Nothing means no filter. An empty list matches nothing and returns an
            ' empty result without querying. The IDArchivo and Orden filters follow the same rule.
            If Not pIDs Is Nothing Then
                If pIDs.Any = False Then Return New List(Of ParteArchivo)
                For i = 1 To pIDs.Count
                    cmd.CommandText &=
                            If(i = 1, " AND ID IN (", ",") &
                            $"?ID{i}" &
                            If(i <> pIDs.Count, "", ")")
                    ' Placeholders are numbered from 1, so IDs {7, 9} produce AND ID IN
                    ' (?ID1,?ID2), bound to 7 and 9.
                    cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            End If

            ' Unlike the other filters, an empty exclusion list is simply ignored.
            If Not pIDDiferentes Is Nothing AndAlso pIDDiferentes.Any Then
                For i = 1 To pIDDiferentes.Count
                    cmd.CommandText &= If(i = 1, " AND ID NOT IN (", ",") +
                            $"?IDDiferente{i}" &
                            If(i <> pIDDiferentes.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
                Next
            End If

            If Not pIDArchivos Is Nothing Then
                If pIDArchivos.Any = False Then Return New List(Of ParteArchivo)
                For i = 1 To pIDArchivos.Count
                    cmd.CommandText &=
                            If(i = 1, " AND IDArchivo IN (", ",") &
                            $"?IDArchivo{i}" &
                            If(i <> pIDArchivos.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?IDArchivo{i}", pIDArchivos(i - 1))
                Next
            End If

            If Not pOrdenList Is Nothing Then
                If pOrdenList.Any = False Then Return New List(Of ParteArchivo)
                For i = 1 To pOrdenList.Count
                    cmd.CommandText &=
                            If(i = 1, " AND Orden IN (", ",") &
                            $"?Orden{i}" &
                            If(i <> pOrdenList.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?Orden{i}", pOrdenList(i - 1))
                Next
            End If

            Dim l As New List(Of ParteArchivo)

            Dim dr As Common.DbDataReader
            If sync Then
                dr = cmd.ExecuteReader
            Else
                dr = Await cmd.ExecuteReaderAsync
            End If
            Using dr
                ' The same flag that chose the execution call also picks blocking or awaited
                ' reads.
                Do While If(sync, dr.Read, Await dr.ReadAsync)
                    Dim x As New ParteArchivo
                    ' Columns are read by position, so this sequence must match the SELECT list. A
                    ' null IDArchivo or Orden leaves the property at 0.
                    Dim i As Integer = 0
                    x.ID = dr.GetInt32(i) : i += 1
                    If Not dr.IsDBNull(i) Then x.FHCreacion = (dr.GetDateTime(i))
                    i += 1
                    If Not dr.IsDBNull(i) Then x.FHModificacion = (dr.GetDateTime(i))
                    i += 1
                    If Not dr.IsDBNull(i) Then x.IDArchivo = (dr.GetInt32(i))
                    i += 1
                    If Not dr.IsDBNull(i) Then x.Orden = (dr.GetInt32(i))
                    If pIncluirBytes Then
                        i += 1
                        If Not dr.IsDBNull(i) Then
                            ' GetBytes with no buffer returns the field length. The array is sized
                            ' from it, minus one because VB array bounds are upper indices, and a
                            ' second call then copies the data.
                            Dim bytes(dr.GetBytes(i, 0, Nothing, 0, 0) - 1) As Byte
                            dr.GetBytes(i, 0, bytes, 0, bytes.Length)
                            x.Bytes = bytes
                        End If
                    End If
                    ' The query returns only rows with RStatus = 1, so the value is set without
                    ' reading it.
                    x.RStatus = 1
                    l.Add(x)
                Loop
            End Using

            Return l

        End Function
#End Region
    End Class

End Namespace
