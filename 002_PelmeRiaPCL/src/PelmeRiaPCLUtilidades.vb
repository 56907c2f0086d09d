' Shared helpers with no common state: reflection reads DisplayAttribute names from enum fields
' and class properties, fixed tables turn month and weekday numbers into Spanish or German names,
' and version strings pack into nine-digit integers and back. A RUC check digit is computed by
' ObtenerDVRUC and verified by ValidarRUC. MD5 is applied to strings and files (the file variant
' can report progress). Files are copied, an action can be run once after a delay, and the MySQL
' server clock is read. Only two pairs call each other: ObtenerNombresDisplay loops over
' ObtenerNombreDisplay, and ObtenerNombreDisplayEnum indexes into the list from
' ObtenerNombresDisplayEnum.
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Common
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Timers
Imports MySql.Data.MySqlClient

Public Class PelmeRiaPCLUtilidades


    ''' <summary>
    ''' Devuelve una lista con objetos que tienen nombre, display y valor de cada elemento de la enumeración T
    ''' </summary>
    ''' <typeparam name="T">Enumeración</typeparam>
    ''' <returns>Lista de elementos de enumeración</returns>
    <DebuggerStepThrough()>
    Public Shared Function ObtenerElementosEnumeracion(Of T)() As List(Of ElementoEnumeracion)
        Dim lista As New List(Of ElementoEnumeracion)

        Dim tipoEnumeracion = GetType(T)
        For Each nombre In [Enum].GetNames(tipoEnumeracion)
            Dim fieldInfo = tipoEnumeracion.GetField(nombre)
            Dim atributos = fieldInfo.GetCustomAttributes(GetType(DisplayAttribute), True)

            If atributos.Any Then
                For Each Attr As DisplayAttribute In atributos
                    ' GetRawConstantValue gives the boxed underlying integral value (for example
                    ' an Integer 2), not a value of the enum type T.
                    lista.Add(New ElementoEnumeracion With {.Display = Attr.Name, .Nombre = nombre, .Valor = fieldInfo.GetRawConstantValue()})
                Next
            Else
                lista.Add(New ElementoEnumeracion With {.Display = nombre, .Nombre = nombre, .Valor = fieldInfo.GetRawConstantValue()})
            End If
        Next

        Return lista
    End Function
    ''' <summary>
    ''' Hashes the UTF-16 little-endian bytes of the string, so "a" is hashed as two bytes; the
    ''' result is uppercase hex pairs joined by hyphens (47 characters), unlike the lowercase
    ''' unbroken form of CalcularMD5Checksum.
    ''' </summary>
    Public Shared Function EncriptarMD5(sourceString As String) As String
        Dim byteSourceText As Byte() = New UnicodeEncoding().GetBytes(sourceString)
        Dim md5 As New MD5CryptoServiceProvider()
        Dim byteHash As Byte() = md5.ComputeHash(byteSourceText)
        Return BitConverter.ToString(byteHash)
    End Function

    ''' <summary>
    ''' The timer repeats by default, but the handler stops and disposes it on the first Elapsed, so
    ''' pAction runs once, on a thread-pool thread rather than the caller's thread.
    ''' </summary>
    Public Shared Sub EjecutarAtrasado(pMilisegundos As Integer, pAction As Action)

        Dim timerSingle As New Timer()
        timerSingle.Interval = pMilisegundos
        AddHandler timerSingle.Elapsed, Sub(s, ev)
                                            timerSingle.Stop()
                                            timerSingle.Dispose()

                                            pAction.Invoke()
                                        End Sub
        timerSingle.Start()
    End Sub

    ''' <summary>
    ''' Uses 1 ms because Timer.Interval must be greater than zero.
    ''' </summary>
    Public Shared Sub EjecutarAtrasado(pAction As Action)
        EjecutarAtrasado(1, pAction)
    End Sub

    ''' <summary>
    ''' Requires a DisplayAttribute on the named member: for an enum, a missing field makes
    ''' SingleOrDefault return Nothing and the call fails, and for a class only public properties
    ''' are found; a member without the attribute fails on the (0) index.
    ''' </summary>
    Public Shared Function ObtenerNombreDisplay(Of TClaseOEnum)(pPropertyName As String) As String
        Dim resultado As String
        If (GetType(TClaseOEnum).IsEnum) Then
            resultado = CType(GetType(TClaseOEnum).GetMembers().SingleOrDefault(Function(x) x.MemberType = System.Reflection.MemberTypes.Field AndAlso x.Name = pPropertyName).GetCustomAttributes(GetType(DisplayAttribute), False)(0), DisplayAttribute).Name
        Else
            resultado = CType(GetType(TClaseOEnum).GetProperty(pPropertyName).GetCustomAttributes(GetType(DisplayAttribute), False)(0), DisplayAttribute).Name
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Unlike ObtenerNombresDisplayEnum, this throws as soon as one enum field has no
    ''' DisplayAttribute, because each name goes through ObtenerNombreDisplay.
    ''' </summary>
    Public Shared Function ObtenerNombresDisplay(Of TEnum)() As List(Of String)
        Dim r As New List(Of String)
        For Each s In [Enum].GetNames(GetType(TEnum))
            Dim str = ObtenerNombreDisplay(Of TEnum)(s)
            r.Add(str)
        Next s
        Return r
    End Function

    ''' <summary>
    ''' Any number outside 1 to 12 returns an empty string.
    ''' </summary>
    <DebuggerStepThrough>
    Public Shared Function NombreMes(pMes As Integer) As String
        Select Case pMes
            Case 1
                Return "Enero"
            Case 2
                Return "Febrero"
            Case 3
                Return "Marzo"
            Case 4
                Return "Abril"
            Case 5
                Return "Mayo"
            Case 6
                Return "Junio"
            Case 7
                Return "Julio"
            Case 8
                Return "Agosto"
            Case 9
                Return "Septiembre"
            Case 10
                Return "Octubre"
            Case 11
                Return "Noviembre"
            Case 12
                Return "Diciembre"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Values outside the seven DayOfWeek members fall to the empty string.
    ''' </summary>
    <DebuggerStepThrough>
    Public Shared Function NombreDiaSemana(pDiaDeSemana As DayOfWeek) As String
        Select Case pDiaDeSemana
            Case DayOfWeek.Sunday
                Return "Domingo"
            Case DayOfWeek.Monday
                Return "Lunes"
            Case DayOfWeek.Tuesday
                Return "Martes"
            Case DayOfWeek.Wednesday
                Return "Miércoles"
            Case DayOfWeek.Thursday
                Return "Jueves"
            Case DayOfWeek.Friday
                Return "Viernes"
            Case DayOfWeek.Saturday
                Return "Sábado"
            Case Else
                Return ""
        End Select
    End Function

    <DebuggerStepThrough>
    Public Shared Function NombreDiaSemana(pFecha As DateTime) As String
        Return PelmeRiaPCLUtilidades.NombreDiaSemana(pFecha.DayOfWeek)
    End Function

    ''' <summary>
    ''' Same numbering as NombreMes: 1 to 12, anything else gives an empty string.
    ''' </summary>
    <DebuggerStepThrough>
    Public Shared Function NombreMesAleman(pMes As Integer) As String
        Select Case pMes
            Case 1
                Return "Januar"
            Case 2
                Return "Februar"
            Case 3
                Return "März"
            Case 4
                Return "April"
            Case 5
                Return "Mai"
            Case 6
                Return "Juni"
            Case 7
                Return "Juli"
            Case 8
                Return "August"
            Case 9
                Return "September"
            Case 10
                Return "Oktober"
            Case 11
                Return "November"
            Case 12
                Return "Dezember"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' pValue must be boxed as type T: Array.IndexOf compares with Equals, so passing Integer 2
    ''' instead of the enum value finds nothing, gives -1 and the list index throws. The index
    ''' matches the list position only while every field contributes exactly one name.
    ''' </summary>
    <DebuggerStepThrough>
    Public Shared Function ObtenerNombreDisplayEnum(Of T)(pValue As Object) As String
        Dim index = Array.IndexOf([Enum].GetValues(GetType(T)), pValue)
        Return ObtenerNombresDisplayEnum(Of T)()(index)
    End Function

    <DebuggerStepThrough>
    Public Shared Function ObtenerNombresDisplayEnum(Of T)() As List(Of String)
        Dim t1 As Type = GetType(T)
        Dim names As New List(Of String)
        For Each name As String In [Enum].GetNames(t1)
            Dim fieldInfo As Reflection.FieldInfo = t1.GetField(name)
            Dim da1 As Object() =
    fieldInfo.GetCustomAttributes(GetType(DisplayAttribute), True)
            If da1.Length = 0 Then
                names.Add(name)
            End If
            For Each attr As DisplayAttribute In da1
                names.Add(attr.Name)
            Next
        Next
        Return names
    End Function

    Public Shared Function ConvertirEnVersionString(pCodigo As Integer) As String
        Dim str As String = pCodigo.ToString()

        While str.Length < 9
            str = "0" & str
        End While

        Return String.Format("{0}.{1}.{2}.{3}", Convert.ToInt32(str.Substring(0, 2)).ToString(), str.Substring(2, 2), Convert.ToInt32(str.Substring(4, 2)).ToString(), Convert.ToInt32(str.Substring(6, 3)).ToString())
    End Function

    Public Shared Function ConvertirEnVersionCodigo(pString As String) As Integer
        Dim parte1 As String = pString.Split(".")(0)
        Dim parte2 As String = pString.Split(".")(1)
        Dim parte3 As String = pString.Split(".")(2)
        Dim parte4 As String = pString.Split(".")(3)

        While parte1.Length < 2
            parte1 = "0" & parte1
        End While

        While parte2.Length < 2
            parte2 = "0" & parte2
        End While

        While parte3.Length < 2
            parte3 = "0" & parte3
        End While

        While parte4.Length < 3
            parte4 = "0" & parte4
        End While

        Return Convert.ToInt32(String.Format("{0}{1}{2}{3}", parte1, parte2, parte3, parte4))
    End Function

    Public Shared Function ObtenerODBCConnectionString(pServidor As String, pPuerto As String, pUsuario As String, pContrasenia As String, pBaseDatos As String) As String

        ' ODBC rules put a value in braces where needed, so a value containing ';' stays
        ' within its own key.
        Dim builder As New DbConnectionStringBuilder(True)
        ' Assigning Nothing to a key through this indexer removes the key instead of writing an
        ' empty value.
        builder("Server") = pServidor
        builder("Port") = pPuerto
        builder("Uid") = pUsuario
        builder("Pwd") = pContrasenia
        builder("Database") = pBaseDatos
        Return builder.ConnectionString
    End Function

    ''' <summary>
    ''' Builds a digit string first: each digit is kept and any other character is replaced by its
    ''' ASCII code in decimal (e.g. "A" becomes "65", and a non-ASCII character encodes as '?' and
    ''' becomes "63"). The digits are then weighted and reduced modulo 11.
    ''' </summary>
    Public Shared Function ObtenerDVRUC(pRUC As String) As String
        Dim totalrucs As String = ""
        Dim limitemultiplicador As Integer = 11
        For i As Integer = 1 To pRUC.Length
            Dim letra As String
            letra = pRUC.Substring(i - 1, 1).ToUpperInvariant()
            Dim letraascii As Integer
            letraascii = System.Text.Encoding.ASCII.GetBytes(letra)(0)
            If letraascii >= 48 And letraascii <= 57 Then
                totalrucs += letra
            Else
                totalrucs += CStr(letraascii)
            End If
        Next

        Dim multiplicador As Integer
        multiplicador = 2
        Dim total As Integer
        total = 0
        ' Walks from the rightmost digit with weights 2, 3 … 11 and then back to 2. For "123": 3×2
        ' + 2×3 + 1×4 = 16, and 16 mod 11 = 5, so the digit is 11 − 5 = 6.
        For i As Integer = totalrucs.Length To 1 Step -1
            If multiplicador > limitemultiplicador Then
                multiplicador = 2
            End If

            Dim numero As Integer
            numero = CType(totalrucs.Substring(i - 1, 1), Integer)
            total += numero * multiplicador
            multiplicador += 1
        Next

        Dim resto As Integer
        resto = total Mod 11

        Dim dig_ver As Object
        ' Remainders 0 and 1 both give digit 0, so the result is always a single character from
        ' "0" to "9"; an empty input sums to 0 and returns "0".
        If resto > 1 Then
            dig_ver = 11 - resto
        Else
            dig_ver = 0
        End If
        Return dig_ver.ToString()
    End Function

    ''' <summary>
    ''' The string must pass EsRUC; then the text before the first hyphen is recomputed and compared
    ''' as text with the part after it, so "123-6" is accepted. Index 1 of the split needs a hyphen.
    ''' pTextoError is written only on failure.
    ''' </summary>
    Public Shared Function ValidarRUC(pRUC As String, ByRef pTextoError As String) As Boolean
        If Not pRUC.EsRUC() Then
            pTextoError = "RUC no válido"
            Return False
        End If

        Dim parte1 = pRUC.Split("-")(0)
        Dim verificador = pRUC.Split("-")(1)

        Dim dvParte1 = ObtenerDVRUC(parte1)

        If verificador <> dvParte1 Then
            pTextoError = "Dígito verificador del RUC no válido"
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns 32 lowercase hex characters without hyphens, the same format as the progress
    ''' overload.
    ''' </summary>
    Public Shared Function CalcularMD5Checksum(fileName As String) As String
        Using hash = MD5.Create()
            Using stream = File.OpenRead(fileName)
                Return BitConverter.ToString(hash.ComputeHash(stream)).Replace("-", "").ToLowerInvariant()
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Reads one block ahead so it knows which block is last: each earlier block goes to
    ''' TransformBlock, and the block read just before a zero-byte read goes to TransformFinalBlock.
    ''' An empty file hashes zero bytes and reports 0 once.
    ''' </summary>
    Public Shared Function CalcularMD5Checksum(pFileName As String, pBytesReadCallback As Action(Of Long)) As String
        Using hash = MD5.Create()
            Using stream As FileStream = File.OpenRead(pFileName)
                ' A VB bound of 4096 makes 4097 bytes; the count actually read, not the buffer
                ' size, is what gets hashed.
                Dim buffer(4096) As Byte
                Dim currentBlockSize As Integer = stream.Read(buffer, 0, buffer.Length)
                Dim totalBytesRead As Long = currentBlockSize

                Do While True
                    Dim offset = currentBlockSize
                    Dim buffer2 = buffer
                    ' A fresh array is needed so buffer2 still holds the previous block while the
                    ' next read fills another.
                    buffer = New Byte(4096) {}
                    currentBlockSize = stream.Read(buffer, 0, buffer.Length)

                    totalBytesRead += currentBlockSize
                    If currentBlockSize = 0 Then
                        hash.TransformFinalBlock(buffer2, 0, offset)
                    Else
                        hash.TransformBlock(buffer2, 0, offset, buffer2, 0)
                    End If

                    ' Escribimos el progreso al canal
                    If pBytesReadCallback IsNot Nothing Then
                        ' Receives the cumulative byte count after every read, including a last
                        ' call where the total no longer grows.
                        pBytesReadCallback(totalBytesRead)
                    End If

                    If currentBlockSize = 0 Then
                        Exit Do
                    End If
                Loop

                Return BitConverter.ToString(hash.Hash).Replace("-", "").ToLowerInvariant()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Both paths fail when the destination already exists: File.Copy is called without overwrite,
    ''' and FileMode.CreateNew refuses existing files. With sync True the copy finishes before the
    ''' returned task completes.
    ''' </summary>
    Public Shared Async Function CopyFileAsync(sync As Boolean, sourceFile As String, destinationFile As String) As Task

        If sync Then
            File.Copy(sourceFile, destinationFile)
        Else
            Using sourceStream As New FileStream(sourceFile, FileMode.Open, FileAccess.Read, FileShare.Read, 4096, FileOptions.Asynchronous Or FileOptions.SequentialScan)
                Using destinationStream As New FileStream(destinationFile, FileMode.CreateNew, FileAccess.Write, FileShare.None, 4096, FileOptions.Asynchronous Or FileOptions.SequentialScan)
                    Await sourceStream.CopyToAsync(destinationStream)
                End Using
            End Using
        End If

    End Function

    ''' <summary>
    ''' Opens its own connection per call and returns the database server's clock, not the local
    ''' one; DUAL is MySQL's placeholder table for a SELECT without a real table.
    ''' </summary>
    Public Shared Function ObtenerFechaHoraMySQL(cnstr As String) As DateTime
        Using cn As New MySqlConnection(cnstr)
            cn.Open()
            Dim sql = "select current_timestamp from dual"
            Dim cmd As MySqlCommand = cn.CreateCommand()
            cmd.CommandText = sql
            Dim currentDate As DateTime = CDate(cmd.ExecuteScalar())
            cn.Close()
            Return currentDate
        End Using
    End Function
End Class
