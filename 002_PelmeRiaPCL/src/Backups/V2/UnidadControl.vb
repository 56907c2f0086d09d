' Models a control unit that forms a tree, since IDUnidadControl holds the ID of its parent unit,
' and stores it in the MySQL table unidadcontrol. BuscarTodos builds a filtered SELECT and maps
' each row to an instance by column position. Guardar writes an instance back, inserting when ID
' is 0 and updating otherwise, and takes the generated key after an insert. The tree helpers work
' on a list of units that is already loaded: ObtenerDireccionCompleta walks up through the
' parents, and ConHijos walks down through the children. Both database methods use the sync flag
' to choose between blocking and async ADO.NET calls.
Imports MySql.Data.MySqlClient
Imports System.Runtime.Serialization
Imports System.ComponentModel.DataAnnotations

Namespace Backups.V2
    <DataContract>
    Public Class UnidadControl
        Inherits PelmeRia.PCL.Principal.V1.BaseModel


        <[DataContract]>
        Public Enum ArchivoTipo As Short
            <EnumMember> Horizon = 1
            ''' <summary>
            ''' Members after Horizon take the next values, so CoVest is 2, MultiConta is 3 and RRHH
            ''' is 4.
            ''' </summary>
            <EnumMember> CoVest
            <EnumMember> MultiConta
            <EnumMember> RRHH
        End Enum

        ''' <summary>
        ''' Holds the ID of the parent unit. Null marks a root in ObtenerDireccionCompleta, while
        ''' ConHijos compares a null parent as 0.
        ''' </summary>
        <Display(Order:=-1)>
        <DataMember(Order:=100)>
        Public Property IDUnidadControl As Integer?
        <Display(Order:=-1)>
        <DataMember(Order:=101)>
        Public Property IDClientePrograma As Integer?
        ''' <summary>
        ''' Sets the value and returns the same instance so calls can be chained.
        ''' </summary>
        Public Function ConIDClientePrograma(pIDClientePrograma As Integer?) As UnidadControl
            IDClientePrograma = pIDClientePrograma
            Return Me
        End Function
        <DataMember(Order:=102)>
        Public Property Direccion As String

        <Display(Order:=-1)>
        <DataMember(Order:=103)>
        Public Property IDUltimoHistoricoCompleto As Integer?
        ''' <summary>
        ''' Has no DataMember, so it is left out of DataContract serialization, and neither Guardar
        ''' nor BuscarTodos reads or writes it.
        ''' </summary>
        <Display(Order:=-1)>
        Public Property UltimoHistoricoCompletoUnbound As UnidadControlHistorico

        <Display(Order:=-1)>
        <DisplayFormat(DataFormatString:="dd/MM/yyyy", ApplyFormatInEditMode:=True)>
        <DataMember(Order:=104)>
        Public Property FechaInicial As Date?
        <Display(Order:=-1)>
        <DisplayFormat(DataFormatString:="dd/MM/yyyy", ApplyFormatInEditMode:=True)>
        <DataMember(Order:=105)>
        Public Property FechaFinal As Date?
        <Display(AutoGenerateField:=False)>
        Public ReadOnly Property RangoFechas As IRangoFechas
            Get
                ' Rebuilt from both dates on every read, so it follows any later change to
                ' FechaInicial or FechaFinal.
                Return FechaInicial.Hasta(FechaFinal)
            End Get
        End Property

        <DataMember(Order:=106)>
        <Display(Order:=-1)>
        Public Property TipoArchivo As Short?

        Public Overrides Function ToString() As String
            Return Direccion
        End Function

        ''' <summary>
        ''' Keeps only complete entries for this unit's ID that have a dump time, and picks the
        ''' newest one. For example, complete dumps at 10:00 and 12:00 select the 12:00 entry. When
        ''' nothing matches, the reference is cleared rather than left at its old value.
        ''' </summary>
        Public Sub ActualizarUltimoHistoricoCompleto(pHistoricos As List(Of UnidadControlHistorico))
            Dim ult = pHistoricos.
                Where(Function(ah) ah.IDUnidadControl = ID AndAlso ah.EsCompleto AndAlso ah.FechaHoraDump.HasValue).
                OrderByDescending(Function(ah) ah.FechaHoraDump.Value).
                FirstOrDefault()
            If ult IsNot Nothing Then
                IDUltimoHistoricoCompleto = ult.ID
            Else
                IDUltimoHistoricoCompleto = Nothing
            End If
        End Sub
        Public Function ObtenerDireccionCompleta(pUnidadesControl As List(Of UnidadControl)) As String
            ' Each unit pushes its name before its parent does, and Stack.ToArray returns the last
            ' pushed first, so the root comes first. A unit c under b under root a gives
            ' Path.Combine("a", "b", "c").
            Dim milista As New Stack(Of String)
            Dim uc = Me
            Do
                ' Units with an empty Direccion add no path segment but are still walked through.
                If Not String.IsNullOrEmpty(uc.Direccion) Then
                    milista.Push(uc.Direccion)
                End If
                If uc.IDUnidadControl Is Nothing Then
                    Exit Do
                End If
                uc = pUnidadesControl.Where(Function(u) u.ID = uc.IDUnidadControl.Value).FirstOrDefault
                ' A parent that is missing from the given list ends the walk, and the path built
                ' so far is returned.
                If uc Is Nothing Then
                    Exit Do
                End If
            Loop

            Return IO.Path.Combine(milista.ToArray)
        End Function

        ''' <summary>
        ''' Walks the tree depth-first: the unit itself comes first, then the full subtree of each
        ''' direct child in list order.
        ''' </summary>
        Public Function ConHijos(pUnidadesControl As List(Of UnidadControl)) As List(Of UnidadControl)
            Dim lista As New List(Of UnidadControl)
            lista.Add(Me)

            For Each uclist In pUnidadesControl.Where(Function(list) list.IDUnidadControl.GetValueOrDefault = ID).ToList()
                lista.AddRange(uclist.ConHijos(pUnidadesControl))
            Next

            Return lista
        End Function

        ''' <summary>
        ''' Builds a lookup request that holds only this unit's ID.
        ''' </summary>
        Public Function ObtenerSolicitud() As ObtenerUnidadControlsSolicitud
            Dim s As New ObtenerUnidadControlsSolicitud
            s.IDs = New List(Of Integer) From {ID}
            Return s
        End Function
        Public Function GuardarSolicitud() As GuardarUnidadControlSolicitud
            Return New GuardarUnidadControlSolicitud(Me)
        End Function

        Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task

            ' Each parameter name is also its column name, and the SQL text is built from the
            ' parameter collection. Every parameter added before the loops becomes a column, in
            ' the order it was added.
            Dim cm = cn.CreateCommand
            cm.Parameters.AddWithValue("IDUnidadControl", IDUnidadControl)
            cm.Parameters.AddWithValue("IDClientePrograma", IDClientePrograma)
            cm.Parameters.AddWithValue("Direccion", Direccion)
            cm.Parameters.AddWithValue("IDUltimoHistoricoCompleto", IDUltimoHistoricoCompleto)
            cm.Parameters.AddWithValue("FechaInicial", FechaInicial)
            cm.Parameters.AddWithValue("FechaFinal", FechaFinal)
            cm.Parameters.AddWithValue("TipoArchivo", TipoArchivo)

            ' Saved as given. BuscarTodos only returns rows where this is 1.
            cm.Parameters.AddWithValue("RStatus", RStatus)

            ' An ID of 0 means the row has not been saved yet.
            If ID = 0 Then
                'INSERT
                FHCreacion = Date.Now.FechaHora()
                cm.Parameters.AddWithValue("FH_Creacion", FHCreacion)
                ' With parameters A, B and C, these two loops produce "INSERT INTO unidadcontrol
                ' (A, B, C) VALUES (?A,?B,?C)".
                For n = 1 To cm.Parameters.Count
                    cm.CommandText += If(n = 1, "INSERT INTO unidadcontrol (", ", ") _
                        + $"{cm.Parameters(n - 1).ParameterName}" _
                        + If(n <> cm.Parameters.Count, "", ")")
                Next
                For n = 1 To cm.Parameters.Count
                    cm.CommandText += If(n = 1, " VALUES (", ",") _
                        + $"?{cm.Parameters(n - 1).ParameterName}" _
                        + If(n <> cm.Parameters.Count, "", ")")
                Next
            Else
                'UPDATE
                FHModificacion = Date.Now.FechaHora()
                ' Added before the loop, so the modification time is included in the SET list.
                cm.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
                For n = 1 To cm.Parameters.Count
                    cm.CommandText += If(n = 1, "UPDATE unidadcontrol SET ", ", ") _
                        + $"{cm.Parameters(n - 1).ParameterName} = ?{cm.Parameters(n - 1).ParameterName}" _
                        + If(n <> cm.Parameters.Count, "", " WHERE ID = ?ID")
                Next
                ' Added after the loop, so ID appears only in the WHERE clause and is never
                ' overwritten.
                cm.Parameters.AddWithValue("ID", ID)
            End If
            If sync Then
                cm.ExecuteNonQuery()
            Else
                Await cm.ExecuteNonQueryAsync
            End If

            ' Only after an insert is the new key from the server copied into ID. After that,
            ' later calls take the UPDATE branch.
            If ID = 0 Then ID = cm.LastInsertedId
        End Function

        ''' <summary>
        ''' All filters are joined with AND. Nothing means no filter. An empty pIDs,
        ''' pIDUnidadesControl or pIDClienteProgramas returns an empty list without querying, but an
        ''' empty pIDDiferentes excludes nothing.
        ''' </summary>
        Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing, Optional pIDUnidadesControl As IEnumerable(Of Integer) = Nothing, Optional pIDClienteProgramas As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of UnidadControl))
            Dim cm = cn.CreateCommand()
            cm.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, IDUnidadControl, IDClientePrograma, Direccion, IDUltimoHistoricoCompleto, " +
                "FechaInicial, FechaFinal, TipoArchivo" +
                " FROM unidadcontrol WHERE RStatus = 1"
            If pIDs IsNot Nothing Then
                If Not pIDs.Any() Then
                    Return New List(Of UnidadControl)
                End If
                ' For pIDs {5, 9}, this appends " AND ID IN (?ID1,?ID2)" and binds 5 and 9 to
                ' those names.
                For n = 1 To pIDs.Count
                    cm.CommandText += If(n = 1, " AND ID IN (", ",") +
                        $"?ID{n}" +
                        If(n <> pIDs.Count, "", ")")
                    cm.Parameters.AddWithValue($"?ID{n}", pIDs(n - 1))
                Next
            End If
            If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any() Then
                For n = 1 To pIDDiferentes.Count
                    cm.CommandText += If(n = 1, " AND ID NOT IN (", ",") +
                        $"?IDDiferente{n}" +
                        If(n <> pIDDiferentes.Count, "", ")")
                    cm.Parameters.AddWithValue($"?IDDiferente{n}", pIDDiferentes(n - 1))
                Next
            End If

            If pIDUnidadesControl IsNot Nothing Then
                If Not pIDUnidadesControl.Any() Then
                    Return New List(Of UnidadControl)
                End If
                ' Filters by parent ID, so this returns the direct children of the given units.
                For n = 1 To pIDUnidadesControl.Count
                    cm.CommandText += If(n = 1, " AND IDUnidadControl IN (", ",") +
                        $"?IDUnidadControl{n}" +
                        If(n <> pIDUnidadesControl.Count, "", ")")
                    cm.Parameters.AddWithValue($"?IDUnidadControl{n}", pIDUnidadesControl(n - 1))
                Next
            End If

            If pIDClienteProgramas IsNot Nothing Then
                If Not pIDClienteProgramas.Any() Then
                    Return New List(Of UnidadControl)
                End If
                For n = 1 To pIDClienteProgramas.Count
                    cm.CommandText += If(n = 1, " AND IDClientePrograma IN (", ",") +
                        $"?IDClientePrograma{n}" +
                        If(n <> pIDClienteProgramas.Count, "", ")")
                    cm.Parameters.AddWithValue($"?IDClientePrograma{n}", pIDClienteProgramas(n - 1))
                Next
            End If

            Dim rdr As Common.DbDataReader
            Dim lista As New List(Of UnidadControl)
            If sync Then
                rdr = cm.ExecuteReader()
            Else
                rdr = Await cm.ExecuteReaderAsync
            End If
            Using rdr
                ' Rows are read with the same sync or async choice that was used to open the
                ' reader.
                While If(sync, rdr.Read(), Await rdr.ReadAsync())
                    Dim item As New UnidadControl
                    ' Columns are read by position in the order of the SELECT list, so any change
                    ' to that list must be matched here.
                    Dim n = 0
                    ' ID is read with no null check because every row has a key. The other columns
                    ' stay Nothing when they are NULL.
                    item.ID = rdr.GetInt32(n) : n += 1
                    If Not rdr.IsDBNull(n) Then item.FHCreacion = rdr.GetDateTime(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.FHModificacion = rdr.GetDateTime(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.IDUnidadControl = rdr.GetInt32(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.IDClientePrograma = rdr.GetInt32(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.Direccion = rdr.GetString(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.IDUltimoHistoricoCompleto = rdr.GetInt32(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.FechaInicial = rdr.GetDateTime(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.FechaFinal = rdr.GetDateTime(n)
                    n += 1
                    If Not rdr.IsDBNull(n) Then item.TipoArchivo = rdr.GetInt16(n)


                    ' Set without being read from the row, because the query only returns rows
                    ' with RStatus = 1.
                    item.RStatus = 1
                    lista.Add(item)
                End While
            End Using

            Return lista
        End Function

    End Class
End Namespace
