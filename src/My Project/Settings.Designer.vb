Namespace My

    'The registration settings that Form10 reads and saves.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public ReadOnly Property Setting() As Double
            Get
                Return CType(Me("Setting"), Double)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Setting1() As String
            Get
                Return CType(Me("Setting1"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting1") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public ReadOnly Property Setting3() As Double
            Get
                Return CType(Me("Setting3"), Double)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Setting4() As String
            Get
                Return CType(Me("Setting4"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting4") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public ReadOnly Property Setting5() As Double
            Get
                Return CType(Me("Setting5"), Double)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Setting6() As String
            Get
                Return CType(Me("Setting6"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting6") = value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public ReadOnly Property Setting7() As Double
            Get
                Return CType(Me("Setting7"), Double)
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Setting8() As String
            Get
                Return CType(Me("Setting8"), String)
            End Get
            Set(ByVal value As String)
                Me("Setting8") = value
            End Set
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.DipAnalyst.My.MySettings
            Get
                Return Global.DipAnalyst.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
