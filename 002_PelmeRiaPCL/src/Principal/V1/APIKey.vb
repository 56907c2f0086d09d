' Maps API key records between an apikey MySQL table and a data-contract model that inherits ID,
' timestamps and status from BaseModel. Guardar writes the object, inserting when ID is zero and
' updating otherwise, and builds its SQL from the parameter collection so columns and placeholders
' stay in step. BuscarTodos reads rows with RStatus = 1, with optional ID and key filters. Both
' take a sync flag that picks blocking or asynchronous ADO.NET calls.
Imports System.Runtime.Serialization

Namespace Principal.V1

    <DataContract>
    Public Class APIKey
        Inherits BaseModel

        Private Const TABLA As String = "apikey"

        <DataMember>
        Public Property Nombre As String
        <DataMember>
        Public Property APIKey As String
        <DataMember>
        Public Property IDCliente As Integer
        Public Overrides Function ToString() As String
            Return APIKey
        End Function

        Public Function ObtenerSolicitud() As ObtenerAPIKeysSolicitud
            Dim lSolicitud As New ObtenerAPIKeysSolicitud
            lSolicitud.IDs = New Integer() {ID}.ToList
            Return lSolicitud
        End Function

        Public Function GuardarSolicitud() As GuardarAPIKeySolicitud
            Return New GuardarAPIKeySolicitud(Me)
        End Function

#If CLIENTE Then

#Else
        ''' <summary>
        ''' Compiled only when the CLIENTE symbol is not defined, so this database write exists only
        ''' in non-client builds.
        ''' </summary>
        Public Async Function Guardar(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean) As Task
            Using lCmd = cn.CreateCommand
            With lCmd
                .Parameters.AddWithValue("Nombre", Me.Nombre)
                .Parameters.AddWithValue("APIKey", Me.APIKey)
                .Parameters.AddWithValue("IDCliente", Me.IDCliente)
                .Parameters.AddWithValue("RStatus", Me.RStatus)
                ' Parameter names double as column names, so every parameter added before the
                ' loops becomes a column in the generated statement.
                If Me.ID = 0 Then
                    Me.FHCreacion = Now.FechaHora
                    .Parameters.AddWithValue("FH_Creacion", Me.FHCreacion)
                    For p As Integer = 1 To .Parameters.Count
                        ' With the five parameters this yields INSERT INTO apikey (Nombre, APIKey,
                        ' IDCliente, RStatus, FH_Creacion), closing the parenthesis after the last
                        ' one.
                        .CommandText &= If(p = 1, $"INSERT INTO {TABLA} (", ", ") & $"{ .Parameters(p - 1).ParameterName}" & If(p <> .Parameters.Count, "", ")")
                    Next
                    For p As Integer = 1 To .Parameters.Count
                        ' A second pass over the same parameters emits matching placeholders, e.g.
                        ' VALUES (?Nombre,?APIKey,?IDCliente,?RStatus,?FH_Creacion).
                        .CommandText &= If(p = 1, " VALUES (", ",") & $"?{ .Parameters(p - 1).ParameterName}" & If(p <> .Parameters.Count, "", ")")
                    Next
                Else
                    Me.FHModificacion = Now.FechaHora
                    .Parameters.AddWithValue("FH_Modificacion", Me.FHModificacion)
                    For p As Integer = 1 To .Parameters.Count
                        ' Produces UPDATE apikey SET Nombre = ?Nombre, ..., FH_Modificacion =
                        ' ?FH_Modificacion WHERE ID = ?ID; FH_Creacion is not in the SET list, so
                        ' the stored creation time is kept.
                        .CommandText &= If(p = 1, $"UPDATE {TABLA} SET ", ", ") & $"{ .Parameters(p - 1).ParameterName} = ?{ .Parameters(p - 1).ParameterName}" & If(p <> .Parameters.Count, "", " WHERE ID = ?ID")
                    Next
                    ' Added after the loop so ID appears only in the WHERE clause and is never
                    ' assigned in SET.
                    .Parameters.AddWithValue("ID", Me.ID)
                End If
                If sync Then
                    .ExecuteNonQuery()
                Else
                    Await .ExecuteNonQueryAsync
                End If
                ' Only after an insert is the generated key copied back, so a later Guardar on the
                ' same object updates instead of inserting again.
                If Me.ID = 0 Then Me.ID = .LastInsertedId
            End With
            End Using
        End Function
#End If

        Public Shared Async Function BuscarTodos(cn As MySql.Data.MySqlClient.MySqlConnection,
                            sync As Boolean,
                            Optional pIDs As IEnumerable(Of Integer) = Nothing,
                            Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                            Optional pAPIKey As String = Nothing) As Task(Of List(Of APIKey))
            With cn.CreateCommand
                .CommandText = $"SELECT ID, FH_Creacion, FH_Modificacion, Nombre, APIKey, IDCliente FROM {TABLA} WHERE RStatus = 1"
                If pIDs IsNot Nothing Then
                    ' An empty ID list returns no rows rather than all rows; Nothing means no ID
                    ' filter at all.
                    If pIDs.Any = False Then Return New List(Of APIKey)
                    For p As Integer = 1 To pIDs.Count
                        ' For IDs {5, 9} this appends AND ID IN (?ID1,?ID2) and binds 5 and 9 by
                        ' position.
                        .CommandText &= If(p = 1, " AND ID IN (", ",") & $"?ID{p}" & If(p <> pIDs.Count, "", ")")
                        .Parameters.AddWithValue($"?ID{p}", pIDs(p - 1))
                    Next
                End If
                ' Unlike pIDs, an empty exclusion list adds no condition.
                If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
                    For p As Integer = 1 To pIDDiferentes.Count
                        .CommandText &= If(p = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{p}" & If(p <> pIDDiferentes.Count, "", ")")
                        .Parameters.AddWithValue($"?IDDiferente{p}", pIDDiferentes(p - 1))
                    Next
                End If
                If pAPIKey IsNot Nothing Then
                    .CommandText &= " AND APIKey = ?APIKey"
                    .Parameters.AddWithValue("?APIKey", pAPIKey)
                End If
                Dim lAPIKeys As New List(Of APIKey)
                Using lRDR = If(sync, .ExecuteReader, Await .ExecuteReaderAsync())
                    Do While If(sync, lRDR.Read, Await lRDR.ReadAsync())
                        Dim lAPIKey As New APIKey
                        ' The running index must follow the SELECT column order; adding or moving
                        ' a column there needs the same change here.
                        Dim lIndice As Integer = 0
                        lAPIKey.ID = lRDR.GetInt32(lIndice)
                        lIndice += 1
                        If Not lRDR.IsDBNull(lIndice) Then lAPIKey.FHCreacion = lRDR.GetDateTime(lIndice)
                        lIndice += 1
                        If Not lRDR.IsDBNull(lIndice) Then lAPIKey.FHModificacion = lRDR.GetDateTime(lIndice)
                        lIndice += 1
                        If Not lRDR.IsDBNull(lIndice) Then lAPIKey.Nombre = lRDR.GetString(lIndice)
                        lIndice += 1
                        If Not lRDR.IsDBNull(lIndice) Then lAPIKey.APIKey = lRDR.GetString(lIndice)
                        lIndice += 1
                        If Not lRDR.IsDBNull(lIndice) Then lAPIKey.IDCliente = lRDR.GetInt32(lIndice)
                        ' Set directly because the query returns only rows with RStatus = 1.
                        lAPIKey.RStatus = 1
                        lAPIKeys.Add(lAPIKey)
                    Loop
                End Using
                Return lAPIKeys
            End With
        End Function
    End Class
End Namespace
