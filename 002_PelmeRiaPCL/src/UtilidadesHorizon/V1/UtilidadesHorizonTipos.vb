' Defines data contracts for the UtilidadesHorizon service: a save-result response, and an
' exchange-rate record that also reads and writes itself in a MySQL tipocambio table. Guardar
' writes one record, inserting when ID is 0 and updating otherwise. BuscarTodos reads active
' records back with optional filters. Both take a connection from the caller, which they never
' open or close, and a sync flag that picks blocking or awaited ADO.NET calls on the same code
' path. The SQL is assembled from parameter names, so column names, parameter names and reader
' positions must stay in step.
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations

Namespace UtilidadesHorizon.V1


	<DataContract>
	Public Class GuardarRUCsRespuesta
		Inherits PelmeRia.PCL.Principal.V1.RespuestaServicio
		<DataMember(Order:=100)> Public Property Exitoso As Boolean
		Public Sub New(pExitoso As Boolean)
			Exitoso = pExitoso
		End Sub
	End Class


	<DataContract>
	Public Class TipoCambio
		Inherits PelmeRia.PCL.Principal.V1.BaseModel

		<DataMember(Order:=100)> Public Property Moneda As Int16
		<DisplayFormat(DataFormatString:="dd/MM/yyyy", ApplyFormatInEditMode:=True)> <DataMember(Order:=101)> Public Property Fecha As DateTime
		<DisplayFormat(DataFormatString:="n2", ApplyFormatInEditMode:=True)> <DataMember(Order:=102)> Public Property TipoCambioCompra As Decimal
		<DisplayFormat(DataFormatString:="n2", ApplyFormatInEditMode:=True)> <DataMember(Order:=103)> Public Property TipoCambioVenta As Decimal
		Public Overrides Function ToString() As String
			Return $"{Moneda} {Fecha:dd/MM/yyyy}: {TipoCambioCompra:n2} {TipoCambioVenta:n2} (ID {ID})"
		End Function

		''' <summary>
		''' Each parameter name doubles as its column name, so adding a parameter here adds a column
		''' to both the INSERT and the UPDATE.
		''' </summary>
		Async Function Guardar(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean) As Task
			Dim cm As MySql.Data.MySqlClient.MySqlCommand
			cm = cn.CreateCommand
			cm.Parameters.AddWithValue("Moneda", Moneda)
			cm.Parameters.AddWithValue("Fecha", Fecha.Date)
			cm.Parameters.AddWithValue("TipoCambioCompra", TipoCambioCompra)
			cm.Parameters.AddWithValue("TipoCambioVenta", TipoCambioVenta)
			cm.Parameters.AddWithValue("RStatus", RStatus)
			If ID = 0 Then
				FHCreacion = Date.Now.FechaHora
				cm.Parameters.AddWithValue("FH_Creacion", FHCreacion)
				' With the six parameters this yields "INSERT INTO tipocambio (Moneda, Fecha,
				' TipoCambioCompra, TipoCambioVenta, RStatus, FH_Creacion)", and the next loop
				' appends " VALUES (?Moneda,?Fecha,...,?FH_Creacion)" in the same order.
				For i As Integer = 1 To cm.Parameters.Count
					cm.CommandText &= $"{If(i = 1, "INSERT INTO tipocambio (", ", ")}" &
						$"{cm.Parameters(i - 1).ParameterName}" &
						$"{If(i <> cm.Parameters.Count, "", ")")}"
				Next
				For i As Integer = 1 To cm.Parameters.Count
					cm.CommandText &= $"{If(i = 1, " VALUES (", ",")}" &
						$"?{cm.Parameters(i - 1).ParameterName}" &
						$"{If(i <> cm.Parameters.Count, "", ")")}"
				Next
			Else
				FHModificacion = Date.Now.FechaHora
				cm.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
				' Yields "UPDATE tipocambio SET Moneda = ?Moneda, ..., FH_Modificacion =
				' ?FH_Modificacion WHERE ID = ?ID". FH_Creacion is left out, so the creation time
				' is kept.
				For i As Integer = 1 To cm.Parameters.Count
					cm.CommandText &= $"{If(i = 1, "UPDATE tipocambio SET ", ", ")}" &
						$"{cm.Parameters(i - 1).ParameterName} = ?{cm.Parameters(i - 1).ParameterName}" &
						$"{If(i <> cm.Parameters.Count, "", " WHERE ID = ?ID")}"
				Next
				' ID is added after the loop, so it stays out of the SET list but is still bound
				' for the WHERE clause.
				cm.Parameters.AddWithValue("ID", ID)
			End If
			If sync Then
				cm.ExecuteNonQuery()
			Else
				Await cm.ExecuteNonQueryAsync
			End If
			' This applies only after an insert. CInt throws an OverflowException if the generated
			' key exceeds Int32.MaxValue.
			If ID = 0 Then ID = CInt(cm.LastInsertedId)
		End Function

		''' <summary>
		''' Only rows with RStatus = 1 are returned. A filter that is Nothing is ignored. An empty
		''' pIDs, pMonedas or pFechas matches nothing, so the method returns an empty list without
		''' querying. An empty pIDDiferentes adds no clause.
		''' </summary>
		Public Shared Async Function BuscarTodos(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean,
				Optional pIDs As IEnumerable(Of Integer) = Nothing,
				Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
				Optional pMonedas As IEnumerable(Of Int16) = Nothing,
				Optional pFechas As IEnumerable(Of Date) = Nothing) As Task(Of List(Of TipoCambio))
			Dim cm As MySql.Data.MySqlClient.MySqlCommand
			cm = cn.CreateCommand
			cm.CommandText =
				"SELECT " &
					"ID, FH_Creacion, FH_Modificacion, Moneda, Fecha, TipoCambioCompra, TipoCambioVenta " &
				"FROM tipocambio " &
				"WHERE RStatus = 1"
			If pIDs IsNot Nothing Then
				If Not pIDs.Any Then Return New List(Of TipoCambio)
				For i As Integer = 1 To pIDs.Count
					' For two IDs this appends " AND ID IN (?ID1,?ID2)". Count and the indexer
					' enumerate the sequence again, so pass a materialized list.
					cm.CommandText &= $"{If(i = 1, " AND ID IN (", ",")}" &
						$"?ID{i}{If(i <> pIDs.Count, "", ")")}"
					cm.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
				Next
			End If
			If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
				For i As Integer = 1 To pIDDiferentes.Count
					cm.CommandText &= $"{If(i = 1, " AND ID NOT IN (", ",")}" &
						$"?IDDiferente{i}{If(i <> pIDDiferentes.Count, "", ")")}"
					cm.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
				Next
			End If
			If pMonedas IsNot Nothing Then
				If Not pMonedas.Any Then Return New List(Of TipoCambio)
				For i As Integer = 1 To pMonedas.Count
					cm.CommandText &= $"{If(i = 1, " AND Moneda IN (", ",")}" &
						$"?Moneda{i}{If(i <> pMonedas.Count, "", ")")}"
					cm.Parameters.AddWithValue($"?Moneda{i}", pMonedas(i - 1))
				Next
			End If
			If pFechas IsNot Nothing Then
				If Not pFechas.Any Then Return New List(Of TipoCambio)
				For i As Integer = 1 To pFechas.Count
					cm.CommandText &= $"{If(i = 1, " AND Fecha IN (", ",")}" &
						$"?Fecha{i}{If(i <> pFechas.Count, "", ")")}"
					' Only the date part is compared, which matches how Guardar stores Fecha.
					cm.Parameters.AddWithValue($"?Fecha{i}", pFechas(i - 1).Date)
				Next
			End If
			Dim res As New List(Of TipoCambio)
			Dim dr As Common.DbDataReader
			If sync Then
				dr = cm.ExecuteReader
			Else
				dr = Await cm.ExecuteReaderAsync
			End If
			Using dr
				' Columns are read by position, so x must follow the SELECT list order exactly.
				' Update both together.
				Do While If(sync, dr.Read, Await dr.ReadAsync)
					Dim s As New TipoCambio
					Dim x As Integer = 0
					s.ID = dr.GetInt32(x) : x += 1
					If Not dr.IsDBNull(x) Then s.FHCreacion = dr.GetDateTime(x)
					x += 1
					If Not dr.IsDBNull(x) Then s.FHModificacion = dr.GetDateTime(x)
					x += 1
					If Not dr.IsDBNull(x) Then s.Moneda = dr.GetInt16(x)
					x += 1
					If Not dr.IsDBNull(x) Then s.Fecha = dr.GetDateTime(x)
					x += 1
					If Not dr.IsDBNull(x) Then s.TipoCambioCompra = dr.GetDecimal(x)
					x += 1
					If Not dr.IsDBNull(x) Then s.TipoCambioVenta = dr.GetDecimal(x)
					' Set directly, because the WHERE clause admits only status 1 and the column
					' is not selected.
					s.RStatus = 1
					res.Add(s)
				Loop
			End Using
			Return res
		End Function

		''' <summary>
		''' The Int16 base matches the Moneda property, which stores the raw value, so
		''' DolarEstadounidense is saved as 0.
		''' </summary>
		<DataContract> Public Enum MonedaTipoCambio As Int16
			<EnumMember> DolarEstadounidense = 0
		End Enum

	End Class

End Namespace
