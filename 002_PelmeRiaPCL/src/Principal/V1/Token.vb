' Maps rows of the token table to Token objects, each linking a client ID to a GUID with creation
' and last-access times. Guardar inserts when ID is 0 and otherwise updates by ID, and BuscarTodos
' reads active rows filtered by IDs, GUIDs or both. Both methods take the caller's MySqlConnection
' and a sync flag that chooses blocking or asynchronous ADO.NET calls, so one code path serves
' both modes. ID, FHCreacion, FHModificacion and RStatus are inherited from BaseModel.
Imports System.Text
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Namespace Principal.V1
<DataContract()>
Public Class Token
    Inherits BaseModel

    ''' <summary>
    ''' Campo para la serialización.
    ''' </summary>
    Private _IDCliente As Integer
    ''' <summary>
    ''' The four serialized Token members use Order 100 to 103, so they serialize in declaration
    ''' order.
    ''' </summary>
    <DataMember(Order:=100)>
    Public Property IDCliente As Integer
        Get
            Return _IDCliente
        End Get
        Set(value As Integer)
            _IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Campo para la serialización.
    ''' </summary>
    Private _GUID As String
    <DataMember(Order:=101)>
    Public Property GUID As String
        Get
            Return _GUID
        End Get
        Set(value As String)
            _GUID = value
        End Set
    End Property

    ''' <summary>
    ''' Campo para la serialización.
    ''' </summary>
    Private _FechaHoraCreacion As Date
    <DataMember(Order:=102)>
    Public Property FechaHoraCreacion As Date
        Get
            Return _FechaHoraCreacion
        End Get
        Set(value As Date)
            _FechaHoraCreacion = value
        End Set
    End Property

    ''' <summary>
    ''' Campo para la serialización.
    ''' </summary>
    Private _FechaHoraUltimoAcceso As Date
    <DataMember(Order:=103)>
    Public Property FechaHoraUltimoAcceso As Date
        Get
            Return _FechaHoraUltimoAcceso
        End Get
        Set(value As Date)
            _FechaHoraUltimoAcceso = value
        End Set
    End Property


    ''' <summary>
    ''' Shows the GUID with the database ID, e.g. "abc (ID 5)"; a token that has not been saved
    ''' shows ID 0.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"{GUID} (ID {ID})"
    End Function

#Region "Base de datos y Otros"
    ''' <summary>
    ''' ID 0 means the token has never been stored, so it is inserted and receives its new ID; any
    ''' other ID updates the row with that ID. The caller owns the connection and its open state.
    ''' </summary>
    Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
        Dim cm As MySqlCommand = cn.CreateCommand
        If ID = 0 Then
            ' Only inserts stamp the creation time; FHModificacion is written as it currently
            ' stands.
            FHCreacion = Now.FechaHora()
            cm.CommandText =
             "insert into token" &
                " (fh_creacion, fh_modificacion, rstatus, idcliente, guid, fechahoracreacion, fechahoraultimoacceso) " &
             "values" &
                " (?fh_creacion, ?fh_modificacion, ?rstatus, ?idcliente, ?guid, ?fechahoracreacion, ?fechahoraultimoacceso)"
            cm.Parameters.AddWithValue("fh_creacion", FHCreacion)
            cm.Parameters.AddWithValue("fh_modificacion", FHModificacion)
            cm.Parameters.AddWithValue("rstatus", RStatus)
            cm.Parameters.AddWithValue("idcliente", IDCliente)
            cm.Parameters.AddWithValue("guid", GUID)
            cm.Parameters.AddWithValue("fechahoracreacion", FechaHoraCreacion)
            cm.Parameters.AddWithValue("fechahoraultimoacceso", FechaHoraUltimoAcceso)
            ' With sync True no Await is reached, so the returned Task is already complete.
            If sync Then
                cm.ExecuteNonQuery()
            Else
                Await cm.ExecuteNonQueryAsync
            End If
            ' LastInsertedId is read after the insert runs, so the object gets the generated key
            ' and later Guardar calls take the update branch.
            ID = CInt(cm.LastInsertedId)
        Else
            ' Updates stamp only the modification time and rewrite every column, including
            ' fh_creacion and rstatus, from the object's current values.
            FHModificacion = Now.FechaHora()
            cm.CommandText =
             "update token set" &
                " fh_creacion = ?fh_creacion," &
                " fh_modificacion = ?fh_modificacion," &
                " rstatus = ?rstatus," &
                " idcliente = ?idcliente," &
                " guid = ?guid," &
                " fechahoracreacion = ?fechahoracreacion," &
                " fechahoraultimoacceso = ?fechahoraultimoacceso" &
             " where " &
                "id = ?id"
            cm.Parameters.AddWithValue("fh_creacion", FHCreacion)
            cm.Parameters.AddWithValue("fh_modificacion", FHModificacion)
            cm.Parameters.AddWithValue("rstatus", RStatus)
            cm.Parameters.AddWithValue("idcliente", IDCliente)
            cm.Parameters.AddWithValue("guid", GUID)
            cm.Parameters.AddWithValue("fechahoracreacion", FechaHoraCreacion)
            cm.Parameters.AddWithValue("fechahoraultimoacceso", FechaHoraUltimoAcceso)
            cm.Parameters.AddWithValue("id", ID)
            If sync Then
                cm.ExecuteNonQuery()
            Else
                Await cm.ExecuteNonQueryAsync
            End If
        End If
    End Function
    ''' <summary>
    ''' Returns active tokens (rstatus 1). A filter left as Nothing is skipped; when both are given,
    ''' a row must match an ID and a GUID. A filter that is given but empty returns an empty list
    ''' without querying.
    ''' </summary>
    Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pGUIDs As IEnumerable(Of String) = Nothing) As Task(Of List(Of Token))
        Dim cm As MySqlCommand = cn.CreateCommand
        cm.CommandText =
            "select" &
                " id," &
                " fh_creacion," &
                " fh_modificacion," &
                " idcliente," &
                " guid," &
                " fechahoracreacion," &
                " fechahoraultimoacceso" &
            " from" &
                " token" &
            " where" &
                " rstatus = 1"
        If pIDs IsNot Nothing Then
            If Not pIDs.Any Then
                Return New List(Of Token)
            End If
            ' Builds one placeholder per ID: for IDs {7, 9} the text gains " and id in
            ' (?id1,?id2)" with ?id1 = 7 and ?id2 = 9.
            For n As Integer = 1 To pIDs.Count
                cm.CommandText &= If(n = 1, " and id in (", ",") & $"?id{n}" & If(n <> pIDs.Count, "", ")")
                cm.Parameters.AddWithValue($"?id{n}", pIDs(n - 1))
            Next
        End If
        If pGUIDs IsNot Nothing Then
            If Not pGUIDs.Any Then
                Return New List(Of Token)
            End If
            ' Same pattern for GUIDs, e.g. one GUID adds " and guid in (?guid1)".
            For n As Integer = 1 To pGUIDs.Count
                cm.CommandText &= If(n = 1, " and guid in (", ",") & $"?guid{n}" & If(n <> pGUIDs.Count, "", ")")
                cm.Parameters.AddWithValue($"?guid{n}", pGUIDs(n - 1))
            Next
        End If
        Dim ret As New List(Of Token)
        Dim dr As Common.DbDataReader = If(sync, cm.ExecuteReader(), Await cm.ExecuteReaderAsync)
        Using dr
            Do While If(sync, dr.Read(), Await dr.ReadAsync())
                Dim o As New Token
                ' Columns are read by ordinal n, which must follow the select list order;
                ' inserting or reordering a column there shifts every later read.
                Dim n As Integer = 0
                o.ID = dr.GetInt32(n)
                n += 1
                ' NULL columns leave the property at its default value instead of throwing.
                If Not dr.IsDBNull(n) Then
                    o.FHCreacion = dr.GetDateTime(n)
                End If
                n += 1
                If Not dr.IsDBNull(n) Then
                    o.FHModificacion = dr.GetDateTime(n)
                End If
                n += 1
                If Not dr.IsDBNull(n) Then
                    o.IDCliente = dr.GetInt32(n)
                End If
                n += 1
                If Not dr.IsDBNull(n) Then
                    o.GUID = dr.GetString(n)
                End If
                n += 1
                If Not dr.IsDBNull(n) Then
                    o.FechaHoraCreacion = dr.GetDateTime(n)
                End If
                n += 1
                If Not dr.IsDBNull(n) Then
                    o.FechaHoraUltimoAcceso = dr.GetDateTime(n)
                End If
                ' Every returned row passed the rstatus = 1 filter, so RStatus is set rather than
                ' read.
                o.RStatus = 1
                ret.Add(o)
            Loop
        End Using
        Return ret
    End Function
#End Region

End Class
End Namespace
