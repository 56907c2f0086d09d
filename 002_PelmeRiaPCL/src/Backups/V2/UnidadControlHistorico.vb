' Maps one row of the unidadcontrolhistorico MySQL table, which records a dump file tied to a
' control unit and a zip history entry, for display, data-contract serialization and database
' persistence. The 0/1 Short columns EsCompleto and BaseDatosCargada are shown to the UI through
' Boolean wrapper properties, and VersionString converts to and from the integer VersionCodigo.
' Guardar builds an INSERT or UPDATE from its own parameter list and stores the generated ID after
' an insert. BuscarTodos builds a filtered SELECT over rows with RStatus = 1 and reads the columns
' back by position. Both take a sync flag that picks blocking or async ADO.NET calls on a
' connection the caller supplies and opens.
Imports System.ComponentModel.DataAnnotations
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports PelmeRia.PCL.UnidadesControl
Imports MySql.Data.MySqlClient

Namespace Backups.V2

<DataContract>
Public Class UnidadControlHistorico
    Inherits BaseModel

#Region "Persistentes"
    ''' <summary>
    ''' Only members marked DataMember are serialized, so the Boolean wrappers, VersionString and
    ''' the zip properties never cross the wire. Their state travels through EsCompleto,
    ''' BaseDatosCargada and VersionCodigo.
    ''' </summary>
    <Display(Order:=-1), DataMember(Order:=100)> Public Property IDUnidadControl As Integer
    <Display(Order:=-1), DataMember(Order:=101)> Public Property IDZipHistorico As Integer
    <Display(Name:="Fecha Archivo"), DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss", ApplyFormatInEditMode:=True), DataMember(Order:=102)> Public Property FechaHora As Date?
    <Display(Name:="Checksum", Order:=-1), DataMember(Order:=103)> Public Property Checksum As String
    <Display(Name:="Tamaño"), DisplayFormat(DataFormatString:="n0", ApplyFormatInEditMode:=True), DataMember(Order:=104)> Public Property TamanioKB As Integer
    ''' <summary>No muestro la propiedad, porque se modifica en el detalle.</summary>
    <Display(AutoGenerateField:=False), DataMember(Order:=105)> Public Property EsCompleto As Short
    ''' <summary>
    ''' Any nonzero stored value reads as True. Setting always writes 1 or 0, so a stored 2 reads
    ''' True and becomes 1 once the property is assigned back.
    ''' </summary>
    <Display(Name:="Completo")> Public Property EsCompletoBoolean As Boolean
        Get
            Return EsCompleto <> 0
        End Get
        Set(value As Boolean)
            EsCompleto = If(value, 1S, 0S)
        End Set
    End Property
    <Display(Name:="Fecha Dump"), DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss", ApplyFormatInEditMode:=True), DataMember(Order:=106)> Public Property FechaHoraDump As Date?
    <Display(Name:="Cód. Versión", Order:=-1), DataMember(Order:=107)> Public Property VersionCodigo As Integer?
    <Display(Name:="Versión BD"), DataMember(Order:=108)> Public Property IDVersionBD As Integer?
    ''' <summary>NO debe ser nullable</summary>
    <Display(AutoGenerateField:=False), DataMember(Order:=109)> Public Property BaseDatosCargada As Short
    ''' <summary>
    ''' Same mapping as EsCompletoBoolean: nonzero reads True, and assigning stores 1 or 0 in the
    ''' non-nullable Short.
    ''' </summary>
    <Display(Name:="Cargado")> Public Property BaseDatosCargadaBoolean As Boolean
        Get
            Return BaseDatosCargada <> 0
        End Get
        Set(value As Boolean)
            BaseDatosCargada = If(value, 1S, 0S)
        End Set
    End Property
    <Display(Name:="Facturas"), DataMember(Order:=110)> Public Property CantidadComprobantesEmitidos As Integer?
    <Display(Name:="Fact. Electr."), DataMember(Order:=111)> Public Property CantidadComprobantesElectronicosEmitidos As Integer?
#End Region

#Region "No persistentes"
    ''' <summary>
    ''' Returns Nothing when there is no code. A null or empty string clears VersionCodigo instead
    ''' of being converted, so clearing the field in the UI stores a database null.
    ''' </summary>
    <Display(Name:="Versión")> Public Property VersionString As String
        Get
            Return If(Me.VersionCodigo.HasValue, PelmeRiaPCLUtilidades.ConvertirEnVersionString(Me.VersionCodigo.Value), Nothing)
        End Get
        Set(value As String)
            If String.IsNullOrEmpty(value) Then Me.VersionCodigo = Nothing Else Me.VersionCodigo = PelmeRiaPCLUtilidades.ConvertirEnVersionCodigo(value)
        End Set
    End Property
    ''' <summary>
    '''     Se incluye cuando el backup emitido NO es incremental!!!
    ''' </summary>
    <Display(AutoGenerateField:=False)> Public Property UnboundZipHistorico As ZipHistorico
    ''' <summary>
    ''' Yields null whenever no zip entry is attached, which is the case for incremental backups
    ''' according to the note above.
    ''' </summary>
    <Display(Name:="Fecha Backup"), DisplayFormat(DataFormatString:="dd/MM/yyyy HH:mm:ss", ApplyFormatInEditMode:=True)> Public ReadOnly Property UnboundZipHistoricoFecha As Date?
        Get
            Dim f As Date? = Nothing
            If Me.UnboundZipHistorico IsNot Nothing Then f = Me.UnboundZipHistorico.FechaHora
            Return f
        End Get
    End Property
