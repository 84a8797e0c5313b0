Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseProgram
    Inherits FENRIZABaseClassItem


#Region " Private Member Variables "

#End Region  ' " Private Member Variables "

#Region "Public Data Change Events"

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Date14" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Date14"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Date14Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Date15" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Date15"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Date15Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Date16" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Date16"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Date16Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Date17" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Date17"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Date17Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Date18" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Date18"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Date18Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Date19" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Date19"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Date19Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Date20" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Date20"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Date20Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money1" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money1"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money1Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money2" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money2"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money2Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money3" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money3"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money3Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money4" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money4"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money4Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money5" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money5"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money5Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money6" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money6"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money6Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money7" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money7"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money7Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money8" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money8"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money8Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money9" property changes.                    '
    <System.ComponentModel.Description("Event fired when the value in the ""Money9"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money9Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money10" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money10"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money10Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money11" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money11"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money11Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money12" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money12"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money12Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money13" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money13"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money13Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money14" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money14"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money14Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money15" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money15"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money15Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money16" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money16"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money16Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money17" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money17"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money17Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money18" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money18"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money18Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money19" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money19"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money19Changed As System.EventHandler

    '---------------------------------------------------------------------------------'
    ' Event fired when the value in the "Money20" property changes.                   '
    <System.ComponentModel.Description("Event fired when the value in the ""Money20"" " & _
            "property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event Money20Changed As System.EventHandler


#End Region  'Public Data Change Events

End Class
