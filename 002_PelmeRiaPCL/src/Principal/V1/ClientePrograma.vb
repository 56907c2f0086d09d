' Maps rows of the MySQL table clienteprograma to a serializable object that can save itself and
' be loaded in bulk. GuardarAsync inserts when ID is 0 and otherwise updates, stamping the
' creation or modification time first. BuscarTodos builds a select from optional filters and turns
' each row into an instance. Both take a connection that must already be open, plus a sync flag
' that chooses blocking or asynchronous execution. ArchivoTipo is stored as a short in
' tipoarchivo.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

Imports MySql.Data.MySqlClient

Namespace Principal.V1
  <DataContract>
  Public Class ClientePrograma
    Inherits BaseModel

    <Display(Order:=-1)>
    <DataMember(Order:=100)>
    Public Property IDCliente As Integer

    <Display(Order:=-1)>
    <DataMember(Order:=101)>
    Public Property Nombre As String

    <Display(Order:=-1)>
    <DataMember(Order:=102)>
    Public Property TipoArchivo As ArchivoTipo

    <Display(Name:="Base Datos")>
    <DataMember(Order:=103)>
    Public Property NombreBD As String

    <Display(Order:=-1)>
    <DataMember(Order:=104)>
    Public Property IDUltimoHistoricoCompleto As Integer?

    ''' <summary>
    ''' It has no DataMember, so it is not serialized, and it is neither written nor read by the SQL
    ''' here; only IDUltimoHistoricoCompleto is persisted.
    ''' </summary>
    <Display(Order:=-1)>
    Public Property UltimoHistoricoCompletoUnbound As UnidadControlHistorico

    <Display(Order:=-1)>
    <DataMember(Order:=105)>
    Public Property EsOpcional As Short

    Public Overrides Function ToString() As String
      ' For example, Nombre "Caja" with ID 5 gives "Caja (ID 5)".
      Return $"{Nombre} (ID {ID})"

    End Function

    ''' <summary>
    ''' Builds a request whose IDs list holds only this instance's ID.
    ''' </summary>
    Public Function ObtenerSolicitud() As ObtenerClienteProgramasSolicitud
      Return New ObtenerClienteProgramasSolicitud With {
        .IDs = New Integer() {ID}.ToList
      }

    End Function

    Public Async Function GuardarAsync(cn As MySqlConnection, sync As Boolean) As Task
      Dim cmd = cn.CreateCommand

      ' An ID of 0 marks an object that has never been saved.
      If ID = 0 Then
        ' Only FHCreacion is stamped on insert; FHModificacion is sent with whatever value it
        ' already holds.
        FHCreacion = FechaHora(Date.Now)

        cmd.CommandText = $"insert into clienteprograma (fh_creacion, fh_modificacion, rstatus, idcliente, nombre, tipoarchivo, nombrebd, idultimohistoricocompleto, esopcional) values (?fh_creacion, ?fh_modificacion, ?rstatus, ?idcliente, ?nombre, ?tipoarchivo, ?nombrebd, ?idultimohistoricocompleto, ?esopcional)"
        cmd.Parameters.AddWithValue("fh_creacion", FHCreacion)
        cmd.Parameters.AddWithValue("fh_modificacion", FHModificacion)
        cmd.Parameters.AddWithValue("rstatus", RStatus)
        cmd.Parameters.AddWithValue("idcliente", IDCliente)
        cmd.Parameters.AddWithValue("nombre", Nombre)
        cmd.Parameters.AddWithValue("tipoarchivo", TipoArchivo)
        cmd.Parameters.AddWithValue("nombrebd", NombreBD)
        cmd.Parameters.AddWithValue("idultimohistoricocompleto", IDUltimoHistoricoCompleto)
        cmd.Parameters.AddWithValue("esopcional", EsOpcional)
        If sync Then
          cmd.ExecuteNonQuery()
        Else
          Await cmd.ExecuteNonQueryAsync
        End If

        ' Copies the generated key back into ID, so the next call updates this row instead of
        ' inserting a duplicate; CInt throws if the key exceeds Integer.MaxValue.
        ID = CInt(cmd.LastInsertedId)
      Else
        ' The update rewrites every column, fh_creacion included, so FHCreacion must still hold
        ' the loaded value or the stored creation time is overwritten.
        FHModificacion = FechaHora(Date.Now)

        cmd.CommandText = $"update clienteprograma set fh_creacion = ?fh_creacion, fh_modificacion = ?fh_modificacion, rstatus = ?rstatus, idcliente = ?idcliente, nombre = ?nombre, tipoarchivo = ?tipoarchivo, nombrebd = ?nombrebd, idultimohistoricocompleto = ?idultimohistoricocompleto, esopcional = ?esopcional where id = ?id"
        cmd.Parameters.AddWithValue("fh_creacion", FHCreacion)
        cmd.Parameters.AddWithValue("fh_modificacion", FHModificacion)
        cmd.Parameters.AddWithValue("rstatus", RStatus)
        cmd.Parameters.AddWithValue("idcliente", IDCliente)
        cmd.Parameters.AddWithValue("nombre", Nombre)
        cmd.Parameters.AddWithValue("tipoarchivo", TipoArchivo)
        cmd.Parameters.AddWithValue("nombrebd", NombreBD)
        cmd.Parameters.AddWithValue("idultimohistoricocompleto", IDUltimoHistoricoCompleto)
        cmd.Parameters.AddWithValue("esopcional", EsOpcional)
        ' If no row has this id, nothing changes and no error is raised here.
        cmd.Parameters.AddWithValue("id", ID)
        If sync Then
          cmd.ExecuteNonQuery()
        Else
          Await cmd.ExecuteNonQueryAsync
        End If

      End If

    End Function

    ''' <summary>
    ''' Filters are joined with AND, and a filter left as Nothing is ignored. An empty pIDs or
    ''' pIDClientes returns an empty list without querying, while an empty pIDDiferentes is simply
    ''' skipped.
    ''' </summary>
    Public Shared Async Function BuscarTodos(cn As MySqlConnection,
                                              sync As Boolean,
                                              Optional pIDs As IEnumerable(Of Integer) = Nothing,
                                              Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                                              Optional pIDClientes As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of ClientePrograma))
      Dim cmd = cn.CreateCommand
      ' Only rows with rstatus 1 are returned, and the order of the selected columns must match
      ' the indexes read in the loop below.
      cmd.CommandText = "select id, fh_creacion, fh_modificacion, idcliente, nombre, tipoarchivo, nombrebd, idultimohistoricocompleto, esopcional from clienteprograma where rstatus = 1"

      If pIDs IsNot Nothing Then
        If Not pIDs.Any Then Return New List(Of ClientePrograma)
        For i = 1 To pIDs.Count
          ' For example, pIDs {7, 9} appends " and id in (?id1,?id2)" with ?id1 = 7 and ?id2 = 9;
          ' the closing parenthesis is added only on the last element.
          cmd.CommandText &= $"{If(i = 1, " and id in (", ",")}?id{i}{If(i <> pIDs.Count, "", ")")}"
          cmd.Parameters.AddWithValue($"?id{i}", pIDs(i - 1))
        Next
      End If

      If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
        For i = 1 To pIDDiferentes.Count
          cmd.CommandText &= $"{If(i = 1, " and id not in (", ",")}?iddiferente{i}{If(i <> pIDDiferentes.Count, "", ")")}"
          cmd.Parameters.AddWithValue($"?iddiferente{i}", pIDDiferentes(i - 1))
        Next
      End If

      If pIDClientes IsNot Nothing Then
        If Not pIDClientes.Any Then Return New List(Of ClientePrograma)
        For i = 1 To pIDClientes.Count
          cmd.CommandText &= $"{If(i = 1, " and idcliente in (", ",")}?idcliente{i}{If(i <> pIDClientes.Count, "", ")")}"
          cmd.Parameters.AddWithValue($"?idcliente{i}", pIDClientes(i - 1))
        Next
      End If

      Dim res As New List(Of ClientePrograma)

      ' The Using block closes the reader on both the blocking and the async path.
      Using r = If(sync, cmd.ExecuteReader, Await cmd.ExecuteReaderAsync)
        Do While If(sync, r.Read, Await r.ReadAsync)
          Dim unidad As New ClientePrograma
          ' i walks the columns in select order, so adding a column means changing both the query
          ' and this sequence.
          Dim i = 0
          ' id is read without a null check; every other column keeps its default when it is NULL.
          unidad.ID = r.GetInt32(i)
          i += 1
          If Not r.IsDBNull(i) Then unidad.FHCreacion = r.GetDateTime(i)
          i += 1
          If Not r.IsDBNull(i) Then unidad.FHModificacion = r.GetDateTime(i)
          i += 1
          If Not r.IsDBNull(i) Then unidad.IDCliente = r.GetInt32(i)
          i += 1
          If Not r.IsDBNull(i) Then unidad.Nombre = r.GetString(i)
          i += 1
          ' Any stored short is cast without validation, so values outside 1 to 4 still produce an
          ' ArchivoTipo.
          If Not r.IsDBNull(i) Then unidad.TipoArchivo = CType(r.GetInt16(i), ArchivoTipo)
          i += 1
          If Not r.IsDBNull(i) Then unidad.NombreBD = r.GetString(i)
          i += 1
          If Not r.IsDBNull(i) Then unidad.IDUltimoHistoricoCompleto = r.GetInt32(i)
          i += 1
          If Not r.IsDBNull(i) Then unidad.EsOpcional = r.GetInt16(i)
          ' RStatus is not selected; it is set to 1 because the where clause only admits such
          ' rows.
          unidad.RStatus = 1

          res.Add(unidad)
        Loop
      End Using

      Return res

    End Function

    ''' <summary>
    ''' The Short underlying type matches the GetInt16 read in BuscarTodos and the value bound in
    ''' GuardarAsync.
    ''' </summary>
    <DataContract>
    Public Enum ArchivoTipo As Short
      <EnumMember>
      Horizon = 1

      <EnumMember>
      CoVest = 2

      <EnumMember>
      MultiConta = 3

      <EnumMember>
      RRHH = 4

    End Enum

  End Class

End Namespace