#End Region

    ''' <summary>
    ''' A missing FechaHoraDump prints as the default Date (year 0001) rather than as blank, because
    ''' GetValueOrDefault is used.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim f = If(Me.EsCompleto <> 0, "Completo", "Incompleto")
        Return $"Dump {f} {Me.FechaHoraDump.GetValueOrDefault:dd/MM/yyyy HH:mm:ss}"
    End Function

    Public Function ObtenerSolicitud() As ObtenerUnidadControlHistoricosSolicitud
        Dim f As New ObtenerUnidadControlHistoricosSolicitud
        ' Builds a fetch request for this record alone, as a one-element ID list.
        f.IDs = {Me.ID}.ToList
        Return f
    End Function

    Public Function GuardarSolicitud() As GuardarUnidadControlHistoricoSolicitud
        Return New GuardarUnidadControlHistoricoSolicitud(Me)
    End Function

    Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
        Dim cmd = cn.CreateCommand

        'Campos
        cmd.Parameters.AddWithValue("IDUnidadControl", Me.IDUnidadControl)
        ' Every parameter name must equal its column name, because Guardar builds the SQL column
        ' list and the placeholders from these names. Renaming a parameter renames the column it
        ' targets.
        cmd.Parameters.AddWithValue("IDZipHistorico", Me.IDZipHistorico)
        cmd.Parameters.AddWithValue("FechaHora", Me.FechaHora)
        cmd.Parameters.AddWithValue("Checksum", Me.Checksum)
        cmd.Parameters.AddWithValue("TamanioKB", Me.TamanioKB)
        cmd.Parameters.AddWithValue("EsCompleto", Me.EsCompleto)
        cmd.Parameters.AddWithValue("FechaHoraDump", Me.FechaHoraDump)
        cmd.Parameters.AddWithValue("VersionCodigo", Me.VersionCodigo)
        cmd.Parameters.AddWithValue("IDVersionBD", Me.IDVersionBD)
        cmd.Parameters.AddWithValue("BaseDatosCargada", Me.BaseDatosCargada)
        cmd.Parameters.AddWithValue("CantidadComprobantesEmitidos", Me.CantidadComprobantesEmitidos)
        cmd.Parameters.AddWithValue("CantidadComprobantesElectronicosEmitidos", Me.CantidadComprobantesElectronicosEmitidos)
        cmd.Parameters.AddWithValue("RStatus", Me.RStatus)

        'Query
        If Me.ID = Nothing Then
            ' An ID of 0 marks a new record. FH_Creacion is added before the loops, so it ends up
            ' in both lists. With the 13 field parameters plus this one, the text becomes "INSERT
            ' INTO unidadcontrolhistorico (IDUnidadControl, …, FH_Creacion) VALUES
            ' (?IDUnidadControl,…,?FH_Creacion)".
            Me.FHCreacion = Date.Now.FechaHora
            cmd.Parameters.AddWithValue("FH_Creacion", Me.FHCreacion)
            For i = 1 To cmd.Parameters.Count
                cmd.CommandText &= If(i = 1, "INSERT INTO unidadcontrolhistorico (", ", ") & $"{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
            Next
            For i = 1 To cmd.Parameters.Count
                cmd.CommandText &= If(i = 1, " VALUES (", ",") & $"?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", ")")
            Next
        Else
            ' An update refreshes only FH_Modificacion. FH_Creacion is not in the parameter list,
            ' so the stored creation time is kept.
            Me.FHModificacion = Date.Now.FechaHora
            cmd.Parameters.AddWithValue("FH_Modificacion", Me.FHModificacion)
            For i = 1 To cmd.Parameters.Count
                ' On the last parameter the loop appends the WHERE clause, so the text reads
                ' "UPDATE unidadcontrolhistorico SET IDUnidadControl = ?IDUnidadControl, …,
                ' FH_Modificacion = ?FH_Modificacion WHERE ID = ?ID".
                cmd.CommandText &= If(i = 1, "UPDATE unidadcontrolhistorico SET ", ", ") & $"{cmd.Parameters(i - 1).ParameterName} = ?{cmd.Parameters(i - 1).ParameterName}" & If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
            Next
            ' ID is added only after the SET loop, so the key is never assigned to itself but is
            ' still bound for the WHERE clause.
            cmd.Parameters.AddWithValue("ID", Me.ID)
        End If

        ' The sync flag lets callers that cannot await use the same code path.
        If sync Then cmd.ExecuteNonQuery() Else Await cmd.ExecuteNonQueryAsync()

        ' ID is still 0 here only after an insert, so the key generated by the server is read
        ' back. CInt throws OverflowException if the Long key exceeds the Integer range.
        If Me.ID = Nothing Then Me.ID = CInt(cmd.LastInsertedId)
    End Function

    ''' <summary>
    ''' The filters combine with AND. Passing Nothing skips a filter. An empty list for pIDs,
    ''' pIDUnidadesControl, pIDZipHistoricos or pCompletos returns an empty result without querying.
    ''' An empty pIDDiferentes excludes nothing.
    ''' </summary>
    Public Shared Async Function BuscarTodos(
                              cn As MySqlConnection, sync As Boolean,
                              Optional pIDs As IEnumerable(Of Integer) = Nothing,
                              Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing,
                              Optional pIDUnidadesControl As IEnumerable(Of Integer) = Nothing,
                              Optional pIDZipHistoricos As IEnumerable(Of Integer) = Nothing,
                              Optional pCompletos As IEnumerable(Of Short) = Nothing
                          ) As Task(Of List(Of UnidadControlHistorico))
        Dim cmd = cn.CreateCommand
        ' The column order here must match the positional reads below. FH_Creacion and
        ' FH_Modificacion sit at positions 1 and 2.
        cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, IDUnidadControl, IDZipHistorico, FechaHora, Checksum, TamanioKB, EsCompleto, FechaHoraDump, VersionCodigo, IDVersionBD, BaseDatosCargada, CantidadComprobantesEmitidos, CantidadComprobantesElectronicosEmitidos FROM unidadcontrolhistorico WHERE RStatus = 1"

        If pIDs IsNot Nothing Then
            If Not pIDs.Any Then Return New List(Of UnidadControlHistorico)
            For i = 1 To pIDs.Count
                ' Numbered placeholders keep each value parameterized. For example, pIDs {5, 9}
                ' appends " AND ID IN (?ID1,?ID2)" and binds ?ID1=5 and ?ID2=9.
                cmd.CommandText += If(i = 1, " AND ID IN (", ",") & $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
            Next
        End If

        ' Unlike the other filters, an empty exclusion list adds no clause, because NOT IN ()
        ' would be invalid SQL and excluding nothing needs no filter.
        If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
            For i = 1 To pIDDiferentes.Count
                cmd.CommandText += If(i = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
            Next
        End If

        If pIDUnidadesControl IsNot Nothing Then
            If Not pIDUnidadesControl.Any Then Return New List(Of UnidadControlHistorico)
            For i = 1 To pIDUnidadesControl.Count
                cmd.CommandText += If(i = 1, " AND IDUnidadControl IN (", ",") & $"?IDUnidadControl{i}" & If(i <> pIDUnidadesControl.Count, "", ")")
                cmd.Parameters.AddWithValue($"?IDUnidadControl{i}", pIDUnidadesControl(i - 1))
            Next
        End If

        If pIDZipHistoricos IsNot Nothing Then
            If Not pIDZipHistoricos.Any Then Return New List(Of UnidadControlHistorico)
            For i = 1 To pIDZipHistoricos.Count
                cmd.CommandText += If(i = 1, " AND IDZipHistorico IN (", ",") & $"?IDZipHistorico{i}" & If(i <> pIDZipHistoricos.Count, "", ")")
                cmd.Parameters.AddWithValue($"?IDZipHistorico{i}", pIDZipHistoricos(i - 1))
            Next
        End If

        If pCompletos IsNot Nothing Then
            If Not pCompletos.Any Then Return New List(Of UnidadControlHistorico)
            For i = 1 To pCompletos.Count
                ' EsCompleto is a 0/1 flag, so {1} keeps only complete dumps and {0, 1} keeps
                ' both.
                cmd.CommandText += If(i = 1, " AND EsCompleto IN (", ",") & $"?EsCompleto{i}" & If(i <> pCompletos.Count, "", ")")
                cmd.Parameters.AddWithValue($"?EsCompleto{i}", pCompletos(i - 1))
            Next
        End If

        Dim f As New List(Of UnidadControlHistorico)
        ' The Using block disposes the reader whichever execution mode was chosen.
        Using dr = If(sync, cmd.ExecuteReader, Await cmd.ExecuteReaderAsync)
            Do While If(sync, dr.Read, Await dr.ReadAsync)
                Dim o As New UnidadControlHistorico
                With o
                    ' The index advances once per column in SELECT order, so a column added to the
                    ' query must also be read here at the same position. A null column leaves the
                    ' property at its default: 0 for Integer and Short, Nothing for the nullable
                    ' ones.
                    Dim i = 0
                    .ID = dr.GetInt32(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .FHCreacion = dr.GetDateTime(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .FHModificacion = dr.GetDateTime(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .IDUnidadControl = dr.GetInt32(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .IDZipHistorico = dr.GetInt32(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .FechaHora = dr.GetDateTime(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .Checksum = dr.GetString(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .TamanioKB = dr.GetInt32(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .EsCompleto = dr.GetInt16(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .FechaHoraDump = dr.GetDateTime(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .VersionCodigo = dr.GetInt32(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .IDVersionBD = dr.GetInt32(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .BaseDatosCargada = dr.GetInt16(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .CantidadComprobantesEmitidos = dr.GetInt32(i)
                    i += 1 : If Not dr.IsDBNull(i) Then .CantidadComprobantesElectronicosEmitidos = dr.GetInt32(i)
                    ' RStatus is not selected. Every returned row matched RStatus = 1, so the
                    ' value is set directly.
                    .RStatus = 1
                End With
                f.Add(o)
            Loop
        End Using
        Return f
    End Function

End Class

End Namespace
