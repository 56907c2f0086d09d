' Maps client file records between this object and the clientearchivo MySQL table, and builds
' request objects from an instance. Guardar inserts when ID is zero and updates otherwise, stamps
' the matching timestamp first, and after an insert copies the generated key back into ID.
' BuscarTodos reads only rows with rstatus = 1 and adds one parameterized IN or NOT IN clause for
' each filter it is given. Both methods use the caller's connection, and the sync flag chooses
' between blocking and awaited ADO.NET calls.
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient
Imports System.ComponentModel.DataAnnotations

Namespace Principal.V1
''' <summary>
''' Only members marked DataMember are serialized, and their Order values fix where they appear in
''' the serialized form.
''' </summary>
<DataContractAttribute>
Public Class ClienteArchivo
    Inherits BaseModel

    ''' <summary>
    ''' A Display order of -1 sorts this property ahead of fields that keep the default order in
    ''' DataAnnotations-aware views.
    ''' </summary>
    <DataMemberAttribute(Order:=100)>
    <Display(Order:=-1)>
    Public Property IDCliente As Integer
    <DataMemberAttribute(Order:=101)>
    Public Property Nombre As String

    Public Overrides Function ToString() As String
        ' The text uses the record's own ID, not IDCliente; for example, Nombre "a.pdf" with ID 7
        ' gives "a.pdf (ID 7)".
        Return String.Format("{0} (ID {1})", Me.Nombre, Me.ID)
    End Function

    Public Function ObtenerSolicitud() As ObtenerClienteArchivosSolicitud
        Dim oSolicitud As New ObtenerClienteArchivosSolicitud
        ' The request asks for this one record through a single-element ID list.
        oSolicitud.IDs = {Me.ID}.ToList
        Return oSolicitud
    End Function

    Public Function GuardarSolicitud() As GuardarClienteArchivoSolicitud
        Return New GuardarClienteArchivoSolicitud(Me)
    End Function

    Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
        Dim cm = cn.CreateCommand
        ' An ID of zero marks a record that has not been stored yet; any other value is treated as
        ' an existing row key.
        If Me.ID = 0 Then
            Me.FHCreacion = Date.Now.FechaHora
            cm.CommandText = _
                "insert into clientearchivo " & _
                "(idcliente, nombre," & _
                " fh_creacion, fh_modificacion, rstatus) " & _
                "values " & _
                "(?idcliente, ?nombre," & _
                " ?fh_creacion, ?fh_modificacion, ?rstatus)"
            cm.Parameters.AddWithValue("fh_creacion", Me.FHCreacion)
            cm.Parameters.AddWithValue("fh_modificacion", Me.FHModificacion)
            cm.Parameters.AddWithValue("rstatus", Me.RStatus)
            cm.Parameters.AddWithValue("idcliente", Me.IDCliente)
            cm.Parameters.AddWithValue("nombre", Me.Nombre)
            If sync Then
                cm.ExecuteNonQuery()
            Else
                Await cm.ExecuteNonQueryAsync
            End If
            ' LastInsertedId is a Long and is narrowed into the Integer ID, so a later save of
            ' this instance takes the update branch.
            Me.ID = cm.LastInsertedId
        Else
            Me.FHModificacion = Date.Now.FechaHora
            ' The update rewrites every column, including fh_creacion, so the creation time held
            ' in memory is written back as it is.
            cm.CommandText = _
                "update clientearchivo " & _
                "set fh_creacion = ?fh_creacion," & _
                " fh_modificacion = ?fh_modificacion," & _
                " rstatus = ?rstatus," & _
                " idcliente = ?idcliente," & _
                " nombre = ?nombre " & _
                "where id = ?id"
            cm.Parameters.AddWithValue("id", Me.ID)
            cm.Parameters.AddWithValue("fh_creacion", Me.FHCreacion)
            cm.Parameters.AddWithValue("fh_modificacion", Me.FHModificacion)
            cm.Parameters.AddWithValue("rstatus", Me.RStatus)
            cm.Parameters.AddWithValue("idcliente", Me.IDCliente)
            cm.Parameters.AddWithValue("nombre", Me.Nombre)
            If sync Then
                cm.ExecuteNonQuery()
            Else
                Await cm.ExecuteNonQueryAsync
            End If
        End If
    End Function

    Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, _
                                       Optional pIDs As IEnumerable(Of Integer) = Nothing, _
                                       Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing, _
                                       Optional pIDClientes As IEnumerable(Of Integer) = Nothing, _
                                       Optional pNombres As IEnumerable(Of String) = Nothing) _
                                                                                As Task(Of List(Of ClienteArchivo))
        Dim cm = cn.CreateCommand
        cm.CommandText = _
            "select id, fh_creacion, fh_modificacion, idcliente, nombre " & _
            "from clientearchivo " & _
            "where rstatus = 1"
        ' A Nothing filter adds no restriction, but an empty list can match nothing, so the method
        ' returns an empty list without querying; pIDDiferentes differs because an empty exclusion
        ' list is simply skipped.
        If pIDs IsNot Nothing Then
            If Not pIDs.Any Then Return New List(Of ClienteArchivo)
            For n1 As Integer = 1 To pIDs.Count
                ' For pIDs {4, 9}, pass one appends " and id in (?id1" and pass two appends
                ' ",?id2)", giving " and id in (?id1,?id2)" with two bound parameters.
                cm.CommandText &= If(n1 = 1, " and id in (", ",") & _
                                  String.Format("?id{0}", n1) & _
                                  If(n1 <> pIDs.Count, "", ")")
                cm.Parameters.AddWithValue(String.Format("?id{0}", n1), _
                                           pIDs(n1 - 1))
            Next
        End If
        If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
            For n1 As Integer = 1 To pIDDiferentes.Count
                cm.CommandText &= If(n1 = 1, " and id not in (", ",") & _
                                  String.Format("?iddiferente{0}", n1) & _
                                  If(n1 <> pIDDiferentes.Count, "", ")")
                cm.Parameters.AddWithValue(String.Format("?iddiferente{0}", n1), _
                                           pIDDiferentes(n1 - 1))
            Next
        End If
        If pIDClientes IsNot Nothing Then
            If Not pIDClientes.Any Then Return New List(Of ClienteArchivo)
            For n1 As Integer = 1 To pIDClientes.Count
                cm.CommandText &= If(n1 = 1, " and idcliente in (", ",") & _
                                  String.Format("?idcliente{0}", n1) & _
                                  If(n1 <> pIDClientes.Count, "", ")")
                cm.Parameters.AddWithValue(String.Format("?idcliente{0}", n1), _
                                           pIDClientes(n1 - 1))
            Next
        End If
        If pNombres IsNot Nothing Then
            If Not pNombres.Any Then Return New List(Of ClienteArchivo)
            For n1 As Integer = 1 To pNombres.Count
                cm.CommandText &= If(n1 = 1, " and nombre in (", ",") & _
                                  String.Format("?nombre{0}", n1) & _
                                  If(n1 <> pNombres.Count, "", ")")
                cm.Parameters.AddWithValue(String.Format("?nombre{0}", n1), _
                                           pNombres(n1 - 1))
            Next
        End If
        Dim lista As New List(Of ClienteArchivo)
        ' The If operator evaluates only the chosen branch, so the sync path never awaits.
        Using dr = If(sync, cm.ExecuteReader, Await cm.ExecuteReaderAsync)
            Do While If(sync, dr.Read, Await dr.ReadAsync)
                ' col advances in the same order as the select list, so a column added to the
                ' query must be read at its matching position.
                Dim col As Integer
                Dim o = New ClienteArchivo
                col = 0
                o.ID = dr.GetInt32(col)
                col = col + 1
                If Not dr.IsDBNull(col) Then o.FHCreacion = dr.GetDateTime(col)
                col = col + 1
                If Not dr.IsDBNull(col) Then o.FHModificacion = dr.GetDateTime(col)
                col = col + 1
                If Not dr.IsDBNull(col) Then o.IDCliente = dr.GetInt32(col)
                col = col + 1
                If Not dr.IsDBNull(col) Then o.Nombre = dr.GetString(col)
                ' The query returns only rows with rstatus = 1, so RStatus is set directly instead
                ' of being read.
                o.RStatus = 1
                lista.Add(o)
            Loop
        End Using
        ' The list may be empty but is never Nothing.
        Return lista
    End Function

End Class
End Namespace
