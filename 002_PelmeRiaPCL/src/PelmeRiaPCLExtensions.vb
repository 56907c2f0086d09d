Imports System.Runtime.CompilerServices

Public Module PelmeRiaPCLExtensions

    ''' <summary>
    ''' Returns its argument unchanged.
    ''' </summary>
    <Extension> Public Function ConvertNull(Of T As Structure)(pThis As Nullable(Of T)) As Nullable(Of T)
        Return pThis
    End Function

#Region "IsNullOrWhiteSpace"
    <Extension> Public Function IsNullOrWhiteSpace(pThis As String) As Boolean
        Return String.IsNullOrWhiteSpace(pThis)
    End Function
#End Region
#Region "ConvertNullToEmptyList"
    ''' <summary>
    ''' Gives a new empty list for Nothing, so callers can run LINQ without a null check. A
    ''' non-null list comes back as the same instance, not a copy.
    ''' </summary>
    <Extension> Public Function ConvertNullToEmptyList(Of T)(pThis As List(Of T)) As List(Of T)
        If pThis Is Nothing Then
            Return New List(Of T)
        End If
        Return pThis
    End Function
#End Region
#Region "Direcciones y faults"
    ''' <summary>
    ''' True for an http:// or https:// address; anything else (a database connection string,
    ''' Nothing) runs locally.
    ''' </summary>
    <Extension> Public Function EsDireccionWeb(pThis As String) As Boolean
        If pThis Is Nothing Then Return False
        Dim t = pThis.Trim
        Return t.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse t.StartsWith("https://", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The binding PelmeRiaClient uses, for the other services' channels. Without a timeout the
    ''' send timeout is one minute.
    ''' </summary>
    <Extension> Public Function ObtenerBinding(pDireccion As String, pSegundosTimeout As Decimal?) As ServiceModel.Channels.Binding
        Return PelmeRiaClient.ObtenerBinding(pDireccion, CInt(If(pSegundosTimeout, 60D)))
    End Function

    ''' <summary>
    ''' A fault whose reason the caller shows to the user.
    ''' </summary>
    Public Function FaultException(pMensaje As String) As ServiceModel.FaultException
        Return New ServiceModel.FaultException(pMensaje)
    End Function

    ''' <summary>
    ''' The channel of a factory that serves it alone: once the channel is closed or aborted, its
    ''' factory is released too.
    ''' </summary>
    <Extension> Public Function CrearCanal(Of TCanal)(pFabrica As ServiceModel.ChannelFactory(Of TCanal)) As TCanal
        Dim canal As TCanal = pFabrica.CreateChannel()
        AddHandler DirectCast(canal, ServiceModel.ICommunicationObject).Closed, Sub(s, e) pFabrica.Abort()
        Return canal
    End Function

    ''' <summary>
    ''' Makes a request's one call on its channel, then closes the channel, or aborts it when the
    ''' call or the close failed.
    ''' </summary>
    <Extension> Public Function Llamar(Of TCanal, TRespuesta)(pCanal As TCanal, pLlamada As Func(Of TCanal, TRespuesta)) As TRespuesta
        Try
            Dim respuesta As TRespuesta = pLlamada(pCanal)
            DirectCast(pCanal, ServiceModel.ICommunicationObject).Close()
            Return respuesta
        Finally
            DirectCast(pCanal, ServiceModel.ICommunicationObject).Abort()
        End Try
    End Function

    ''' <summary>
    ''' Llamar for the task-based contracts.
    ''' </summary>
    <Extension> Public Async Function LlamarAsync(Of TCanal, TRespuesta)(pCanal As TCanal, pLlamada As Func(Of TCanal, Task(Of TRespuesta))) As Task(Of TRespuesta)
        Try
            Dim respuesta As TRespuesta = Await pLlamada(pCanal)
            DirectCast(pCanal, ServiceModel.ICommunicationObject).Close()
            Return respuesta
        Finally
            DirectCast(pCanal, ServiceModel.ICommunicationObject).Abort()
        End Try
    End Function
#End Region

#Region "Textos"
    <Extension> Public Function IsNullOrEmpty(pThis As String) As Boolean
        Return String.IsNullOrEmpty(pThis)
    End Function

    <Extension> Public Function ConvertNullToEmpty(pThis As String) As String
        Return If(pThis, "")
    End Function

    ''' <summary>
    ''' Only digits, at least one.
    ''' </summary>
    <Extension> Public Function EsNumero(pThis As String) As Boolean
        Return Not String.IsNullOrEmpty(pThis) AndAlso pThis.All(Function(c) Char.IsDigit(c))
    End Function

    ''' <summary>
    ''' A RUC is written as its number, a dash and the check digit, for example "80012345-6".
    ''' </summary>
    <Extension> Public Function EsRUC(pThis As String) As Boolean
        If pThis Is Nothing Then Return False
        Dim partes = pThis.Trim.Split("-"c)
        Return partes.Length = 2 AndAlso partes(0).EsNumero AndAlso partes(1).Length = 1 AndAlso partes(1).EsNumero
    End Function

    ''' <summary>
    ''' Encode/Decode carry a text as Base64 of its UTF-8 bytes.
    ''' </summary>
    <Extension> Public Function Encode(pThis As String) As String
        If pThis Is Nothing Then Return Nothing
        Return Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(pThis))
    End Function

    <Extension> Public Function Decode(pThis As String) As String
        If pThis Is Nothing Then Return Nothing
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(pThis))
    End Function

    Private Function ClaveAES(pClave As String) As Byte()
        Using sha = Security.Cryptography.SHA256.Create()
            Return sha.ComputeHash(Text.Encoding.UTF8.GetBytes(pClave))
        End Using
    End Function

    ''' <summary>
    ''' AES with a key derived from pClave; the random IV goes in front of the result.
    ''' </summary>
    <Extension> Public Function Encriptar(pThis As String, pClave As String) As String
        If pThis Is Nothing Then Return Nothing
        Using aes = Security.Cryptography.Aes.Create()
            aes.Key = ClaveAES(pClave)
            aes.GenerateIV()
            Dim datos = Text.Encoding.UTF8.GetBytes(pThis)
            Dim cifrado = aes.CreateEncryptor().TransformFinalBlock(datos, 0, datos.Length)
            Return Convert.ToBase64String(aes.IV.Concat(cifrado).ToArray)
        End Using
    End Function

    <Extension> Public Function Desencriptar(pThis As String, pClave As String) As String
        If pThis Is Nothing Then Return Nothing
        Dim todo = Convert.FromBase64String(pThis)
        Using aes = Security.Cryptography.Aes.Create()
            aes.Key = ClaveAES(pClave)
            aes.IV = todo.Take(16).ToArray
            Return Text.Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(todo, 16, todo.Length - 16))
        End Using
    End Function

    ''' <summary>
    ''' A Paraguayan phone number in international form without "+": "0981 123-456" gives
    ''' "595981123456".
    ''' </summary>
    Public Function GeneralizarNumeroTelefono(pNumero As String) As String
        Dim digitos = New String(pNumero.ConvertNullToEmpty.Where(Function(c) Char.IsDigit(c)).ToArray)
        If digitos = "" OrElse digitos.StartsWith("595") Then Return digitos
        If digitos.StartsWith("0") Then Return "595" & digitos.Substring(1)
        Return "595" & digitos
    End Function

    ''' <summary>
    ''' "595981123456" gives "+595 981 123456".
    ''' </summary>
    Public Function AdaptarNumeroTelefonoGeneralizadoLeible(pNumero As String) As String
        If pNumero.ConvertNullToEmpty.Length < 7 Then Return pNumero
        Return $"+{pNumero.Substring(0, 3)} {pNumero.Substring(3, 3)} {pNumero.Substring(6)}"
    End Function
