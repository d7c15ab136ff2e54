Namespace My
    ' User settings: print header and footer, the four margins in cm, and the licence key.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property CabeceraImpresion() As String
            Get
                Return CType(Me("CabeceraImpresion"), String)
            End Get
            Set(value As String)
                Me("CabeceraImpresion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property PieDePagina() As String
            Get
                Return CType(Me("PieDePagina"), String)
            End Get
            Set(value As String)
                Me("PieDePagina") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property MargenDerecho() As Double
            Get
                Return CType(Me("MargenDerecho"), Double)
            End Get
            Set(value As Double)
                Me("MargenDerecho") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property MargenInferior() As Double
            Get
                Return CType(Me("MargenInferior"), Double)
            End Get
            Set(value As Double)
                Me("MargenInferior") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property MargenIzquierdo() As Double
            Get
                Return CType(Me("MargenIzquierdo"), Double)
            End Get
            Set(value As Double)
                Me("MargenIzquierdo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property MargenSuperior() As Double
            Get
                Return CType(Me("MargenSuperior"), Double)
            End Get
            Set(value As Double)
                Me("MargenSuperior") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ClaveC() As String
            Get
                Return CType(Me("ClaveC"), String)
            End Get
            Set(value As String)
                Me("ClaveC") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.UI.My.MySettings
            Get
                Return Global.UI.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
