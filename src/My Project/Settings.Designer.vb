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
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property tekstbox() As Global.System.String
            Get
                Return CType(Me("tekstbox"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("tekstbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property tekstboxx() As Global.System.String
            Get
                Return CType(Me("tekstboxx"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("tekstboxx") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property obicnapozadina() As Global.System.String
            Get
                Return CType(Me("obicnapozadina"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("obicnapozadina") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property lastimage() As Global.System.String
            Get
                Return CType(Me("lastimage"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("lastimage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property lastchangeimage() As Global.System.String
            Get
                Return CType(Me("lastchangeimage"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("lastchangeimage") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property pozadinaregistri() As Global.System.String
            Get
                Return CType(Me("pozadinaregistri"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("pozadinaregistri") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property kombo() As Global.System.String
            Get
                Return CType(Me("kombo"), Global.System.String)
            End Get
            Set(ByVal value As Global.System.String)
                Me("kombo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property tajmer() As Global.System.Boolean
            Get
                Return CType(Me("tajmer"), Global.System.Boolean)
            End Get
            Set(ByVal value As Global.System.Boolean)
                Me("tajmer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property kvacicaload() As Global.System.Boolean
            Get
                Return CType(Me("kvacicaload"), Global.System.Boolean)
            End Get
            Set(ByVal value As Global.System.Boolean)
                Me("kvacicaload") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property kvacicane() As Global.System.Boolean
            Get
                Return CType(Me("kvacicane"), Global.System.Boolean)
            End Get
            Set(ByVal value As Global.System.Boolean)
                Me("kvacicane") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property batnenabled() As Global.System.Boolean
            Get
                Return CType(Me("batnenabled"), Global.System.Boolean)
            End Get
            Set(ByVal value As Global.System.Boolean)
                Me("batnenabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")> _
        Public Property proba() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("proba"), Global.System.Windows.Forms.FormWindowState)
            End Get
            Set(ByVal value As Global.System.Windows.Forms.FormWindowState)
                Me("proba") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property windowleft() As Global.System.Drawing.Point
            Get
                Return CType(Me("windowleft"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("windowleft") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.wallpapers24h.My.MySettings
            Get
                Return Global.wallpapers24h.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
