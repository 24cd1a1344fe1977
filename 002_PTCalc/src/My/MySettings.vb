Namespace PTCalc.My

    ''' <summary>
    ''' My.Settings of the Visual Basic part. The class has the full name of the C# part's settings
    ''' class (PTCalc.My.MySettings), so both read the same applicationSettings section of the program's
    ''' config file, with the same defaults.
    ''' </summary>
    Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the instance so that calls from different threads are serialized, and
        ''' Default and My.Settings both hand out this one shared object.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Application-scoped settings have no setter and cannot be changed at run time. When the
        ''' config file has no entry, the attribute's text "1" is converted to Integer and used
        ''' instead.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public ReadOnly Property lng() As Integer
            Get
                ' The base indexer returns Object, so CType is needed to get the typed value. It
                ' throws if the stored text cannot be converted.
                Return CType(Me("lng"), Integer)
            End Get
        End Property

        ''' <summary>
        ''' When True, belt lengths are rounded to whole millimetres after conversion from inches,
        ''' before the stock-length lookup and the designation rules use them.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property Inch() As Boolean
            Get
                Return CType(Me("Inch"), Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property MetricPulleys() As Boolean
            Get
                Return CType(Me("MetricPulleys"), Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property QDClassicalPulleys() As Boolean
            Get
                Return CType(Me("QDClassicalPulleys"), Boolean)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property QDNarrowWedgePulleys() As Boolean
            Get
                Return CType(Me("QDNarrowWedgePulleys"), Boolean)
            End Get
        End Property

        ''' <summary>
        ''' Like the other flags, this defaults to False when the config file does not set it.
        ''' </summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property SlipCoefficient() As Boolean
            Get
                Return CType(Me("SlipCoefficient"), Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Because of this attribute, callers write My.Settings.Inch rather than naming the module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.PTCalc.My.MySettings
            Get
                ' The same shared instance on every call, so there is no per-call reload of the
                ' config file.
                Return Global.PTCalc.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
