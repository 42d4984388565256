Namespace My

    ''' <summary>The program's settings: the database connection and the user it runs for.</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("127.0.0.1")>
        Public ReadOnly Property Servidor() As String
            Get
                Return CType(Me("Servidor"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("3307")>
        Public ReadOnly Property Porta() As Integer
            Get
                Return CType(Me("Porta"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("folha")>
        Public ReadOnly Property BancoDados() As String
            Get
                Return CType(Me("BancoDados"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("veiculos")>
        Public ReadOnly Property BancoVeiculos() As String
            Get
                Return CType(Me("BancoVeiculos"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("folha")>
        Public ReadOnly Property UsuarioBanco() As String
            Get
                Return CType(Me("UsuarioBanco"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("folha")>
        Public ReadOnly Property SenhaBanco() As String
            Get
                Return CType(Me("SenhaBanco"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property UsuarioId() As Integer
            Get
                Return CType(Me("UsuarioId"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Administrador")>
        Public ReadOnly Property UsuarioNome() As String
            Get
                Return CType(Me("UsuarioNome"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("admin")>
        Public ReadOnly Property UsuarioLogin() As String
            Get
                Return CType(Me("UsuarioLogin"), String)
            End Get
        End Property

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.folha.NET.My.MySettings
            Get
                Return Global.folha.NET.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
