Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common
Imports System.Runtime.Serialization
Imports MySql.Data.MySqlClient

Namespace Archivos.V2

    ''' <summary>
    ''' Representa el historial de versiones de la BD
    ''' </summary>
    <DataContract>
    Public Class CambioBD
        Inherits Principal.V1.BaseModel

        ''' <summary>
        ''' Crea un nuevo registro de cambio de base de datos
        ''' </summary>
        Public Sub New()
            ' TempEstado starts empty rather than Nothing.
            Me.TempEstado = ""
        End Sub

        ''' <see cref="CambioBD.VersionCodigo"></see>
        Private _VersionCodigo As Integer
        ''' <summary>
        ''' Código de versión de BD
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Display(Name:="Cód. Versión", Order:=-1)>
        <DataMember(Order:=100)>
        Public Property VersionCodigo() As Integer
            Get
                Return Me._VersionCodigo
            End Get
            Set(ByVal value As Integer)
                Me._VersionCodigo = value
            End Set
        End Property

        ''' <see cref="CambioBD.Fecha"></see>
        Private _Fecha As Date
        ''' <summary>
        ''' Indica cuando se cmbió la versión
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Display(Name:="Fecha")>
        <DisplayFormat(ApplyFormatInEditMode:=True, DataFormatString:="dd/MM/yyyy")>
        <DataMember(Order:=101)>
        Public Property Fecha() As Date
            Get
                Return Me._Fecha
            End Get
            Set(ByVal value As Date)
                Me._Fecha = value
            End Set
        End Property


        ''' <see cref="CambioBD.Comando"></see>
        Private _Comando As String
        ''' <summary>
        ''' Comando en SQL, solo un registro de la tabla versionbd puede ejecutar comando
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <DataMember(Order:=102)>
        Public Property Comando() As String
            Get
                Return Me._Comando
            End Get
            Set(ByVal value As String)
                Me._Comando = value
            End Set
        End Property

        ''' <summary>
        ''' Muestra comado, recortado
        ''' </summary>
        ''' <returns></returns>
        <Display(Name:="Comando")>
        Public ReadOnly Property ComandoDisplay() As String
            Get
                If Not Me.Comando Is Nothing Then
                    ' Only CRLF counts as a line break here. A command with bare LF line endings
                    ' is treated as one line and is limited by the character cut alone.
                    Dim temp = Me.Comando.Split({$"{vbCrLf}"}, System.StringSplitOptions.None).ToList
                    ' A seven-line command shows its first five lines plus a "..." line.
                    If temp.Count > 5 Then
                        temp = temp.Take(5).ToList    'Mostrar un máximo de 5 renglones
                        temp.Add("...")
                    End If
                    Dim comando = String.Join(vbCrLf, temp)
                    ' The 400-character cut runs after the line cut, so it can drop the "..."
                    ' line. The result can be up to 400 characters plus CRLF and "...".
                    If comando.Length > 400 Then
                        comando = comando.Substring(0, 400)     'Mostrar un máximo de 400 caracteres
                        comando &= vbCrLf & "..."
                    End If
                    Return comando
                End If
                ' A null command stays null.
                Return Me.Comando
            End Get
        End Property

        ''' <summary>
        ''' Versión como string
        ''' </summary>
        ''' <returns></returns>
        <Display(Name:="Versión")>
        Public Property VersionString() As String
            Get
                Return PelmeRiaPCLUtilidades.ConvertirEnVersionString(Me.VersionCodigo)
            End Get
            Set(ByVal value As String)
                ' Setting the text form overwrites VersionCodigo. VersionCodigo is the only form
                ' that is serialized and stored.
                Me.VersionCodigo = PelmeRiaPCLUtilidades.ConvertirEnVersionCodigo(value)
            End Set
        End Property

        ''' <summary>
        ''' Guarda el estado de la administración
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Display(Name:="Estado", Order:=-1)>
        Public Property TempEstado As String

        ''' <inheritdoc/>
        Public Overrides Function ToString() As String

            Return Me.Comando

        End Function

        ''' <summary>
        ''' Crea una nueva solicitud
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ObtenerSolicitud() As ObtenerCambioBDsSolicitud
            Dim o As New ObtenerCambioBDsSolicitud
            ' The request asks for just this record, by its ID.
            o.IDs = {Me.ID}.ToList
            Return o
        End Function

        ''' <summary>
        ''' Crea una nueva solicitud
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GuardarSolicitud() As GuardarCambioBDSolicitud
            Return New GuardarCambioBDSolicitud(Me)
        End Function

        ''' <summary>
        ''' Guarda los datos
        ''' </summary>
        ''' <param name="cn">Conector con la BD</param>
        ''' <param name="sync">Indica si se procesa sincrónicamente</param>
        ''' <remarks></remarks>
        Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
            Dim cm As MySqlCommand
            cm = cn.CreateCommand

            cm.Parameters.AddWithValue("VersionCodigo", Me.VersionCodigo)
            cm.Parameters.AddWithValue("Fecha", Me.Fecha)
            cm.Parameters.AddWithValue("Comando", Me.Comando)
            cm.Parameters.AddWithValue("RStatus", Me.RStatus)
            If Me.ID = 0 Then
                Me.FHCreacion = FechaHora(Date.Now)
                cm.Parameters.AddWithValue("FH_Creacion", Me.FHCreacion)
                For i = 1 To cm.Parameters.Count
                    ' Parameter names double as column names, so the column list and the VALUES
                    ' list follow the order the parameters were added. The result is "INSERT INTO
                    ' cambiobd (VersionCodigo, Fecha, Comando, RStatus, FH_Creacion) VALUES
                    ' (?VersionCodigo,?Fecha,?Comando,?RStatus,?FH_Creacion)".
                    cm.CommandText &= If(i = 1, $"INSERT INTO cambiobd (", ", ") & $"{cm.Parameters(i - 1).ParameterName}" & If(i <> cm.Parameters.Count, "", ")")
                Next
                For i = 1 To cm.Parameters.Count
                    cm.CommandText &= If(i = 1, " VALUES (", ",") & $"?{cm.Parameters(i - 1).ParameterName}" & If(i <> cm.Parameters.Count, "", ")")
                Next
            Else
                Me.FHModificacion = FechaHora(Date.Now)
                cm.Parameters.AddWithValue("FH_Modificacion", Me.FHModificacion)
                For i = 1 To cm.Parameters.Count
                    ' On update FH_Creacion is not among the parameters, so the stored creation
                    ' time is kept.
                    cm.CommandText &= If(i = 1, $"UPDATE cambiobd SET ", ", ") & $"{cm.Parameters(i - 1).ParameterName} = ?{cm.Parameters(i - 1).ParameterName}" & If(i <> cm.Parameters.Count, "", " WHERE ID = ?ID")
                Next
                ' ID is added only after the SET list is built, so it appears in the WHERE clause
                ' and is never written as a column.
                cm.Parameters.AddWithValue("ID", Me.ID)
            End If
            If sync Then
                cm.ExecuteNonQuery()
            Else
                Await cm.ExecuteNonQueryAsync
            End If
            ' ID is still 0 here only for an insert, so only new records take the generated key.
            If Me.ID = 0 Then Me.ID = cm.LastInsertedId

        End Function

        ''' <summary>
        ''' Busca todos los registros
        ''' </summary>
        ''' <param name="cn">Conector abierto con la BD</param>
        ''' <param name="sync">Indica si es sincrónico o asincrónico</param>
        ''' <param name="pIDs">Identificación de las registros que se buscan</param>
        ''' <param name="pIDDiferentes">Identificación que se excluyen de la búsqueda</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of CambioBD))
            Dim cm As MySqlCommand
            cm = cn.CreateCommand
            cm.CommandText = $"SELECT ID, FH_Creacion, FH_Modificacion, VersionCodigo, Fecha, Comando FROM cambiobd WHERE RStatus = 1"

            'Filtrar por IDs
            If Not pIDs Is Nothing Then
                ' An empty list means "no records", not "no filter": the query is skipped, since
                ' "IN ()" would be invalid SQL. Nothing means no ID filter at all.
                If Not pIDs.Any Then Return New List(Of CambioBD)

                For i = 1 To pIDs.Count
                    ' For ids {4, 9} this appends " AND ID IN (?ID1,?ID2)", with one numbered
                    ' parameter per id.
                    cm.CommandText &= If(i = 1, $" AND ID IN (", ",") & $"?ID{i}" & If(i <> pIDs.Count, "", ")")
                    cm.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                Next
            End If
            'Filtra por registros distintos
            If Not pIDDiferentes Is Nothing AndAlso pIDDiferentes.Any Then
                For i = 1 To pIDDiferentes.Count
                    cm.CommandText &= If(i = 1, $" AND ID NOT IN (", ",") & $"?IDDiferente{i}" & If(i <> pIDDiferentes.Count, "", ")")
                    cm.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
                Next
            End If

            Dim TodosLosRegistros As New List(Of CambioBD)
            Dim dr As DbDataReader
            If sync Then
                dr = cm.ExecuteReader
            Else
                dr = Await cm.ExecuteReaderAsync
            End If
            Using dr
                ' The same loop serves both modes. sync picks Read or ReadAsync on each row.
                Do While If(sync, dr.Read(), Await dr.ReadAsync)
                    Dim r As New CambioBD
                    ' The column indexes must follow the SELECT list order. Adding or reordering
                    ' columns there means changing these reads too.
                    Dim i As Integer = 0
                    r.ID = dr.GetInt32(i) : i += 1
                    If Not dr.IsDBNull(i) Then r.FHCreacion = dr.GetDateTime(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then r.FHModificacion = dr.GetDateTime(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then r.VersionCodigo = dr.GetInt32(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then r.Fecha = dr.GetDateTime(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then r.Comando = dr.GetString(i)
                    ' The query only returns rows with RStatus = 1, so the value is set rather
                    ' than read.
                    r.RStatus = 1
                    TodosLosRegistros.Add(r)
                Loop
            End Using
            Return TodosLosRegistros
        End Function

    End Class

End Namespace
