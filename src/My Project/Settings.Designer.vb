Namespace My

    ''' <summary>
    ''' User preferences (Settings.settings), read by Principal.CarregarPreferencias and saved by
    ''' Preferencias.
    ''' </summary>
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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property UnidadeTempo() As Byte
            Get
                Return CType(Me("UnidadeTempo"), Byte)
            End Get
            Set(ByVal value As Byte)
                Me("UnidadeTempo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property TempoVerificacao() As Integer
            Get
                Return CType(Me("TempoVerificacao"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TempoVerificacao") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property DiretorioArquivosEnviados() As String
            Get
                Return CType(Me("DiretorioArquivosEnviados"), String)
            End Get
            Set(ByVal value As String)
                Me("DiretorioArquivosEnviados") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property IniciarOculto() As Boolean
            Get
                Return CType(Me("IniciarOculto"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IniciarOculto") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.EnviadorXML.My.MySettings
            Get
                Return Global.EnviadorXML.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
