'------------------------------------------------------------------------------
' Settings of Settings.settings, in the form the settings designer generates.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>
        Public Property Servidor() As String
            Get
                Return CType(Me("Servidor"), String)
            End Get
            Set
                Me("Servidor") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("3306")>
        Public Property Puerto() As String
            Get
                Return CType(Me("Puerto"), String)
            End Get
            Set
                Me("Puerto") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("horizon")>
        Public Property BaseDatosPrincipal() As String
            Get
                Return CType(Me("BaseDatosPrincipal"), String)
            End Get
            Set
                Me("BaseDatosPrincipal") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property MantenerAbierto() As Boolean
            Get
                Return CType(Me("MantenerAbierto"), Boolean)
            End Get
            Set
                Me("MantenerAbierto") = Value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:5080/PelmeRiaService.svc")>
        Public ReadOnly Property ServicioPelmeRia() As String
            Get
                Return CType(Me("ServicioPelmeRia"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:5080/Archivos/V2/ArchivosService.svc")>
        Public ReadOnly Property ServicioArchivos() As String
            Get
                Return CType(Me("ServicioArchivos"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("horizon")>
        Public ReadOnly Property UsuarioBD() As String
            Get
                Return CType(Me("UsuarioBD"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("<password>")>
        Public ReadOnly Property ContraseniaBD() As String
            Get
                Return CType(Me("ContraseniaBD"), String)
            End Get
        End Property

    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Horizon.Launcher.My.MySettings
            Get
                Return Global.Horizon.Launcher.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
