' Stores and loads download package records in the MySQL table paquetedescarga, and marks the
' class and its two enums as data contracts for serialization. Guardar builds an INSERT or UPDATE
' from its own parameter collection, so each parameter name doubles as a column name. BuscarTodos
' builds a filtered SELECT and maps each row back by column position. Both methods take a
' connection and a sync flag that picks blocking or awaited ADO.NET calls. A new instance starts
' as a draft with an empty version, and its first Guardar inserts it because ID is still zero.
Imports System.Data.Common
Imports System.Runtime.Serialization
Imports PelmeRia.PCL.Principal.V1
Imports MySql.Data.MySqlClient


Namespace Archivos.V2

    <DataContract>
    Public Class PaqueteDescarga
        Inherits BaseModel

        ''' <summary>
        ''' Defaults every new package to the PaqueteDescarga type, an empty Version and the
        ''' Borrador state, so an unsaved record is a draft until Estado is changed.
        ''' </summary>
        Public Sub New()
            Tipo = TipoPaquete.PaqueteDescarga
            Version = ""
            Estado = EstadoPaquete.Borrador
        End Sub

        <DataContract>
        Public Enum TipoPaquete As Short

            <EnumMember>
            PaqueteDescarga = 0

            <EnumMember>
            VersionHorizon = 1

            <EnumMember>
            VersionActualizador = 2

            <EnumMember>
            VersionBackupStudio = 3

            <EnumMember>
            VersionLauncher = 4

        End Enum

        <DataContract>
        Public Enum EstadoPaquete As Short

            <EnumMember>
            Borrador = 0

            <EnumMember>
            Listo = 1

        End Enum

        ''' <summary>
        ''' Member orders run from 100 to 104 in declaration order, which fixes the order in which
        ''' these fields appear in the serialized contract.
        ''' </summary>
        <DataMember(Order:=100)>
        Public Property Tipo As TipoPaquete

        <DataMember(Order:=101)>
        Public Property Nombre As String

        <DataMember(Order:=102)>
        Public Property Version As String

        <DataMember(Order:=103)>
        Public Property Estado As EstadoPaquete

        <DataMember(Order:=104)>
        Public Property Usuario As String

        Public Overrides Function ToString() As String
            Return Nombre
        End Function

        Public Function GuardarSolicitud() As GuardarPaqueteDescargaSolicitud
            Return New GuardarPaqueteDescargaSolicitud(Me)
        End Function

        ''' <summary>
        ''' Saves with an INSERT when ID is zero and with an UPDATE otherwise. Every parameter added
        ''' here must be named exactly like its column, because the SQL text is generated from
        ''' ParameterName.
        ''' </summary>
        Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task
            Dim cmd As MySqlCommand = cn.CreateCommand

            cmd.Parameters.AddWithValue("Tipo", Tipo)
            cmd.Parameters.AddWithValue("Nombre", Nombre)
            cmd.Parameters.AddWithValue("Version", Version)
            cmd.Parameters.AddWithValue("Estado", Estado)
            cmd.Parameters.AddWithValue("Usuario", Usuario)
            cmd.Parameters.AddWithValue("RStatus", RStatus)

            ' For an insert with the seven parameters, the first loop yields "INSERT INTO
            ' paquetedescarga (Tipo, Nombre, Version, Estado, Usuario, RStatus, FH_Creacion)". The
            ' second appends " VALUES (?Tipo,?Nombre,...,?FH_Creacion)". Each closing parenthesis
            ' is written only when i reaches Count.
            If ID = 0 Then
                FHCreacion = DateTime.Now.FechaHora()
                cmd.Parameters.AddWithValue("FH_Creacion", FHCreacion)
                For i As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= $"{If(i = 1, "INSERT INTO paquetedescarga (", ", ")}" &
                                           $"{cmd.Parameters(i - 1).ParameterName}" &
                                           $"{If(i <> cmd.Parameters.Count, "", ")")}"
                Next
                For i As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= $"{If(i = 1, " VALUES (", ",")}" &
                                           $"?{cmd.Parameters(i - 1).ParameterName}" &
                                           $"{If(i <> cmd.Parameters.Count, "", ")")}"
                Next
            Else
                ' Produces "UPDATE paquetedescarga SET Tipo = ?Tipo, ..., FH_Modificacion =
                ' ?FH_Modificacion WHERE ID = ?ID". FH_Creacion is not in the SET list, so an
                ' update leaves the creation time unchanged.
                FHModificacion = DateTime.Now.FechaHora()
                cmd.Parameters.AddWithValue("FH_Modificacion", FHModificacion)
                For i As Integer = 1 To cmd.Parameters.Count
                    cmd.CommandText &= $"{If(i = 1, "UPDATE paquetedescarga SET ", ", ")}" &
                                           $"{cmd.Parameters(i - 1).ParameterName} = ?{cmd.Parameters(i - 1).ParameterName}" &
                                           $"{If(i <> cmd.Parameters.Count, "", " WHERE ID = ?ID")}"

                Next
                ' ID is added after the loop so it stays out of the SET list while still binding
                ' ?ID in the WHERE clause.
                cmd.Parameters.AddWithValue("ID", ID)
            End If
            If sync Then
                cmd.ExecuteNonQuery()
            Else
                Await cmd.ExecuteNonQueryAsync
            End If
            ' On an insert, the generated key is copied back so a later Guardar on the same
            ' instance updates that row. CInt throws OverflowException if the key exceeds the
            ' Integer range.
            If ID = 0 Then
                ID = CInt(cmd.LastInsertedId)
            End If
        End Function

        ''' <summary>
        ''' Returns rows with RStatus = 1, with every supplied filter joined by AND. A filter left
        ''' as Nothing is not applied. An empty pEstados, pIDs or pTipos returns an empty list
        ''' without querying, while an empty pIDDiferentes is simply ignored.
        ''' </summary>
        Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, pEstados As List(Of EstadoPaquete), Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing, Optional pTipos As List(Of TipoPaquete) = Nothing, Optional pUltimo As Boolean = False) As Task(Of List(Of PaqueteDescarga))
            Dim cmd As MySqlCommand = cn.CreateCommand
            cmd.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, Tipo, Nombre, Version, Estado, Usuario FROM paquetedescarga WHERE RStatus = 1"
            If pEstados IsNot Nothing Then
                If Not pEstados.Any() Then
                    Return New List(Of PaqueteDescarga)
                Else
                    ' With pEstados = {Borrador, Listo}, this appends " AND Estado IN
                    ' (?Estado1,?Estado2)" and binds each placeholder to the matching list item.
                    For i As Integer = 1 To pEstados.Count
                        cmd.CommandText &= $"{If(i = 1, " AND Estado IN (", ",")}" &
                                           $"?Estado{i}" &
                                           $"{If(i <> pEstados.Count, "", ")")}"
                        cmd.Parameters.AddWithValue($"?Estado{i}", pEstados(i - 1))
                    Next
                End If
            End If
            If pIDs IsNot Nothing Then
                If Not pIDs.Any() Then
                    Return New List(Of PaqueteDescarga)
                Else
                    For i As Integer = 1 To pIDs.Count
                        cmd.CommandText &= $"{If(i = 1, " AND ID IN (", ",")}" &
                                           $"?ID{i}" &
                                           $"{If(i <> pIDs.Count, "", ")")}"
                        cmd.Parameters.AddWithValue($"?ID{i}", pIDs(i - 1))
                    Next
                End If
            End If
            ' Unlike the other filters, this one only excludes IDs, so an empty set has nothing to
            ' exclude and adds no clause.
            If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any() Then
                For i As Integer = 1 To pIDDiferentes.Count
                    cmd.CommandText &= $"{If(i = 1, " AND ID NOT IN (", ",")}" &
                                           $"?IDDiferente{i}" &
                                           $"{If(i <> pIDDiferentes.Count, "", ")")}"
                    cmd.Parameters.AddWithValue($"?IDDiferente{i}", pIDDiferentes(i - 1))
                Next
            End If
            If pTipos IsNot Nothing Then
                If Not pTipos.Any() Then
                    Return New List(Of PaqueteDescarga)
                Else
                    For i As Integer = 1 To pTipos.Count
                        cmd.CommandText &= $"{If(i = 1, " AND Tipo IN (", ",")}" &
                                           $"?Tipo{i}" &
                                           $"{If(i <> pTipos.Count, "", ")")}"
                        cmd.Parameters.AddWithValue($"?Tipo{i}", pTipos(i - 1))
                    Next
                End If
            End If
            ' Keeps only the filtered row with the highest ID, so the result has at most one
            ' element.
            If pUltimo Then
                cmd.CommandText &= " ORDER BY ID DESC LIMIT 1"

            End If
            Dim lista As New List(Of PaqueteDescarga)
            Dim dr As DbDataReader
            If sync Then
                dr = cmd.ExecuteReader
            Else
                dr = Await cmd.ExecuteReaderAsync
            End If
            ' The Using block disposes the reader whether the loop completes or throws.
            Using dr
                Dim i As Integer
                ' Columns are read by position, in the order of the SELECT list. Reordering or
                ' adding columns there requires changing this index sequence to match.
                While If(sync, dr.Read, Await dr.ReadAsync)
                    Dim pkg As New PaqueteDescarga
                    i = 0
                    pkg.ID = dr.GetInt32(i)
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        pkg.FHCreacion = dr.GetDateTime(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        pkg.FHModificacion = dr.GetDateTime(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        pkg.Tipo = dr.GetInt16(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        pkg.Nombre = dr.GetString(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        pkg.Version = dr.GetString(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        pkg.Estado = dr.GetInt16(i)
                    End If
                    i += 1
                    If Not dr.IsDBNull(i) Then
                        pkg.Usuario = dr.GetString(i)
                    End If
                    ' RStatus is not selected, but the WHERE clause only returns rows with RStatus
                    ' = 1, so 1 is set directly.
                    pkg.RStatus = 1
                    lista.Add(pkg)
                End While
            End Using
            Return lista
        End Function

    End Class
End Namespace
