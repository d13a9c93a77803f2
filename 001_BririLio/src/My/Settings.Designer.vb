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

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.ConnectionString), Global.System.Configuration.DefaultSettingValueAttribute("Data Source=127.0.0.1,14330;Initial Catalog=PritazaElrotra;User Id=sa;Password=sa")> _
        Public ReadOnly Property PritazaElrotraConnectionString() As String
            Get
                Return CType(Me("PritazaElrotraConnectionString"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1,14330")> _
        Public ReadOnly Property DatabaseServer() As String
            Get
                Return CType(Me("DatabaseServer"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<db-user>")> _
        Public ReadOnly Property DatabaseUserName() As String
            Get
                Return CType(Me("DatabaseUserName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("<db-password>")> _
        Public ReadOnly Property DatabasePassword() As String
            Get
                Return CType(Me("DatabasePassword"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1,14330")> _
        Public ReadOnly Property OnlineDatabaseServer() As String
            Get
                Return CType(Me("OnlineDatabaseServer"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("YOUR_DB_USER")> _
        Public ReadOnly Property OnlineDatabaseUserName() As String
            Get
                Return CType(Me("OnlineDatabaseUserName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("YOUR_DB_PASSWORD")> _
        Public ReadOnly Property OnlineDatabasePassword() As String
            Get
                Return CType(Me("OnlineDatabasePassword"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1/help/")> _
        Public ReadOnly Property HelpSite() As String
            Get
                Return CType(Me("HelpSite"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8088/Web_Enrol.txt")> _
        Public ReadOnly Property WebEnquiryUrl() As String
            Get
                Return CType(Me("WebEnquiryUrl"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2525")> _
        Public ReadOnly Property SmtpPort() As Integer
            Get
                Return CType(Me("SmtpPort"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("ftp://127.0.0.1:2121/")> _
        Public ReadOnly Property GradesFtpUrl() As String
            Get
                Return CType(Me("GradesFtpUrl"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("YOUR_FTP_USER")> _
        Public ReadOnly Property GradesFtpUserName() As String
            Get
                Return CType(Me("GradesFtpUserName"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("YOUR_FTP_PASSWORD")> _
        Public ReadOnly Property GradesFtpPassword() As String
            Get
                Return CType(Me("GradesFtpPassword"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.BririLio.My.MySettings
            Get
                Return Global.BririLio.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
