' The project's settings: the values the form reads and nothing else sets.
Namespace My
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property sincro_idcliente() As Integer
            Get
                Return CType(Me("sincro_idcliente"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public ReadOnly Property sincro_idgrupo_central() As Long
            Get
                Return CType(Me("sincro_idgrupo_central"), Long)
            End Get
        End Property

        ''' <summary>Database file, beside the program, that the start opens.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Retiradas.db")>
        Public ReadOnly Property BaseDatos() As String
            Get
                Return CType(Me("BaseDatos"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("Castellano")>
        Public ReadOnly Property Idioma() As String
            Get
                Return CType(Me("Idioma"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property CodigoCaja() As String
            Get
                Return CType(Me("CodigoCaja"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("01")>
        Public ReadOnly Property CodigoTienda() As String
            Get
                Return CType(Me("CodigoTienda"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("EUR")>
        Public ReadOnly Property TipoMoneda() As String
            Get
                Return CType(Me("TipoMoneda"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("RETIRADA")>
        Public ReadOnly Property Libro() As String
            Get
                Return CType(Me("Libro"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("yyyy-MM-dd")>
        Public ReadOnly Property FormatoFecha() As String
            Get
                Return CType(Me("FormatoFecha"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("d")>
        Public ReadOnly Property FormatoFechaHora() As String
            Get
                Return CType(Me("FormatoFechaHora"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public ReadOnly Property Decimales() As Integer
            Get
                Return CType(Me("Decimales"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property AccesoAdministrador() As String
            Get
                Return CType(Me("AccesoAdministrador"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property CajeroPorDefecto() As String
            Get
                Return CType(Me("CajeroPorDefecto"), String)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public ReadOnly Property MonedaAlternativaActiva() As Boolean
            Get
                Return CType(Me("MonedaAlternativaActiva"), Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public ReadOnly Property MonedaAlternativa() As Integer
            Get
                Return CType(Me("MonedaAlternativa"), Integer)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property CambioMoneda() As Double
            Get
                Return CType(Me("CambioMoneda"), Double)
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property UsuarioBD() As String
            Get
                Return CType(Me("UsuarioBD"), String)
            End Get
        End Property
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public ReadOnly Property ClaveBD() As String
            Get
                Return CType(Me("ClaveBD"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.Retiradas.My.MySettings
            Get
                Return Global.Retiradas.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
