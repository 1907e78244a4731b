Namespace My
    <Global.System.Configuration.SettingsProvider(GetType(Global.System.Configuration.LocalFileSettingsProvider))>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3520")>
        Public Property vertexPort() As Integer
            Get
                Return CType(Me("vertexPort"), Integer)
            End Get
            Set
                Me("vertexPort") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property showCallAccounting() As Boolean
            Get
                Return CType(Me("showCallAccounting"), Boolean)
            End Get
            Set
                Me("showCallAccounting") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property showSIPExtraFields() As Boolean
            Get
                Return CType(Me("showSIPExtraFields"), Boolean)
            End Get
            Set
                Me("showSIPExtraFields") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property wizCheck() As Boolean
            Get
                Return CType(Me("wizCheck"), Boolean)
            End Get
            Set
                Me("wizCheck") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property wizDone() As Boolean
            Get
                Return CType(Me("wizDone"), Boolean)
            End Get
            Set
                Me("wizDone") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property wizStarted() As Boolean
            Get
                Return CType(Me("wizStarted"), Boolean)
            End Get
            Set
                Me("wizStarted") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
