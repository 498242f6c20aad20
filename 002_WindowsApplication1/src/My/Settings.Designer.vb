Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property StatusIcon() As Boolean
            Get
                Return CType(Me("StatusIcon"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("StatusIcon") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Meltemi")> _
        Public Property CurrentName() As String
            Get
                Return CType(Me("CurrentName"), String)
            End Get
            Set(ByVal value As String)
                Me("CurrentName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CurrentURL() As String
            Get
                Return CType(Me("CurrentURL"), String)
            End Get
            Set(ByVal value As String)
                Me("CurrentURL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CurrentGenre() As String
            Get
                Return CType(Me("CurrentGenre"), String)
            End Get
            Set(ByVal value As String)
                Me("CurrentGenre") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CurrentCity() As String
            Get
                Return CType(Me("CurrentCity"), String)
            End Get
            Set(ByVal value As String)
                Me("CurrentCity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CurrentCountry() As String
            Get
                Return CType(Me("CurrentCountry"), String)
            End Get
            Set(ByVal value As String)
                Me("CurrentCountry") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CurrentLogo() As String
            Get
                Return CType(Me("CurrentLogo"), String)
            End Get
            Set(ByVal value As String)
                Me("CurrentLogo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ApiKey() As String
            Get
                Return CType(Me("ApiKey"), String)
            End Get
            Set(ByVal value As String)
                Me("ApiKey") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.WindowsApplication1.My.MySettings
            Get
                Return Global.WindowsApplication1.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
