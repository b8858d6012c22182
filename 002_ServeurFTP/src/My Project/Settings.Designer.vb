Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The FTP server and its account (Settings.settings, ServeurFTP.exe.config).
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("localhost")> _
        Public ReadOnly Property Serveur() As String
            Get
                Return CType(Me("Serveur"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("ftpuser")> _
        Public ReadOnly Property Utilisateur() As String
            Get
                Return CType(Me("Utilisateur"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("ftppass")> _
        Public ReadOnly Property MotDePasse() As String
            Get
                Return CType(Me("MotDePasse"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.ServeurFTP.My.MySettings
            Get
                Return Global.ServeurFTP.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
