Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SelectedStation() As Integer
            Get
                Return CType(Me("SelectedStation"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SelectedStation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("UK")> _
        Public Property UKOrInternational() As String
            Get
                Return CType(Me("UKOrInternational"), String)
            End Get
            Set(ByVal value As String)
                Me("UKOrInternational") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property LastVersionRun() As String
            Get
                Return CType(Me("LastVersionRun"), String)
            End Get
            Set(ByVal value As String)
                Me("LastVersionRun") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.BBCLiveRadio.My.MySettings
            Get
                Return Global.BBCLiveRadio.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
