' Settings of the program (the My.Settings class that MySettingsProperty.Designer.vb and the GOV proxy read): only the address of the GOV ComplexService.
Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps one shared instance so that setting reads from several threads are
        ''' serialized.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Application scope makes this setting read-only at runtime, and the default value applies
        ''' whenever the configuration file gives none.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://gov.genealogy.net/services/ComplexService")>
        Public ReadOnly Property GovCheck_net_genealogy_gov_ComplexServicePortTypeService() As String
            Get
                ' The indexer looks the value up by this exact key string, so the key must match
                ' the property name.
                Return CType(Me("GovCheck_net_genealogy_gov_ComplexServicePortTypeService"), String)
            End Get
        End Property
    End Class
End Namespace
