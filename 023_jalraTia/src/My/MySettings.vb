' The library's settings (My.Settings): the address of the selroVio PartnerWebSvcs service that
' PWS.PartnerWebSvcs starts with. The default points at the payment-gateway stand-in on this
' machine (stubs/PaymentGateway); a host application's config file may override it under
' applicationSettings/jalraTia.My.MySettings.
Option Strict On
Option Explicit On

Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.SpecialSettingAttribute(Global.System.Configuration.SpecialSetting.WebServiceUrl),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:18089/pws/PartnerWebSvcs.asmx")>
        Public ReadOnly Property WSTest_PWS_PartnerWebSvcs() As String
            Get
                Return CType(Me("WSTest_PWS_PartnerWebSvcs"), String)
            End Get
        End Property
    End Class

End Namespace
