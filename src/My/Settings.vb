Namespace My

    ''' <summary>The program's settings (what the designer's settings generator would write).</summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' The one shared instance is wrapped by ApplicationSettingsBase.Synchronized, so every
        ''' caller of Default or My.Settings reads and writes the same settings through a
        ''' thread-safe wrapper.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>The address that WebConfigFetch.RemoteConfig reads the remote configuration from.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8080/RemoteConfig.txt")> _
        Public Property RemoteConfigAddress() As String
            Get
                ' The base class indexer is keyed by the property name, so the key string must
                ' stay equal to the property name. Until a value is set, the get returns the
                ' DefaultSettingValue above.
                Return CType(Me("RemoteConfigAddress"), String)
            End Get
            Set(ByVal value As String)
                ' The setting is user-scoped, so this changes the current user's value. It is
                ' written to disk only when Save is called.
                Me("RemoteConfigAddress") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' HideModuleName lets code write My.Settings instead of naming this module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module

End Namespace
