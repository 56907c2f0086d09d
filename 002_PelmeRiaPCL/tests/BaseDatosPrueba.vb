Imports MySql.Data.MySqlClient

''' <summary>
''' Rows the tests write for themselves (also compiled into the launcher's tests).
''' </summary>
Friend Module BaseDatosPrueba

    ''' <summary>
    ''' Runs one statement with the values as @p0, @p1 ...; answers the new row's ID.
    ''' </summary>
    Friend Function Ejecutar(conexion As String, sql As String, ParamArray valores() As Object) As Integer
        Return Comando(conexion, sql, valores, Function(cmd)
                                                   cmd.ExecuteNonQuery()
                                                   Return CInt(cmd.LastInsertedId)
                                               End Function)
    End Function

    ''' <summary>
    ''' The first column of the first row, or Nothing when there is no row.
    ''' </summary>
    Friend Function Leer(conexion As String, sql As String, ParamArray valores() As Object) As Object
        Return Comando(conexion, sql, valores, Function(cmd) cmd.ExecuteScalar())
    End Function

    Private Function Comando(Of T)(conexion As String, sql As String, valores() As Object, correr As Func(Of MySqlCommand, T)) As T
        Using cn As New MySqlConnection(conexion)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                Return correr(cmd)
            End Using
        End Using
    End Function

End Module
