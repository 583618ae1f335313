Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DataDirectory() As String
            Get
                Return CType(Me("DataDirectory"), String)
            End Get
            Set(ByVal value As String)
                Me("DataDirectory") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DB() As String
            Get
                Return CType(Me("DB"), String)
            End Get
            Set(ByVal value As String)
                Me("DB") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FTPHost() As String
            Get
                Return CType(Me("FTPHost"), String)
            End Get
            Set(ByVal value As String)
                Me("FTPHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FTPPassword() As String
            Get
                Return CType(Me("FTPPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("FTPPassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property FTPUser() As String
            Get
                Return CType(Me("FTPUser"), String)
            End Get
            Set(ByVal value As String)
                Me("FTPUser") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Password() As String
            Get
                Return CType(Me("Password"), String)
            End Get
            Set(ByVal value As String)
                Me("Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Server() As String
            Get
                Return CType(Me("Server"), String)
            End Get
            Set(ByVal value As String)
                Me("Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property User() As String
            Get
                Return CType(Me("User"), String)
            End Get
            Set(ByVal value As String)
                Me("User") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.GedRetourWeb.My.MySettings
            Get
                Return Global.GedRetourWeb.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
