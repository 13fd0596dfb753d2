Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ChkUser() As Boolean
            Get
                Return CType(Me("ChkUser"), Boolean)
            End Get
            Set
                Me("ChkUser") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property StrUser() As String
            Get
                Return CType(Me("StrUser"), String)
            End Get
            Set
                Me("StrUser") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ChkUnidad() As Boolean
            Get
                Return CType(Me("ChkUnidad"), Boolean)
            End Get
            Set
                Me("ChkUnidad") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property StrUnidad() As String
            Get
                Return CType(Me("StrUnidad"), String)
            End Get
            Set
                Me("StrUnidad") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ChkCarpeta() As Boolean
            Get
                Return CType(Me("ChkCarpeta"), Boolean)
            End Get
            Set
                Me("ChkCarpeta") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property StrCarpeta() As String
            Get
                Return CType(Me("StrCarpeta"), String)
            End Get
            Set
                Me("StrCarpeta") = Value
            End Set
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")> _
        Public ReadOnly Property ServidorSftp() As String
            Get
                Return CType(Me("ServidorSftp"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("SFTP_PASSWORD")> _
        Public ReadOnly Property ClaveSftp() As String
            Get
                Return CType(Me("ClaveSftp"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
