' Serializable model of a row in the MySQL ruc table, adding Numero, DV and Nombre to the ID,
' timestamps and RStatus inherited from BaseModel. Guardar writes the instance, choosing INSERT or
' UPDATE by whether ID is still zero, and builds its SQL text from the names of the parameters it
' has just added. BuscarTodos and BuscarNumeros read only rows with RStatus = 1 and narrow them
' with IN lists holding one numbered parameter per value. Every method takes an open connection
' and a sync flag that picks blocking or asynchronous calls on the same command.
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1

Namespace UtilidadesHorizon.V1

    ''' <summary>
    ''' Order values start at 100, so these members serialize after any data member with a lower
    ''' Order.
    ''' </summary>
    <DataContract>
    Public Class RUC
        Inherits BaseModel

        <DataMember(Order:=100)>
        Public Property Numero As Integer

        <DataMember(Order:=101)>
        Public Property DV As Int16

        <DataMember(Order:=102)>
        Public Property Nombre As String

        ''' <summary>
        ''' For Numero 1234567, DV 8 and Nombre "Sur" this returns "1234567-8 Sur".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return $"{Numero}-{DV} {Nombre}"
        End Function


        Public Async Function Guardar(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean) As Task
            Dim cmd As MySql.Data.MySqlClient.MySqlCommand
            cmd = cn.CreateCommand
            cmd.Parameters.AddWithValue("Numero", Numero)
            cmd.Parameters.AddWithValue("DV", DV)
            cmd.Parameters.AddWithValue("Nombre", Nombre)
            cmd.Parameters.AddWithValue("RStatus", RStatus)
            ' An ID of zero marks a record not yet stored, so it is inserted; any other ID updates
            ' that row.
            If ID = 0 Then
                FHCreacion = FechaHora(Date.Now)
                cmd.Parameters.AddWithValue("FH_Creacion", FHCreacion)
                ' Column names come from the parameter names, so each parameter must be named
                ' exactly like its column, giving "INSERT INTO ruc (Numero, DV, Nombre, RStatus,
                ' FH_Creacion) VALUES (?Numero,?DV,?Nombre,?RStatus,?FH_Creacion)".
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "INSERT INTO ruc (", ", ") &
                        $"{cmd.Parameters(i - 1).ParameterName}" &
                        If(i <> cmd.Parameters.Count, "", ")")
                Next
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, " VALUES (", ",") &
                        $"?{cmd.Parameters(i - 1).ParameterName}" &
                        If(i <> cmd.Parameters.Count, "", ")")
                Next
            Else
                FHModificacion = FechaHora(Date.Now)
                cmd.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
                ' Every parameter added so far becomes a SET pair, and the last one appends the
                ' WHERE clause.
                For i = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(i = 1, "UPDATE ruc SET ", ", ") &
                        $"{cmd.Parameters(i - 1).ParameterName} = ?{cmd.Parameters(i - 1).ParameterName}" &
                        If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
                Next
                ' ID is added after the loop so it is bound for the WHERE clause without appearing
                ' in the SET list.
                cmd.Parameters.AddWithValue("ID", ID)
            End If
            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync
            End If
            ' Only after an insert is the generated key copied back, so a second Guardar call on
            ' the same instance updates instead of inserting again.
            If ID = 0 Then ID = cmd.LastInsertedId
        End Function

        Public Shared Async Function BuscarTodos(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean,
                                                         Optional pIDs As IEnumerable(Of Integer) = Nothing,
                                                         Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                                                         Optional pNumeros As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of RUC))
            Dim cmd As MySql.Data.MySqlClient.MySqlCommand
            Dim reader As Common.DbDataReader
            Dim tabla As List(Of RUC)

            cmd = cn.CreateCommand
            cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, Numero, DV, Nombre" &
                " FROM ruc WHERE RStatus = 1"
            ' Nothing means no filter, while an empty list returns no rows without querying,
            ' because "IN ()" is not valid SQL.
            If pIDs IsNot Nothing Then
                If Not pIDs.Any Then Return New List(Of RUC)
                For i = 1 To pIDs.Count
                    cmd.CommandText &= If(i = 1, " AND ID IN (", ",") &
                        $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            End If
            ' An empty exclusion list excludes nothing, so it is simply skipped.
            If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
                For i = 1 To pIDDiferentes.Count
                    cmd.CommandText &= If(i = 1, " AND ID NOT IN (", ",") &
                        $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
                Next
            End If
            If pNumeros IsNot Nothing Then
                If Not pNumeros.Any Then Return New List(Of RUC)
                For i = 1 To pNumeros.Count
                    cmd.CommandText &= If(i = 1, " AND Numero IN (", ",") &
                        $"?Numero{i}" & If(i <> pNumeros.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?Numero{i}", pNumeros(i - 1))
                Next
            End If
            tabla = New List(Of RUC)
            If sync Then
                reader = cmd.ExecuteReader
            Else
                reader = Await cmd.ExecuteReaderAsync
            End If

            Using reader
                ' Columns are read by position, so iCol must advance in the same order as the
                ' SELECT list, including past null columns.
                While If(sync, reader.Read, Await reader.ReadAsync)
                    Dim registro = New RUC
                    Dim iCol As Integer = 0
                    registro.ID = reader.GetInt32(iCol) : iCol += 1
                    If Not reader.IsDBNull(iCol) Then registro.FHCreacion = reader.GetDateTime(iCol)
                    iCol += 1
                    If Not reader.IsDBNull(iCol) Then registro.FHModificacion = reader.GetDateTime(iCol)
                    iCol += 1
                    If Not reader.IsDBNull(iCol) Then registro.Numero = reader.GetInt32(iCol)
                    iCol += 1
                    If Not reader.IsDBNull(iCol) Then registro.DV = reader.GetInt16(iCol)
                    iCol += 1
                    If Not reader.IsDBNull(iCol) Then registro.Nombre = reader.GetString(iCol)
                    ' The query only returns rows with RStatus = 1, so the status is set rather
                    ' than read.
                    registro.RStatus = 1
                    tabla.Add(registro)
                End While
            End Using
            Return tabla
        End Function

        Public Shared Async Function BuscarNumeros(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean,
                                                   Optional pNumeros As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of Integer))
            Dim cmd As MySql.Data.MySqlClient.MySqlCommand
            Dim reader As Common.DbDataReader
            Dim tabla As List(Of Integer)

            cmd = cn.CreateCommand
            cmd.CommandText = "select numero from ruc where rstatus = 1"
            If pNumeros IsNot Nothing Then
                ' An empty list returns no numbers without querying, while Nothing returns every
                ' active number.
                If Not pNumeros.Any Then Return New List(Of Integer)
                ' Up to 500 values are sent as an IN list; larger sets query the Min..Max range
                ' instead and are filtered afterward.
                If pNumeros.Count <= 500 Then
                    For i = 1 To pNumeros.Count
                        cmd.CommandText &= If(i = 1, " AND Numero IN (", ",") &
                            $"?Numero{i}" & If(i <> pNumeros.Count, "", ")")
                        cmd.Parameters.AddWithValue($"?Numero{i}", pNumeros(i - 1))
                    Next
                Else
                    cmd.CommandText &= " AND Numero >= ?NumeroMin"
                    cmd.Parameters.AddWithValue("?NumeroMin", pNumeros.Min)
                    cmd.CommandText &= " AND Numero <= ?NumeroMax"
                    cmd.Parameters.AddWithValue("?NumeroMax", pNumeros.Max)
                End If
            End If
            tabla = New List(Of Integer)
            If sync Then
                reader = cmd.ExecuteReader
            Else
                reader = Await cmd.ExecuteReaderAsync
            End If

            Using reader
                While If(sync, reader.Read, Await reader.ReadAsync)
                    ' Column 0 is numero, the only column selected.
                    tabla.Add(reader.GetInt32(0))
                End While
            End Using
            ' The range query can return numbers that were not asked for; with 600 values between
            ' 5 and 900 it returns every active number from 5 to 900, and this keeps only those in
            ' pNumeros.
            If pNumeros IsNot Nothing AndAlso pNumeros.Count > 500 Then tabla = tabla.Where(Function(list) pNumeros.Contains(list)).ToList
            Return tabla
        End Function

    End Class

End Namespace
