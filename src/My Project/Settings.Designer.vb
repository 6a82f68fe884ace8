Namespace My

    'The user-scoped settings that Form1 reads and saves.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property URL_Last() As String
            Get
                Return CType(Me("URL_Last"), String)
            End Get
            Set(value As String)
                Me("URL_Last") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property FirstTimeRun() As Boolean
            Get
                Return CType(Me("FirstTimeRun"), Boolean)
            End Get
            Set(value As Boolean)
                Me("FirstTimeRun") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")>
        Friend ReadOnly Property Settings() As Global.GaldaLia.My.MySettings
            Get
                Return Global.GaldaLia.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
