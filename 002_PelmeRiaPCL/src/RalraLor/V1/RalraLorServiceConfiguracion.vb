Namespace RalraLor.V1

    ''' <summary>
    ''' Configuracion de la conexion
    ''' </summary>
    Public Class RalraLorServiceConfiguracion

        ''' <summary>
        ''' Shared by the whole process, so setting it affects every later caller.
        ''' </summary>
        Public Shared Property Conexion As String

    End Class

End Namespace
