Imports System.Runtime.CompilerServices
Imports Microsoft.EntityFrameworkCore
Imports MySql.EntityFrameworkCore.Extensions
Imports PelmeRia.PCL.Principal.V1.PrincipalEnums
Imports PelmeRia.PCL.Utilidades.V1

Namespace Principal.V1
    ''' <summary>
    ''' Every member is Shared, so these settings are process-wide and every request reads the same
    ''' values.
    ''' </summary>
    Public Class Aplicacion
        Public Shared Property Directorio As String
        Public Shared Property ConnectionString As String
        Public Shared Property Cliente As Cliente
        ''' <summary>
        ''' Created once when the type is first used, then shared by all callers.
        ''' </summary>
        Public Shared Property DatosSolicitud As New DatosSolicitud

        Public Shared Property InformacionGlobal As InformacionGlobal

        ''' <summary>
        ''' Callback para ejecutar cuando se produce una excepcion de servicio
        ''' </summary>
        Public Shared Property CallbackServiceError As Func(Of Exception, Boolean)

        ''' <summary>
        ''' Devuelve si se pudo manejar el problema o no
        ''' </summary>
        Public Shared Property ExcepcionHandler As Func(Of SolicitudServicio, Exception, Boolean, Task(Of Boolean))

    End Class

End Namespace
