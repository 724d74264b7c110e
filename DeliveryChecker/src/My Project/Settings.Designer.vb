'------------------------------------------------------------------------------
' Application settings (app.config, section DeliveryChecker.My.MySettings).
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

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

        ' URL of the SOAP gateway the ValsanorefUpdate proxy starts with (also DB.strDomainDelivery).
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8090/Soap/service/gateway")> _
        Public ReadOnly Property TELLERA_NET_ValsanorefUpdate_ValsanoService() As String
            Get
                Return CType(Me("TELLERA_NET_ValsanorefUpdate_ValsanoService"), String)
            End Get
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.DeliveryChecker.My.MySettings
            Get
                Return Global.DeliveryChecker.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
