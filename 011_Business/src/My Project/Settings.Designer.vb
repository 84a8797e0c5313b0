Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The service's settings (My.Settings), read from the applicationSettings/My.MySettings section of
    ''' eRecordProcessor.exe.config (App.config); the defaults below are the ones that file ships with.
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

        ''' <summary>Court database (tbleRecord, tblDocument, tblCaseDocket, tblService, tblSetting, spInsertServiceLog).</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Data Source=localhost;Initial Catalog=Court;User ID=court;Password=court;Connect Timeout=5")> _
        Public ReadOnly Property DBConnection() As String
            Get
                Return CType(Me("DBConnection"), String)
            End Get
        End Property

        ''' <summary>Setting group loaded by cGlobal/cSettings for the service.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Default")> _
        Public ReadOnly Property SettingGroup() As String
            Get
                Return CType(Me("SettingGroup"), String)
            End Get
        End Property

        ''' <summary>The recorder system: a name of eRecord.Main.RecordEnums.eSystem (OnCore, NewVision, Landmark, PropertyInfo, ...).</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("OnCore")> _
        Public ReadOnly Property eRecordSystem() As String
            Get
                Return CType(Me("eRecordSystem"), String)
            End Get
        End Property

        ''' <summary>The recorder's endpoint (every system but NewVision).</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:47037/oncore")> _
        Public ReadOnly Property eRecordUrl() As String
            Get
                Return CType(Me("eRecordUrl"), String)
            End Get
        End Property

        ''' <summary>NewVision: the endpoint packages are submitted to.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:47037/newvision/request")> _
        Public ReadOnly Property eRecordRequestUrl() As String
            Get
                Return CType(Me("eRecordRequestUrl"), String)
            End Get
        End Property

        ''' <summary>NewVision: the endpoint results are retrieved from.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:47037/newvision/response")> _
        Public ReadOnly Property eRecordResponseUrl() As String
            Get
                Return CType(Me("eRecordResponseUrl"), String)
            End Get
        End Property

        ''' <summary>Minutes between passes of the send and retrieve loops.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public ReadOnly Property Frequency() As Double
            Get
                Return CType(Me("Frequency"), Double)
            End Get
        End Property

        ''' <summary>True: no .bak copies of replaced images, and images go to ImageUNC instead of the Documents.ImageUNC setting.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property Testing() As Boolean
            Get
                Return CType(Me("Testing"), Boolean)
            End Get
        End Property

        ''' <summary>Image share used while Testing.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("C:\Images\")> _
        Public ReadOnly Property ImageUNC() As String
            Get
                Return CType(Me("ImageUNC"), String)
            End Get
        End Property

        ''' <summary>True: recorded TIFF pages are OCRed into a PDF/A when documents are stored as PDF/A.</summary>
        <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public ReadOnly Property OCRTif() As Boolean
            Get
                Return CType(Me("OCRTif"), Boolean)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.My.MySettings
            Get
                Return Global.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