#End Region

#Region "Fechas"
    ''' <summary>
    ''' The date and time to the second, as a DATETIME column stores it.
    ''' </summary>
    <Extension> Public Function FechaHora(pThis As Date) As Date
        Return New Date(pThis.Year, pThis.Month, pThis.Day, pThis.Hour, pThis.Minute, pThis.Second, pThis.Kind)
    End Function

    ''' <summary>
    ''' The date and time to the minute.
    ''' </summary>
    <Extension> Public Function Hora(pThis As Date) As Date
        Return New Date(pThis.Year, pThis.Month, pThis.Day, pThis.Hour, pThis.Minute, 0, pThis.Kind)
    End Function

    <Extension> Public Function InicioDelDia(pThis As Date) As Date
        Return pThis.Date
    End Function

    ''' <summary>
    ''' The last second of the day.
    ''' </summary>
    <Extension> Public Function FinDelDia(pThis As Date) As Date
        Return pThis.Date.AddDays(1).AddSeconds(-1)
    End Function

    <Extension> Public Function ConHora(pThis As Date, pHora As Integer, pMinuto As Integer, pSegundo As Integer) As Date
        Return New Date(pThis.Year, pThis.Month, pThis.Day, pHora, pMinuto, pSegundo)
    End Function

    <Extension> Public Function ConFecha(pThis As Date, pAnio As Integer, pMes As Integer, pDia As Integer) As Date
        Return New Date(pAnio, pMes, pDia, pThis.Hour, pThis.Minute, pThis.Second)
    End Function
    ''' <summary>
    ''' The date of pFecha with the time of day of pThis.
    ''' </summary>
    <Extension> Public Function ConFecha(pThis As Date, pFecha As Date) As Date
        Return pThis.ConFecha(pFecha.Year, pFecha.Month, pFecha.Day)
    End Function

    ''' <summary>
    ''' The date of pThis with the time of day of pHora.
    ''' </summary>
    <Extension> Public Function ConHora(pThis As Date, pHora As Date) As Date
        Return pThis.ConHora(pHora.Hour, pHora.Minute, pHora.Second)
    End Function
    ''' <summary>
    ''' The range from pThis to pFin; a Nothing bound leaves that side open.
    ''' </summary>
    <Extension> Public Function Hasta(pThis As Date?, pFin As Date?) As IRangoFechas
        Return New RangoFechas(pThis, pFin)
    End Function
