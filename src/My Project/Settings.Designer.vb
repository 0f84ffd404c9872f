Namespace My
    ''' <summary>The settings of this machine's user: the default posnet and fiscal printer.</summary>
    <Global.System.Configuration.SettingsProvider(GetType(Global.System.Configuration.LocalFileSettingsProvider))>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property idPosnet() As Integer
            Get
                Return CType(Me("idPosnet"), Integer)
            End Get
            Set(value As Integer)
                Me("idPosnet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property idFiscal() As Integer
            Get
                Return CType(Me("idFiscal"), Integer)
            End Get
            Set(value As Integer)
                Me("idFiscal") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        <Global.System.ComponentModel.Design.HelpKeyword("My.Settings")>
        Friend ReadOnly Property Settings() As Global.modTesoreria.My.MySettings
            Get
                Return Global.modTesoreria.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
