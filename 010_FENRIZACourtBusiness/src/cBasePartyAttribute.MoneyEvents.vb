' Declares, for the partial class cBasePartyAttribute, the change-notification events for the
' numbered fields Money4 through Money20 and Integer1 through Integer10. Each event is a plain
' EventHandler with no payload, so a subscriber learns only that a field changed and must read the
' matching property to get its new value. The Description and Category attributes come from
' System.ComponentModel and group every one of these events under "Field Change Events" in
' designer tools such as a property grid. Nothing in this part raises the events; it only declares
' them, so the class's other members decide when each one fires.
Imports System
Imports System.ComponentModel
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.Serialization.Formatters.Binary

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBasePartyAttribute
    Inherits FENRIZABaseClassItem

#Region " Changed Events "
#Region "   Money Events "
    ''' <summary>
    ''' For each Public Event, Visual Basic generates a private backing delegate field. RaiseEvent
    ''' does nothing when no handler is attached, so code that raises these events needs no null
    ''' check first.
    ''' </summary>
    <Description("Event fired when the value in the ""Money4"" property changes."), _
     Category("Field Change Events")> _
    Public Event Money4Changed As EventHandler

    <Description("Event fired when the value in the ""Money5"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money5Changed As EventHandler

    <Description("Event fired when the value in the ""Money6"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money6Changed As EventHandler

    <Description("Event fired when the value in the ""Money7"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money7Changed As EventHandler

    <Description("Event fired when the value in the ""Money8"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money8Changed As EventHandler

    <Description("Event fired when the value in the ""Money9"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money9Changed As EventHandler

    ''' <summary>
    ''' Every name is the field name plus "Changed". ComponentModel data binding treats an event
    ''' named this way as the change notification for the property of the matching name. Renaming a
    ''' property without renaming its event breaks that pairing, and bound controls would then stop
    ''' refreshing.
    ''' </summary>
    <Description("Event fired when the value in the ""Money10"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money10Changed As EventHandler

    <Description("Event fired when the value in the ""Money11"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money11Changed As EventHandler

    <Description("Event fired when the value in the ""Money12"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money12Changed As EventHandler

    <Description("Event fired when the value in the ""Money13"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money13Changed As EventHandler

    <Description("Event fired when the value in the ""Money14"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money14Changed As EventHandler

    <Description("Event fired when the value in the ""Money15"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money15Changed As EventHandler

    ''' <summary>
    ''' Since the handler receives only sender and an empty EventArgs, one handler shared by several
    ''' of these events can tell which instance changed from sender, but not which field.
    ''' </summary>
    <Description("Event fired when the value in the ""Money16"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money16Changed As EventHandler

    <Description("Event fired when the value in the ""Money17"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money17Changed As EventHandler

    <Description("Event fired when the value in the ""Money18"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money18Changed As EventHandler

    <Description("Event fired when the value in the ""Money19"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money19Changed As EventHandler

    <Description("Event fired when the value in the ""Money20"" property changes."), _
    Category("Field Change Events")> _
    Public Event Money20Changed As EventHandler

#End Region
#Region "   Integer Events "

    ''' <summary>
    ''' The integer events repeat the money events' shape, attribute pair and category, so designers
    ''' list both groups together.
    ''' </summary>
    <Description("Event fired when the value in the ""Integer1"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer1Changed As EventHandler

    <Description("Event fired when the value in the ""Integer2"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer2Changed As EventHandler

    <Description("Event fired when the value in the ""Integer3"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer3Changed As EventHandler

    <Description("Event fired when the value in the ""Integer4"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer4Changed As EventHandler

    <Description("Event fired when the value in the ""Integer5"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer5Changed As EventHandler

    <Description("Event fired when the value in the ""Integer6"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer6Changed As EventHandler

    <Description("Event fired when the value in the ""Integer7"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer7Changed As EventHandler

    <Description("Event fired when the value in the ""Integer8"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer8Changed As EventHandler

    <Description("Event fired when the value in the ""Integer9"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer9Changed As EventHandler

    ''' <summary>
    ''' A new numbered field needs a matching event with the same Description and Category pair.
    ''' Without it, the field has no change notification and does not appear in the same designer
    ''' category.
    ''' </summary>
    <Description("Event fired when the value in the ""Integer10"" property changes."), _
    Category("Field Change Events")> _
    Public Event Integer10Changed As EventHandler

#End Region
#End Region
End Class
