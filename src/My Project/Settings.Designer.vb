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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Lizenz() As Boolean
            Get
                Return CType(Me("Lizenz"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Lizenz") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property Password() As Boolean
            Get
                Return CType(Me("Password"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Charword() As String
            Get
                Return CType(Me("Charword"), String)
            End Get
            Set(ByVal value As String)
                Me("Charword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property IdentificationData() As String
            Get
                Return CType(Me("IdentificationData"), String)
            End Get
            Set(ByVal value As String)
                Me("IdentificationData") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.Shutdown_Blocker.My.MySettings
            Get
                Return Global.Shutdown_Blocker.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