#End Region

#Region "Modelos"
    ''' <summary>
    ''' Copies every public read/write property of pThis onto pDestino and returns pDestino; without
    ''' a destination the copy goes to a new instance of the same type. With pSoloLoQueViaja, of a
    ''' data contract only its data members are copied: the others never travel.
    ''' </summary>
    <Extension> Public Function Copiar(Of T As Class)(pThis As T, Optional pDestino As T = Nothing, Optional pSoloLoQueViaja As Boolean = False) As T
        If pDestino Is Nothing Then pDestino = DirectCast(Activator.CreateInstance(pThis.GetType), T)
        Dim contrato = pSoloLoQueViaja AndAlso pThis.GetType.IsDefined(GetType(DataContractAttribute), False)
        For Each propiedad In pThis.GetType.GetProperties.Where(Function(p) p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters.Length = 0)
            If Not contrato OrElse propiedad.IsDefined(GetType(DataMemberAttribute), True) Then propiedad.SetValue(pDestino, propiedad.GetValue(pThis))
        Next
        Return pDestino
    End Function

    ''' <summary>
    ''' Takes pOrigen's values into pThis, which is returned. Of a data contract only its data
    ''' members are taken, so the stored record (pThis) keeps what a request can't send.
    ''' </summary>
    <Extension> Public Function CopiarDe(Of T As Class)(pThis As T, pOrigen As T) As T
        Return pOrigen.Copiar(pThis, True)
    End Function

    ''' <summary>
    ''' A record looked up by its ID that is no longer there faults; otherwise it is returned.
    ''' </summary>
    <Extension> Public Function AsegurarEncontrado(Of T As Class)(pThis As T) As T
        If pThis Is Nothing Then Throw FaultException(String.Format("No se ha podido encontrar el objeto {0} en la base de datos. Probablemente ha sido borrado desde otro programa.", GetType(T).Name))
        Return pThis
    End Function

    ''' <summary>
    ''' Faults when the stored record (pThis) changed after the caller read pOtro, so an older copy
    ''' never saves over newer changes; otherwise pThis is returned. Change times compare to the
    ''' second, and Nothing compares as the default date.
    ''' </summary>
    <Extension> Public Function VerificarNoModificado(Of T As IFHModificacion)(pThis As T, pOtro As T) As T
        If pThis.FHModificacion.GetValueOrDefault.FechaHora <> pOtro.FHModificacion.GetValueOrDefault.FechaHora Then
            Throw FaultException("Se ha detectado una modificación de otro lugar, recarga los datos e inténtalo de nuevo")
        End If
        Return pThis
    End Function
#End Region

#Region "Colecciones"
    <Extension> Public Function NotNullAndAny(Of T)(pThis As IEnumerable(Of T)) As Boolean
        Return pThis IsNot Nothing AndAlso pThis.Any()
    End Function

    ''' <summary>
    ''' The records' IDs, in order.
    ''' </summary>
    <Extension> Public Function IDs(Of T As IID)(pThis As IEnumerable(Of T)) As List(Of Integer)
        Return pThis.Select(Function(x) x.ID).ToList
    End Function

    <Extension> Public Function CList(pThis As Integer) As List(Of Integer)
        Return New List(Of Integer) From {pThis}
    End Function
#End Region

#Region "EF sync/async"
    ''' <summary>
    ''' sync runs the query on the calling thread and returns a completed task; otherwise EF's
    ''' async form runs.
    ''' </summary>
    <Extension> Public Function FirstOrDefaultAsyncSync(Of T)(pThis As IQueryable(Of T), sync As Boolean) As Task(Of T)
        If sync Then Return Task.FromResult(pThis.FirstOrDefault())
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.FirstOrDefaultAsync(pThis)
    End Function

    <Extension> Public Function ToListAsyncSync(Of T)(pThis As IQueryable(Of T), sync As Boolean) As Task(Of List(Of T))
        If sync Then Return Task.FromResult(pThis.ToList())
        Return Microsoft.EntityFrameworkCore.EntityFrameworkQueryableExtensions.ToListAsync(pThis)
    End Function

    <Extension> Public Function AddAsyncSync(Of T As Class)(pThis As Microsoft.EntityFrameworkCore.DbContext, sync As Boolean, pEntidad As T) As Task
        If sync Then
            pThis.Add(pEntidad)
            Return Task.CompletedTask
        End If
        Return pThis.AddAsync(pEntidad).AsTask()
    End Function

    <Extension> Public Function SaveChangesAsyncSync(pThis As Microsoft.EntityFrameworkCore.DbContext, sync As Boolean) As Task(Of Integer)
        If sync Then Return Task.FromResult(pThis.SaveChanges())
        Return pThis.SaveChangesAsync()
    End Function
#End Region
End Module
