' Maps one transaction row of the MySQL table broscotransaccion to a serializable model and back.
' Guardar inserts the record when ID is 0 and updates it otherwise, building the SQL text from the
' names of the parameters it has already added. BuscarTodos reads rows with RStatus = 1, filtered
' by optional criteria, and fills each object column by column in the SELECT order. Both take an
' open connection and a sync flag that picks the blocking or the async ADO.NET calls. ID, RStatus,
' FHCreacion and FHModificacion come from the base model.
Option Strict On
Option Explicit On
Option Infer Off
Imports System.ComponentModel.DataAnnotations
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Namespace RalraLor.V1
    ''' <summary>
    ''' Only properties marked DataMember are serialized, so IDAPIKey, GUID, OperationID and the
    ''' token fields are left out of serialized output but are still saved and loaded by the methods
    ''' below.
    ''' </summary>
    <Runtime.Serialization.DataContract>
    Public Class RalraLorServiceTransaccion
        Inherits RalraLorServiceBaseModel
#Region "Modelo"
        <Display(AutoGenerateField:=False)> Public Property IDAPIKey As Integer
        <Display(AutoGenerateField:=False)> Public Property GUID As String
        <Display(Name:="Fecha")> <DisplayFormat(ApplyFormatInEditMode:=True, DataFormatString:="dd/MM/yyyy HH:mm:ss")> <Runtime.Serialization.DataMember()> Public Property FechaCreacion As Date
        <Display(Name:="Cooperativa")> <Runtime.Serialization.DataMember()> Public Property CooperativaDebito As PrincipalEnums.RalraLorServiceCooperativas
        <Display(Name:="Cuenta")> <Runtime.Serialization.DataMember()> Public Property CuentaDebito As String
        <Display(Name:="Nombre")> <Runtime.Serialization.DataMember()> Public Property NombreDebito As String
        ''' <summary>
        ''' Shows, for example, 1234567.5 as 1,234,567.5 and keeps at most three decimals, with
        ''' separators set by the current culture.
        ''' </summary>
        <DisplayFormat(ApplyFormatInEditMode:=True, DataFormatString:="#,##0.###")> <Runtime.Serialization.DataMember()> Public Property Importe As Decimal
        <Display(Name:="Medio Aprobación")> <Runtime.Serialization.DataMember()> Public Property DireccionAprobacion As String
        <Display(AutoGenerateField:=False)> Public Property ApprovalToken As String
        <Display(AutoGenerateField:=False)> Public Property OperationID As String
        <Display(AutoGenerateField:=False)> Public Property SFAToken As String
        <Display(AutoGenerateField:=False)> Public Property SFAType As String
        ''' <summary>
        ''' New instances start as Solicitado, and BuscarTodos leaves that default in place when the
        ''' Estado column is NULL.
        ''' </summary>
        <Runtime.Serialization.DataMember()> Public Property Estado As PrincipalEnums.RalraLorServiceEstados = PrincipalEnums.RalraLorServiceEstados.Solicitado
        Public Overrides Function ToString() As String
            ' Importe is not grouped here, so 150000 for name N and account C with ID 7 gives
            ' "150000 Gs. de N / C (ID 7)".
            Return $"{Importe} Gs. de {NombreDebito} / {CuentaDebito} (ID {ID})"
        End Function
        ''' <summary>
        ''' Builds a lookup request that holds only this record's ID, suitable for loading it again
        ''' by ID.
        ''' </summary>
        Public Function ObtenerSolicitud() As ObtenerRalraLorServiceTransaccionesSolicitud
            Return New ObtenerRalraLorServiceTransaccionesSolicitud With {
                .IDs = New List(Of Integer) From {ID}
            }
        End Function
#End Region
#Region "Persistencia"
        ''' <summary>
        ''' Each parameter name is also the column name, and the order of the AddWithValue calls
        ''' becomes the column order, so a new column needs a parameter whose name matches it
        ''' exactly.
        ''' </summary>
        Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
            Dim cmd As MySqlCommand = cn.CreateCommand
            cmd.Parameters.AddWithValue("IDAPIKey", IDAPIKey)
            cmd.Parameters.AddWithValue("GUID", GUID)
            cmd.Parameters.AddWithValue("FechaCreacion", FechaCreacion)
            cmd.Parameters.AddWithValue("CooperativaDebito", CooperativaDebito)
            cmd.Parameters.AddWithValue("CuentaDebito", CuentaDebito)
            cmd.Parameters.AddWithValue("NombreDebito", NombreDebito)
            cmd.Parameters.AddWithValue("Importe", Importe)
            cmd.Parameters.AddWithValue("DireccionAprobacion", DireccionAprobacion)
            cmd.Parameters.AddWithValue("ApprovalToken", ApprovalToken)
            cmd.Parameters.AddWithValue("OperationID", OperationID)
            cmd.Parameters.AddWithValue("SFAToken", SFAToken)
            cmd.Parameters.AddWithValue("SFAType", SFAType)
            cmd.Parameters.AddWithValue("Estado", Estado)
            'Parametros de modelo
            cmd.Parameters.AddWithValue("RStatus", RStatus)
            ' An ID of 0 marks a record that has never been saved.
            If (ID = 0) Then
                FHCreacion = FechaHora(Date.Now)
                ' FH_Creacion is added before the loops below, so it becomes part of the INSERT,
                ' while FH_Modificacion is never set on insert.
                cmd.Parameters.AddWithValue("FH_Creacion", FHCreacion)
                For i As Integer = 1 To cmd.Parameters.Count
                    ' With parameters a, b and c, this builds "INSERT INTO broscotransaccion (a,
                    ' b, c)".
                    cmd.CommandText &= If(i = 1, "INSERT INTO broscotransaccion (", ", ") & $"{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
                Next
                For i As Integer = 1 To cmd.Parameters.Count
                    ' The same list continues as " VALUES (?a,?b,?c)", with each value bound by
                    ' name.
                    cmd.CommandText &= If(i = 1, " VALUES (", ",") & $"?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
                Next
            Else
                FHModificacion = FechaHora(Date.Now)
                cmd.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
                For i As Integer = 1 To cmd.Parameters.Count
                    ' With a and b, this builds "UPDATE broscotransaccion SET a = ?a, b = ?b WHERE
                    ' ID = ?ID".
                    cmd.CommandText &= If(i = 1, "UPDATE broscotransaccion SET ", ", ") & $"{cmd.Parameters(i - 1).ParameterName} = ?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", $" WHERE ID = ?ID")
                Next
                ' ID is added only after the loop, so it binds the WHERE clause without appearing
                ' in the SET list. Adding it earlier would put ID = ?ID into the SET list.
                cmd.Parameters.AddWithValue("ID", ID)
            End If
            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync
            End If
            ' After an insert, the record takes the generated key. LastInsertedId is a Long, and
            ' CType throws an OverflowException if the key goes beyond the Integer range.
            If (ID = 0) Then ID = CType(cmd.LastInsertedId, Integer)
        End Function
        ''' <summary>
        ''' All filters are joined with AND. A filter that is Nothing is left out, and rows whose
        ''' RStatus is not 1 are never returned.
        ''' </summary>
        Public Overloads Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing, Optional pIDAPIKey As Integer? = Nothing, Optional pCooperativaDebito As PrincipalEnums.RalraLorServiceCooperativas? = Nothing, Optional pCuentaDebito As String = Nothing) As Task(Of List(Of RalraLorServiceTransaccion))
            Dim cmd As MySqlCommand = cn.CreateCommand
            Dim dr As Common.DbDataReader
            cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, IDAPIKey, GUID, FechaCreacion, CooperativaDebito, CuentaDebito, NombreDebito, Importe, DireccionAprobacion, ApprovalToken, OperationID, SFAToken, SFAType, Estado FROM broscotransaccion WHERE RStatus = 1"
            If pIDs IsNot Nothing Then
                ' An empty, non-Nothing pIDs returns an empty list without running any query. An
                ' empty pIDDiferentes is simply ignored.
                If (pIDs.Any = False) Then Return New List(Of RalraLorServiceTransaccion)
                For i As Integer = 1 To pIDs.Count
                    ' pIDs {4, 9} gives " AND ID IN (?ID1,?ID2)", with ?ID1 = 4 and ?ID2 = 9.
                    cmd.CommandText &= If(i = 1, " AND ID IN (", ",") & $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            End If
            If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
                For i As Integer = 1 To pIDDiferentes.Count
                    ' pIDDiferentes {3} gives " AND ID NOT IN (?IDDiferente1)".
                    cmd.CommandText &= If(i = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
                Next
            End If
            If pIDAPIKey IsNot Nothing Then
                cmd.CommandText &= " AND IDAPIKey = ?IDAPIKey"
                cmd.Parameters.AddWithValue("?IDAPIKey", pIDAPIKey.Value)
            End If
            If pCooperativaDebito IsNot Nothing Then
                cmd.CommandText &= " AND CooperativaDebito = ?CooperativaDebito"
                cmd.Parameters.AddWithValue("?CooperativaDebito", pCooperativaDebito.Value)
            End If
            If pCuentaDebito IsNot Nothing Then
                cmd.CommandText &= " AND CuentaDebito = ?CuentaDebito"
                cmd.Parameters.AddWithValue("?CuentaDebito", pCuentaDebito)
            End If
            Dim objetos As New List(Of RalraLorServiceTransaccion)
            If sync Then
                dr = cmd.ExecuteReader
            Else
                dr = Await cmd.ExecuteReaderAsync
            End If
            Using (dr)
                ' The If operator runs only the branch it selects, so each loop calls either Read
                ' or ReadAsync, never both.
                While (If(sync, dr.Read, Await dr.ReadAsync))
                    Dim elem As New RalraLorServiceTransaccion
                    ' i steps through the columns in the SELECT order, so adding or reordering a
                    ' column in that SELECT needs the same change here.
                    Dim i As Integer = 0
                    elem.ID = dr.GetInt32(i)
                    i += 1
                    ' A NULL column leaves the property at its default value instead of throwing.
                    If Not dr.IsDBNull(i) Then elem.FHCreacion = dr.GetDateTime(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.FHModificacion = dr.GetDateTime(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.IDAPIKey = dr.GetInt32(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.GUID = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.FechaCreacion = dr.GetDateTime(i)
                    i += 1
                    ' The enum columns are read as 16-bit integers and cast, so a stored value
                    ' outside the enum is kept as a number without an error.
                    If Not dr.IsDBNull(i) Then elem.CooperativaDebito = CType(dr.GetInt16(i), PrincipalEnums.RalraLorServiceCooperativas)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.CuentaDebito = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.NombreDebito = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.Importe = dr.GetDecimal(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.DireccionAprobacion = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.ApprovalToken = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.OperationID = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.SFAToken = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.SFAType = dr.GetString(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then elem.Estado = CType(dr.GetInt16(i), PrincipalEnums.RalraLorServiceEstados)
                    ' RStatus is set to 1 directly because the WHERE clause has already limited
                    ' the rows to that value.
                    elem.RStatus = 1
                    objetos.Add(elem)
                End While
            End Using
            Return objetos
        End Function
#End Region
    End Class
End Namespace
