' Saves and loads rows of the paquetedescargaarchivo MySQL table, each holding a name and checksum
' linked to a download package ID. Guardar inserts or updates depending on whether ID is zero, and
' stamps the creation or modification time. BuscarTodos selects only rows with RStatus = 1,
' optionally narrowed by ID lists, and maps each row to an object. Both methods take an open
' connection and a sync flag that picks blocking or asynchronous ADO.NET calls. ID, RStatus and
' the timestamps are inherited members.
Imports System.Collections.Generic
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Data.Common
Imports System.Linq
Imports System.Runtime.Serialization
Imports System.Text
Imports System.Threading.Tasks
Imports System.Web
Imports PelmeRia.PCL.Archivos.V2
Imports PelmeRia.PCL.Personas.V2
Imports PelmeRia.PCL.Principal.V1
Imports Microsoft.VisualBasic.CompilerServices
Imports MySql.Data.MySqlClient

Namespace Archivos.V2
<DataContract()>
Public Class PaqueteDescargaArchivo
  Inherits BaseModel

  <DisplayAttribute(Order:=-1), DataMember(Order:=100)>
  Public Property IDPaqueteDescarga As Integer

  <DataMember(Order:=101)>
  Public Property Nombre As String

  <DataMember(Order:=102)>
  Public Property Checksum As String

  Public Overrides Function ToString() As String 'ok
    ' For example, Nombre "a.zip" with ID 7 gives "a.zip (ID 7)".
    Return $"{Nombre} (ID {ID})"
  End Function

  Public Function GuardarSolicitud() As GuardarPaqueteDescargaArchivoSolicitud 'ok
    Return New GuardarPaqueteDescargaArchivoSolicitud(Me)
  End Function

  Public Async Function Guardar(cn As MySqlConnection, sync As Boolean) As Task 'ok
    Dim cm As MySqlCommand

    cm = cn.CreateCommand
    cm.Parameters.AddWithValue("IDPaqueteDescarga", Me.IDPaqueteDescarga)
    cm.Parameters.AddWithValue("Nombre", Me.Nombre)
    cm.Parameters.AddWithValue("Checksum", Me.Checksum)
    cm.Parameters.AddWithValue("RStatus", Me.RStatus)

    ' A zero ID marks an object that has not been stored yet, so it gets an INSERT.
    If Me.ID = 0 Then
      Me.FHCreacion = Date.Now.FechaHora

      cm.Parameters.AddWithValue("FH_Creacion", Me.FHCreacion)

      ' The column list is built from the parameter names, so each parameter name must match a
      ' column. With the five parameters added so far, this gives "(IDPaqueteDescarga, Nombre,
      ' Checksum, RStatus, FH_Creacion) VALUES
      ' (?IDPaqueteDescarga,?Nombre,?Checksum,?RStatus,?FH_Creacion)".
      For n As Integer = 1 To cm.Parameters.Count
        cm.CommandText += If(n = 1, "INSERT INTO paquetedescargaarchivo (", ", ") +
          $"{cm.Parameters(n - 1).ParameterName}" +
            If(n <> cm.Parameters.Count, "", ")")
      Next
      For n As Integer = 1 To cm.Parameters.Count
        cm.CommandText += If(n = 1, " VALUES (", ",") +
          $"?{cm.Parameters(n - 1).ParameterName}" +
            If(n <> cm.Parameters.Count, "", ")")
      Next
    Else
      Me.FHModificacion = Date.Now.FechaHora

      cm.Parameters.AddWithValue("FH_Modificacion", Me.FHModificacion)

      ' Every parameter present here, including FH_Modificacion, becomes a "col = ?col" pair. The
      ' creation time is not among them, so an update leaves it unchanged.
      For n As Integer = 1 To cm.Parameters.Count
        cm.CommandText += If(n = 1, "UPDATE paquetedescargaarchivo SET ", ", ") +
          String.Format("{0} = ?{1}", cm.Parameters(n - 1).ParameterName, cm.Parameters(n - 1).ParameterName) +
            If(n <> cm.Parameters.Count, "", " WHERE ID = ?ID")
      Next
      ' ID is added after the loop, so it binds only the WHERE clause and never appears in the SET
      ' list.
      cm.Parameters.AddWithValue("ID", Me.ID)
    End If

    If sync Then
      cm.ExecuteNonQuery()
    Else
      Await cm.ExecuteNonQueryAsync
    End If
    ' Copying the generated key back means a second call on the same object takes the UPDATE
    ' branch.
    If Me.ID = 0 Then Me.ID = cm.LastInsertedId
  End Function

  Public Shared Async Function BuscarTodos(cn As MySqlConnection, sync As Boolean, Optional pIDs As IEnumerable(Of Integer) = Nothing, Optional pIDDiferentes As IEnumerable(Of Integer) = Nothing, Optional pIDPaqueteDescargas As IEnumerable(Of Integer) = Nothing) As Task(Of List(Of PaqueteDescargaArchivo)) 'ok
    Dim cm As MySqlCommand

    cm = cn.CreateCommand
    cm.CommandText = "SELECT ID, FH_Creacion, FH_Modificacion, IDPaqueteDescarga, Nombre, Checksum FROM paquetedescargaarchivo WHERE RStatus = 1"
    If pIDs IsNot Nothing Then
      ' A non-null but empty ID list matches nothing, so the method returns an empty list without
      ' querying.
      If Not pIDs.Any Then Return New List(Of PaqueteDescargaArchivo)
      For n As Integer = 1 To pIDs.Count
        cm.CommandText += If(n = 1, " AND ID IN (", ",") + $"?ID{n}" + If(n <> pIDs.Count, "", ")")
        cm.Parameters.AddWithValue($"?ID{n}", pIDs(n - 1))
      Next
    End If
    ' Unlike pIDs, an empty exclusion list adds no condition at all.
    If pIDDiferentes IsNot Nothing AndAlso pIDDiferentes.Any Then
      For n As Integer = 1 To pIDDiferentes.Count
        cm.CommandText += If(n = 1, " AND ID NOT IN (", ",") + $"?IDDiferente{n}" + If(n <> pIDDiferentes.Count, "", ")")
        cm.Parameters.AddWithValue($"?IDDiferente{n}", pIDDiferentes(n - 1))
      Next
    End If
    If pIDPaqueteDescargas IsNot Nothing Then
      ' An empty package-ID list likewise returns no rows.
      If Not pIDPaqueteDescargas.Any Then Return New List(Of PaqueteDescargaArchivo)
      For n As Integer = 1 To pIDPaqueteDescargas.Count
        cm.CommandText += If(n = 1, " AND IDPaqueteDescarga IN (", ",") + $"?IDPaqueteDescarga{n}" + If(n <> pIDPaqueteDescargas.Count, "", ")")
        cm.Parameters.AddWithValue($"?IDPaqueteDescarga{n}", pIDPaqueteDescargas(n - 1))
      Next
    End If
    Dim lst As List(Of PaqueteDescargaArchivo)

    lst = New List(Of PaqueteDescargaArchivo)
    Using rd As DbDataReader = If(sync, cm.ExecuteReader, Await cm.ExecuteReaderAsync)
      Do While If(sync, rd.Read(), Await rd.ReadAsync)
        Dim x As PaqueteDescargaArchivo

        x = New PaqueteDescargaArchivo

        ' The column index follows the SELECT order, so any new column must be read in the same
        ' position.
        Dim c As Integer = 0

        x.ID = rd.GetInt32(c)

        c += 1
        ' A NULL column leaves the property at its default value.
        If Not rd.IsDBNull(c) Then x.FHCreacion = rd.GetDateTime(c)

        c += 1
        If Not rd.IsDBNull(c) Then x.FHModificacion = rd.GetDateTime(c)

        c += 1
        If Not rd.IsDBNull(c) Then x.IDPaqueteDescarga = rd.GetInt32(c)

        c += 1
        If Not rd.IsDBNull(c) Then x.Nombre = rd.GetString(c)

        c += 1
        If Not rd.IsDBNull(c) Then x.Checksum = rd.GetString(c)

        ' The WHERE clause returns only RStatus = 1 rows, so the value is set here instead of
        ' being read.
        x.RStatus = 1

        lst.Add(x)
      Loop
    End Using

    Return lst
  End Function

End Class
End Namespace
