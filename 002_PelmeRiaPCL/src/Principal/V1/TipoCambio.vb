' Maps exchange-rate rows (currency, date, buy and sell rate) between this object and the MySQL
' table tipocambio. Guardar builds an INSERT or UPDATE whose column list comes from the parameters
' it has added, and BuscarTodos builds a SELECT over active rows narrowed by optional lists, then
' reads the columns by position. Both run on a connection supplied by the caller, and their sync
' flag selects blocking or awaited ADO.NET calls. An ID of 0 marks a row not yet stored; after an
' insert, ID takes the generated key.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient

Namespace Principal.V1
<DataContract>
Public Class TipoCambio
    Inherits BaseModel

    <DataMember(Order:=100)>
    Public Property Moneda As String
    <DataMember(Order:=101)>
    <DisplayFormat(DataFormatString:="dd/MM/yyyy", ApplyFormatInEditMode:=True)>
    Public Property Fecha As Date
    <DataMember(Order:=102)>
    <DisplayFormat(DataFormatString:="n2", ApplyFormatInEditMode:=True)>
    Public Property TipoCambioCompra As Decimal
    <DataMember(Order:=103)>
    <DisplayFormat(DataFormatString:="n2", ApplyFormatInEditMode:=True)>
    Public Property TipoCambioVenta As Decimal

    Public Overrides Function ToString() As String
        Return String.Format("{0} {1:dd/MM/yyyy}: {2:n2} {3:n2} (ID {4})", Moneda, Fecha, TipoCambioCompra, TipoCambioVenta, ID)
    End Function

    Public Function GuardarSolicitud() As GuardarTipoCambioSolicitud
        Return New GuardarTipoCambioSolicitud(Me)
    End Function

    Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
        Dim cmd = cn.CreateCommand
        ' Each parameter name doubles as a column name, and the order of these additions sets the
        ' column order in the generated SQL.
        cmd.Parameters.AddWithValue("Moneda", Moneda)
        ' Only the date part is stored, which matches how BuscarTodos filters on Fecha.
        cmd.Parameters.AddWithValue("Fecha", Fecha.Date)
        cmd.Parameters.AddWithValue("TipoCambioCompra", TipoCambioCompra)
        cmd.Parameters.AddWithValue("TipoCambioVenta", TipoCambioVenta)
        cmd.Parameters.AddWithValue("RStatus", RStatus)

        ' ID 0 means the row is new, so it gets a creation timestamp and an INSERT; any other ID
        ' gets a modification timestamp and an UPDATE.
        If ID = 0 Then
            FHCreacion = Date.Now.FechaHora
            cmd.Parameters.AddWithValue("FH_Creacion", FHCreacion)
            ' With the six parameters added here, this loop yields "INSERT INTO tipocambio
            ' (Moneda, Fecha, TipoCambioCompra, TipoCambioVenta, RStatus, FH_Creacion)", because
            ' the closing parenthesis is added only on the last pass; the next loop appends the
            ' matching " VALUES (?Moneda,...,?FH_Creacion)".
            For x As Integer = 1 To cmd.Parameters.Count
                cmd.CommandText &= If(x = 1, "INSERT INTO tipocambio (", ", ") & $"{cmd.Parameters(x - 1).ParameterName}" &
                    If(x <> cmd.Parameters.Count, "", ")")
            Next
            For x As Integer = 1 To cmd.Parameters.Count
                cmd.CommandText &= If(x = 1, " VALUES (", ",") & $"?{cmd.Parameters(x - 1).ParameterName}" &
                    If(x <> cmd.Parameters.Count, "", ")")
            Next
        Else
            FHModificacion = Date.Now.FechaHora
            cmd.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
            ' Builds "UPDATE tipocambio SET Moneda = ?Moneda, ..., FH_Modificacion =
            ' ?FH_Modificacion WHERE ID = ?ID".
            For x As Integer = 1 To cmd.Parameters.Count
                cmd.CommandText &= If(x = 1, "UPDATE tipocambio SET ", ", ") & $"{cmd.Parameters(x - 1).ParameterName} = ?{cmd.Parameters(x - 1).ParameterName}" &
                    If(x <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
            Next
            ' ID is bound only after the loop so that it appears in the WHERE clause but is not
            ' written into the SET list.
            cmd.Parameters.AddWithValue("ID", ID)
        End If

        If sync Then
            cmd.ExecuteNonQuery()
        Else
            Await cmd.ExecuteNonQueryAsync
        End If

        ' A new row takes the generated key here, so calling Guardar again on the same object
        ' updates that row instead of inserting another.
        If ID = 0 Then ID = cmd.LastInsertedId
    End Function

    Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean,
                                       Optional pIDs As IEnumerable(Of Integer) = Nothing,
                                       Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                                       Optional pMonedas As IEnumerable(Of String) = Nothing,
                                       Optional pFechas As IEnumerable(Of Date) = Nothing) As Task(Of List(Of TipoCambio))
        Dim dr As Common.DbDataReader
        Dim cmd = cn.CreateCommand
        cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, Moneda, Fecha, TipoCambioCompra, TipoCambioVenta" &
            " FROM tipocambio" &
            " WHERE RStatus = 1"

        ' A null list means no filter, while an empty list returns an empty result without
        ' querying. For two IDs the clause reads " AND ID IN (?ID1,?ID2)".
        If pIDs IsNot Nothing Then
            If Not pIDs.Any Then Return New List(Of TipoCambio)
            For x As Integer = 1 To pIDs.Count
                cmd.CommandText &= If(x = 1, " AND ID IN (", ",") & $"?ID{x}" & If(x <> pIDs.Count, "", ")")
                cmd.Parameters.AddWithValue($"?ID{x}", pIDs(x - 1))
            Next
        End If

        ' Unlike the other lists, an empty exclusion list is simply ignored, because excluding
        ' nothing leaves the result unchanged.
        If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
            For x As Integer = 1 To pIDDiferentes.Count
                cmd.CommandText &= If(x = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{x}" & If(x <> pIDDiferentes.Count, "", ")")
                cmd.Parameters.AddWithValue($"?IDDiferente{x}", pIDDiferentes(x - 1))
            Next
        End If

        If pMonedas IsNot Nothing Then
            If Not pMonedas.Any Then Return New List(Of TipoCambio)
            For x As Integer = 1 To pMonedas.Count
                cmd.CommandText &= If(x = 1, " AND Moneda IN (", ",") & $"?Moneda{x}" & If(x <> pMonedas.Count, "", ")")
                cmd.Parameters.AddWithValue($"?Moneda{x}", pMonedas(x - 1))
            Next
        End If

        If pFechas IsNot Nothing Then
            If Not pFechas.Any Then Return New List(Of TipoCambio)
            For x As Integer = 1 To pFechas.Count
                cmd.CommandText &= If(x = 1, " AND Fecha IN (", ",") & $"?Fecha{x}" & If(x <> pFechas.Count, "", ")")
                ' Only the date part is compared, so any time of day on the inputs is dropped.
                cmd.Parameters.AddWithValue($"?Fecha{x}", pFechas(x - 1).Date)
            Next
        End If

        Dim res As New List(Of TipoCambio)

        If sync Then
            dr = cmd.ExecuteReader
        Else
            dr = Await cmd.ExecuteReaderAsync
        End If

        Using dr
            While If(sync, dr.Read, Await dr.ReadAsync)
                Dim cambio = New TipoCambio
                ' c walks the columns in the SELECT's order, so the SELECT list and these reads
                ' must change together; a NULL column leaves the property at its default.
                Dim c = 0
                cambio.ID = dr.GetInt32(c) : c += 1
                If Not dr.IsDBNull(c) Then cambio.FHCreacion = dr.GetDateTime(c)
                c += 1
                If Not dr.IsDBNull(c) Then cambio.FHModificacion = dr.GetDateTime(c)
                c += 1
                If Not dr.IsDBNull(c) Then cambio.Moneda = dr.GetString(c)
                c += 1
                If Not dr.IsDBNull(c) Then cambio.Fecha = dr.GetDateTime(c)
                c += 1
                If Not dr.IsDBNull(c) Then cambio.TipoCambioCompra = dr.GetDecimal(c)
                c += 1
                If Not dr.IsDBNull(c) Then cambio.TipoCambioVenta = dr.GetDecimal(c)
                ' The query returns only rows with RStatus = 1, so the value is set without
                ' reading it.
                cambio.RStatus = 1

                res.Add(cambio)
            End While
        End Using

        Return res
    End Function
End Class
End Namespace
