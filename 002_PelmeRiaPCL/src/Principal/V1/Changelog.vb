' Changelog entries are stored in and read from a MySQL table named changelog, and the class is
' marked for DataContract serialization. Guardar inserts a new row when ID is 0 and updates the
' existing row otherwise; after an insert it stores the generated ID, so a later Guardar on the
' same instance updates that row. BuscarTodos reads only rows with RStatus = 1, optionally keeping
' or excluding given IDs. ObtenerSolicitud and GuardarSolicitud wrap the instance in request
' objects.
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common
Imports System.Runtime.Serialization

Namespace Principal.V1

    ''' <summary>
    ''' Changelog del sistema
    ''' </summary>
    <DataContract>
    Public Class Changelog
        Inherits BaseModel

        ''' <summary>
        ''' This integer is the stored and serialized form of the version. VersionString is only a
        ''' text view of it.
        ''' </summary>
        <Display(Name:="Cód. Versión", Order:=-1)>
        <DataMember(Order:=100)>
        Public Property VersionCodigo As Integer

        ''' <summary>
        ''' This property has no DataMember, so only VersionCodigo is serialized. Setting it
        ''' replaces VersionCodigo with the converted value.
        ''' </summary>
        <Display(Name:="Versión")>
        Public Property VersionString As String
            Get
                Return PelmeRiaPCLUtilidades.ConvertirEnVersionString(VersionCodigo)
            End Get
            Set(value As String)
                VersionCodigo = PelmeRiaPCLUtilidades.ConvertirEnVersionCodigo(value)
            End Set
        End Property

        <Display(Name:="Fecha")>
        <DisplayFormat(DataFormatString:="dd/MM/yyyy", ApplyFormatInEditMode:=True)>
        <DataMember(Order:=101)>
        Public Property Fecha As Date

        <DataMember(Order:=102)>
        Public Property Tipo As TipoChangelog

        <DataMember(Order:=103)>
        Public Property Modulo As ModuloChangelog

        <DataMember(Order:=104)>
        Public Property Descripcion As String

        <DataMember(Order:=105)>
        Public Property Usuario As String

        ''' <summary>
        ''' Returns Nothing when Descripcion has not been set.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Descripcion
        End Function

        Public Function ObtenerSolicitud() As ObtenerChangelogsSolicitud
            Dim _Solicitud As New ObtenerChangelogsSolicitud
            ' Builds a single-element ID filter. For an unsaved instance this is {0}.
            _Solicitud.IDs = New List(Of Integer) From {ID}
            Return _Solicitud
        End Function

        Public Function GuardarSolicitud() As GuardarChangelogSolicitud
            Return New GuardarChangelogSolicitud(Me)
        End Function

        ''' <summary>
        ''' Guarda la instancia actual en la base de datos, pudiendo ser éste un nuevo registro o la modificación de uno existente
        ''' </summary>
        ''' <param name="cn">Conexión abierta a la base de datos.</param>
        ''' <param name="sync">Si es <see langword="True"/>, se ejecuta de manera sincrónica.</param>
        Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
            ' Each parameter name is also used as the column name when the SQL text is built
            ' below. A new persisted property needs a parameter whose name matches its column, and
            ' the order of these calls sets the column order.
            Using cmd As MySqlCommand = cn.CreateCommand
            cmd.Parameters.AddWithValue("VersionCodigo", VersionCodigo)
            cmd.Parameters.AddWithValue("Fecha", Fecha)
            cmd.Parameters.AddWithValue("Tipo", Tipo)
            cmd.Parameters.AddWithValue("Modulo", Modulo)
            cmd.Parameters.AddWithValue("Descripcion", Descripcion)
            cmd.Parameters.AddWithValue("Usuario", Usuario)
            cmd.Parameters.AddWithValue("RStatus", RStatus)

            If ID = 0 Then
                FHCreacion = Date.Now.FechaHora
                cmd.Parameters.AddWithValue("FH_Creacion", FHCreacion)
                ' For example, with the eight parameters above, the loop produces "INSERT INTO
                ' changelog (VersionCodigo, Fecha, ..., FH_Creacion)". The next loop produces "
                ' VALUES (?VersionCodigo,?Fecha,...,?FH_Creacion)".
                For n As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(n = 1, "INSERT INTO changelog (", ", ") & $"{cmd.Parameters(n - 1).ParameterName}" & If(n <> cmd.Parameters.Count, "", ")")
                Next
                For n As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(n = 1, " VALUES (", ",") & $"?{cmd.Parameters(n - 1).ParameterName}" & If(n <> cmd.Parameters.Count, "", ")")
                Next
            Else
                ' On update only FH_Modificacion is stamped, and FH_Creacion is left unchanged in
                ' the row.
                FHModificacion = Date.Now.FechaHora
                cmd.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
                For n As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= If(n = 1, "UPDATE changelog SET ", ", ") & $"{cmd.Parameters(n - 1).ParameterName} = ?{cmd.Parameters(n - 1).ParameterName}" & If(n <> cmd.Parameters.Count, "", " WHERE ID = ?ID")
                Next
                ' ID is added only after the SET loop, so it does not appear among the assigned
                ' columns. It is bound only for the WHERE clause.
                cmd.Parameters.AddWithValue("ID", ID)
            End If

            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync
            End If

            ' LastInsertedId is read only after an insert. Without this step the instance would
            ' keep ID 0, and saving it again would insert a duplicate row.
            If ID = 0 Then ID = CInt(cmd.LastInsertedId)
            End Using
        End Function

        ''' <summary>
        ''' Busca la lista de changelogs presentes en la base de datos y los devuelve como lista
        ''' </summary>
        ''' <param name="cn">Conexión abierta a la base de datos.</param>
        ''' <param name="sync">Si es <see langword="True"/>, se ejecuta de manera sincrónica.</param>
        ''' <param name="pIDs">Si se especifica, busca las instancias cuyos ID coincidan con los indicados en la lista.</param>
        ''' <param name="pIDDiferentes">Si se especifica, busca las instancias cuyos ID NO coincidan con los indicados en la lista.</param>
        Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of Changelog))
            Dim cmd As MySqlCommand = cn.CreateCommand
            ' RStatus is used as a filter but is not selected, so each loaded entry gets RStatus 1
            ' further down.
            cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, VersionCodigo, Fecha, Tipo, Modulo, Descripcion, Usuario FROM changelog WHERE RStatus = 1"
            If pIDs IsNot Nothing Then
                ' Nothing means no ID filter. An empty list returns an empty result without
                ' querying, because "IN ()" is not valid SQL.
                If Not pIDs.Any Then Return New List(Of Changelog)
                For n As Integer = 1 To pIDs.Count
                    ' For example, IDs {5, 9} append " AND ID IN (?ID1,?ID2)" and bind ?ID1 = 5
                    ' and ?ID2 = 9.
                    cmd.CommandText &= If(n = 1, " AND ID IN (", ",") & $"?ID{n}" & If(n <> pIDs.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?ID{n}", pIDs(n - 1))
                Next
            End If
            ' An empty exclusion list is ignored, so it adds no condition, unlike an empty pIDs.
            If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
                For n As Integer = 1 To pIDDiferentes.Count
                    cmd.CommandText &= If(n = 1, " AND ID NOT IN (", ",") & $"?IDDiferente{n}" & If(n <> pIDDiferentes.Count, "", ")")
                    cmd.Parameters.AddWithValue($"?IDDiferente{n}", pIDDiferentes(n - 1))
                Next
            End If
            Dim _Lista As New List(Of Changelog)
            ' The If operator evaluates only the chosen branch, so the reader is opened either
            ' synchronously or asynchronously, never both.
            Using Reader As DbDataReader = If(sync, cmd.ExecuteReader, Await cmd.ExecuteReaderAsync)
                Do While If(sync, Reader.Read, Await Reader.ReadAsync)
                    ' The ordinals used below must match the column order of the SELECT text.
                    Dim Changelog As New Changelog With {
                        .ID = Reader.GetInt32(0)
                    }
                    If Not Reader.IsDBNull(1) Then Changelog.FHCreacion = Reader.GetDateTime(1)
                    If Not Reader.IsDBNull(2) Then Changelog.FHModificacion = Reader.GetDateTime(2)
                    If Not Reader.IsDBNull(3) Then Changelog.VersionCodigo = Reader.GetInt32(3)
                    If Not Reader.IsDBNull(4) Then Changelog.Fecha = Reader.GetDateTime(4)
                    ' The value is read as Int16 because both enums are declared As Short.
                    If Not Reader.IsDBNull(5) Then Changelog.Tipo = CType(Reader.GetInt16(5), TipoChangelog)
                    If Not Reader.IsDBNull(6) Then Changelog.Modulo = CType(Reader.GetInt16(6), ModuloChangelog)
                    If Not Reader.IsDBNull(7) Then Changelog.Descripcion = Reader.GetString(7)
                    If Not Reader.IsDBNull(8) Then Changelog.Usuario = Reader.GetString(8)
                    Changelog.RStatus = 1
                    _Lista.Add(Changelog)
                Loop
            End Using
            Return _Lista
        End Function

        ''' <summary>
        ''' Tipos de cambios posibles en un Changelog
        ''' </summary>
        <DataContract>
        Public Enum TipoChangelog As Short
            ''' <summary>
            ''' Values are stored by number (Novedad = 0, Coreccion = 1). Reordering or inserting
            ''' members would change the meaning of rows already stored.
            ''' </summary>
            <EnumMember>
            Novedad

            <EnumMember>
            Coreccion
        End Enum

        ''' <summary>
        ''' Módulos posibles en los que se registra un cambio
        ''' </summary>
        <DataContract>
        Public Enum ModuloChangelog As Short
            ''' <summary>
            ''' Members are numbered from General = 0 up to Global = 14, and those numbers are what
            ''' is stored. New members should be added at the end.
            ''' </summary>
            <EnumMember>
            General

            <EnumMember>
            Administracion

            <EnumMember>
            Articulos

            <EnumMember>
            CajaBancos

            <EnumMember>
            Compras

            <EnumMember>
            Ventas

            <EnumMember>
            Contabilidad

            <EnumMember>
            RRHH

            <EnumMember>
            IRP

            <EnumMember>
            Produccion

            <EnumMember>
            Agenda

            <EnumMember>
            CuentaCorriente

            <EnumMember>
            Hoteleria

            <EnumMember>
            Restaurante

            ''' <summary>
            ''' The brackets are needed because Global is a reserved word in Visual Basic.
            ''' </summary>
            <EnumMember>
            [Global]
        End Enum

    End Class

End Namespace
