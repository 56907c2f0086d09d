' Describes one log entry as a data contract and persists it to a MySQL `log` table. `Guardar`
' inserts the entry while its ID is 0 and stores the generated ID, so later calls update that same
' row. `BuscarTodos` reads entries with rstatus 1 in a date range, optionally leaving out chosen
' levels. Both database methods take a `sync` flag that picks blocking or awaited execution on the
' connection the caller passes in.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization

Namespace Principal.V1

    <DataContract>
    Public Class Log
        Inherits BaseModel

        ''' <summary>
        ''' The numeric values are what the `nivel` column stores and what `BuscarTodos` filters on,
        ''' so renumbering a member changes the meaning of rows already saved.
        ''' </summary>
        <DataContract>
        Public Enum NivelLog As Short
            <EnumMember> Detalle = 0
            <EnumMember> Informacion = 1
            <EnumMember> Advertencia = 2
            <EnumMember> Excepcion = 3
        End Enum

        ''' <summary>
        ''' The Order values fix where these members appear in the serialized contract, from Nivel
        ''' at 100 through IDAPIKey at 109.
        ''' </summary>
        <DataMember(Order:=100)>
        <Display(Name:="Nivel")>
        Public Property Nivel As NivelLog

        <DataMember(Order:=101)>
        <Display(Name:="Fecha/Hora")>
        <DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss", ApplyFormatInEditMode:=True)>
        Public Property FechaHora As Date

        <DataMember(Order:=102)>
        <Display(Name:="Solicitud")>
        Public Property NombreSolicitud As String

        <DataMember(Order:=103)>
        <Display(Name:="Dispositivo")>
        Public Property NombreDispositivo As String

        <DataMember(Order:=104)>
        <Display(Name:="Usuario")>
        Public Property Username As String

        <DataMember(Order:=105)>
        <Display(Name:="ID Cliente")>
        Public Property IDCliente As Integer?

        <DataMember(Order:=106)>
        <Display(Name:="Descripción")>
        Public Property Descripcion As String

        <DataMember(Order:=107)>
        <Display(Name:="Excepción")>
        Public Property Excepcion As String

        <DataMember(Order:=108)>
        <Display(Name:="Nombre Clave API")>
        Public Property NombreAPIKey As String

        <DataMember(Order:=109)>
        <Display(Name:="ID Clave API")>
        Public Property IDAPIKey As Integer?

        Public Overrides Function ToString() As String
            ' For example, a saved warning for a request named "Login" with ID 42 prints as
            ' "Advertencia Login (ID 42)".
            Return $"{Nivel} {NombreSolicitud} (ID {ID})"
        End Function

        ''' <summary>
        ''' Wraps this same instance, so changes made to the entry afterwards are seen through the
        ''' returned object.
        ''' </summary>
        Public Function GuardarSolicitud() As GuardarLogSolicitud
            Return New GuardarLogSolicitud(Me)
        End Function

        ''' <summary>
        ''' Chooses INSERT or UPDATE from ID alone: 0 means the row is new and any other value is
        ''' taken as an existing row's key.
        ''' </summary>
        Public Async Function Guardar(cn As MySql.Data.MySqlClient.MySqlConnection, sync As Boolean) As Task
            Dim cmd = cn.CreateCommand

            If ID = 0 Then
                ' Only the creation stamp is refreshed here, and FHModificacion is written with
                ' whatever value the entry already holds.
                FHCreacion = Date.Now.FechaHora
                cmd.CommandText =
                    "insert into log (fh_creacion, fh_modificacion, rstatus, nivel, fechahora, nombresolicitud, " +
                    "nombredispositivo, username, idcliente, descripcion, excepcion, NombreAPIKey, IDAPIKey) " +
                    "values (?fh_creacion, ?fh_modificacion, ?rstatus, ?nivel, ?fechahora, ?nombresolicitud, " +
                    "?nombredispositivo, ?username, ?idcliente, ?descripcion, ?excepcion, ?NombreAPIKey, " +
                    "?IDAPIKey)"

                cmd.Parameters.AddWithValue("fh_creacion", FHCreacion)
                cmd.Parameters.AddWithValue("fh_modificacion", FHModificacion)
                cmd.Parameters.AddWithValue("rstatus", RStatus)
                cmd.Parameters.AddWithValue("nivel", Nivel)
                cmd.Parameters.AddWithValue("fechahora", FechaHora)
                cmd.Parameters.AddWithValue("nombresolicitud", NombreSolicitud)
                cmd.Parameters.AddWithValue("nombredispositivo", NombreDispositivo)
                cmd.Parameters.AddWithValue("username", Username)
                cmd.Parameters.AddWithValue("idcliente", IDCliente)
                cmd.Parameters.AddWithValue("descripcion", Descripcion)
                cmd.Parameters.AddWithValue("excepcion", Excepcion)
                cmd.Parameters.AddWithValue("NombreAPIKey", NombreAPIKey)
                cmd.Parameters.AddWithValue("IDAPIKey", IDAPIKey)

                ' With sync the command runs on the calling thread and the returned Task is
                ' already complete. Otherwise the call is awaited.
                If sync Then
                    cmd.ExecuteNonQuery()
                Else
                    Await cmd.ExecuteNonQueryAsync
                End If

                ' Storing the generated key makes a second Guardar on the same object take the
                ' UPDATE branch instead of inserting a duplicate row.
                ID = CInt(cmd.LastInsertedId)

                Return
            End If

            ' Every column is rewritten, including fh_creacion, so an entry loaded without that
            ' value would overwrite it with its current FHCreacion.
            FHModificacion = Date.Now.FechaHora
            cmd.CommandText =
                "update log set fh_creacion = ?fh_creacion, fh_modificacion = ?fh_modificacion, " +
                "rstatus = ?rstatus, nivel = ?nivel, fechahora = ?fechahora, nombresolicitud = ?nombresolicitud, " +
                "nombredispositivo = ?nombredispositivo, username = ?username, idcliente = ?idcliente, " +
                "descripcion = ?descripcion, excepcion = ?excepcion, NombreAPIKey = ?NombreAPIKey, " +
                "IDAPIKey = ?IDAPIKey where id = ?id"

            cmd.Parameters.AddWithValue("fh_creacion", FHCreacion)
            cmd.Parameters.AddWithValue("fh_modificacion", FHModificacion)
            cmd.Parameters.AddWithValue("rstatus", RStatus)
            cmd.Parameters.AddWithValue("nivel", Nivel)
            cmd.Parameters.AddWithValue("fechahora", FechaHora)
            cmd.Parameters.AddWithValue("nombresolicitud", NombreSolicitud)
            cmd.Parameters.AddWithValue("nombredispositivo", NombreDispositivo)
            cmd.Parameters.AddWithValue("username", Username)
            cmd.Parameters.AddWithValue("idcliente", IDCliente)
            cmd.Parameters.AddWithValue("descripcion", Descripcion)
            cmd.Parameters.AddWithValue("excepcion", Excepcion)
            cmd.Parameters.AddWithValue("NombreAPIKey", NombreAPIKey)
            cmd.Parameters.AddWithValue("IDAPIKey", IDAPIKey)
            cmd.Parameters.AddWithValue("id", ID)

            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync
            End If
        End Function

        ''' <summary>
        ''' The date bounds are inclusive whole days. Each level flag left False adds one exclusion
        ''' to the WHERE clause, and setting all four False returns no rows.
        ''' </summary>
        Public Shared Async Function BuscarTodos(
                                                cn As MySql.Data.MySqlClient.MySqlConnection,
                                                sync As Boolean,
                                                pFechaDesde As Date,
                                                pFechaHasta As Date,
                                                pIncluirDetalle As Boolean,
                                                pIncluirInformacion As Boolean,
                                                pIncluirAdvertencia As Boolean,
                                                pIncluirExcepcion As Boolean
                                            ) As Task(Of List(Of Log))
            Dim cmd = cn.CreateCommand

            cmd.CommandText = "select id, fh_creacion, fh_modificacion, nivel, fechahora, nombresolicitud, " +
                              "nombredispositivo, username, idcliente, descripcion, excepcion, NombreAPIKey, " +
                              "IDAPIKey from log where rstatus = 1 and fechahora " +
                              "between ?fechadesde and ?fechahasta"

            ' Only the date part of each argument is used, widened by the InicioDelDia and
            ' FinDelDia extensions, so times passed in by the caller are ignored.
            cmd.Parameters.AddWithValue("fechadesde", pFechaDesde.Date.InicioDelDia)
            cmd.Parameters.AddWithValue("fechahasta", pFechaHasta.Date.FinDelDia)

            ' The exclusions are appended as literal enum numbers. For example, keeping only
            ' Advertencia and Excepcion adds " and nivel <> 0 and nivel <> 1". A row whose nivel
            ' is NULL fails any such comparison in SQL, so it is dropped as soon as one filter is
            ' added.
            If Not pIncluirDetalle Then
                cmd.CommandText += String.Format(" and nivel <> {0}", Convert.ToInt32(NivelLog.Detalle))
            End If

            If Not pIncluirInformacion Then
                cmd.CommandText += String.Format(" and nivel <> {0}", Convert.ToInt32(NivelLog.Informacion))
            End If

            If Not pIncluirAdvertencia Then
                cmd.CommandText += String.Format(" and nivel <> {0}", Convert.ToInt32(NivelLog.Advertencia))
            End If

            If Not pIncluirExcepcion Then
                cmd.CommandText += String.Format(" and nivel <> {0}", Convert.ToInt32(NivelLog.Excepcion))
            End If

            Dim lista As New List(Of Log)
            ' The VB If operator evaluates only the chosen branch, so exactly one reader call
            ' runs.
            Dim dr = If(sync, cmd.ExecuteReader, Await cmd.ExecuteReaderAsync)

            Using dr
                Do While If(sync, dr.Read, Await dr.ReadAsync)
                    Dim o As New Log
                    ' Columns are read by position, so `i` must advance once per column in the
                    ' same order as the SELECT list. Reordering or adding a column there without
                    ' matching changes here shifts every later field.
                    Dim i = 0

                    ' The ID column is the only one read without a NULL check.
                    o.ID = dr.GetInt32(i) : i += 1

                    If Not dr.IsDBNull(i) Then o.FHCreacion = dr.GetDateTime(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.FHModificacion = dr.GetDateTime(i)
                    i += 1

                    ' Read as Int16 because the enum is declared As Short. A NULL level leaves the
                    ' default value Detalle.
                    If Not dr.IsDBNull(i) Then o.Nivel = CType(dr.GetInt16(i), NivelLog)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.FechaHora = dr.GetDateTime(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.NombreSolicitud = dr.GetString(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.NombreDispositivo = dr.GetString(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.Username = dr.GetString(i)
                    i += 1

                    ' The nullable integer properties stay Nothing when the column is NULL, so the
                    ' absence of a value is preserved.
                    If Not dr.IsDBNull(i) Then o.IDCliente = dr.GetInt32(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.Descripcion = dr.GetString(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.Excepcion = dr.GetString(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.NombreAPIKey = dr.GetString(i)
                    i += 1

                    If Not dr.IsDBNull(i) Then o.IDAPIKey = dr.GetInt32(i)
                    i += 1
                    ' rstatus is not selected, but the WHERE clause only admits rows with rstatus
                    ' = 1, so the value is set directly.
                    o.RStatus = 1

                    lista.Add(o)
                Loop
            End Using

            ' When nothing matches, an empty list is returned rather than Nothing.
            Return lista
        End Function
    End Class

End Namespace
