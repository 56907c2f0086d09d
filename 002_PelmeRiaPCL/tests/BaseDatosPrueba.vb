Imports MySql.Data.MySqlClient

''' <summary>
''' Rows the tests write for themselves (also compiled into the launcher's tests).
''' </summary>
Friend Module BaseDatosPrueba

    ''' <summary>
    ''' Runs one statement with the values as @p0, @p1 ...; answers the new row's ID.
    ''' </summary>
    Friend Function Ejecutar(conexion As String, sql As String, ParamArray valores() As Object) As Integer
        Using cn As New MySqlConnection(conexion)
            cn.Open()
            Using cmd As New MySqlCommand(sql, cn)
                For i = 0 To valores.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, valores(i))
                Next
                cmd.ExecuteNonQuery()
                Return CInt(cmd.LastInsertedId)
            End Using
        End Using
    End Function

End Module
