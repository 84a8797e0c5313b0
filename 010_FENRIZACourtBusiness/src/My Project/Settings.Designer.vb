Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The project's settings (My.Settings): ReceiptPrinter names the printer that cashier receipts
    ''' go to (cTransaction); blank prints to the machine's default printer. The value is read from
    ''' the userSettings section of the host application's config file.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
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
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ReceiptPrinter() As String
            Get
                Return CType(Me("ReceiptPrinter"), String)
            End Get
            Set(ByVal value As String)
                Me("ReceiptPrinter") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.FENRIZA.Court.Business.My.MySettings
            Get
                Return Global.FENRIZA.Court.Business.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
