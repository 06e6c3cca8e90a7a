Namespace My

    'ユーザー設定(My Project\Settings.settings)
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
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property FormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("FormLocation"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("FormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SystemInfo() As String
            Get
                Return CType(Me("SystemInfo"), String)
            End Get
            Set(ByVal value As String)
                Me("SystemInfo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property ArchiveMode() As Integer
            Get
                Return CType(Me("ArchiveMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ArchiveMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property CheckEditDate() As Boolean
            Get
                Return CType(Me("CheckEditDate"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("CheckEditDate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property UsePassword() As Boolean
            Get
                Return CType(Me("UsePassword"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UsePassword") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property PasswordText() As String
            Get
                Return CType(Me("PasswordText"), String)
            End Get
            Set(ByVal value As String)
                Me("PasswordText") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property PasswordNoMask() As Boolean
            Get
                Return CType(Me("PasswordNoMask"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PasswordNoMask") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property PermitCopyObj() As Boolean
            Get
                Return CType(Me("PermitCopyObj"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PermitCopyObj") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property PermitCopyBin() As Boolean
            Get
                Return CType(Me("PermitCopyBin"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("PermitCopyBin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property UpdateRequired() As Boolean
            Get
                Return CType(Me("UpdateRequired"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UpdateRequired") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.VBCopySourceFiles1.My.MySettings
            Get
                Return Global.VBCopySourceFiles1.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
