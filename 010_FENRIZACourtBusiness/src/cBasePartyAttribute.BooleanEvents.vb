' Declares public change events for the Integer11 to Integer20 and Boolean1 to Boolean16 fields of
' the abstract party attribute base, ten integer and sixteen Boolean events in all, as one part of
' a partial class. Each event carries designer attributes, so it shows with a description under
' one shared category. The file holds only declarations, so subscribers hear of a change only when
' a matching RaiseEvent runs inside cBasePartyAttribute itself.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Business
Imports FENRIZA.SharedRemoting.DataAccess
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBasePartyAttribute
    Inherits FENRIZABaseClassItem

#Region "Private Member variables"

#End Region

#Region "Constructors / Destructors"


#End Region

#Region "Public Properties"


#End Region


#Region "Public Methods"


#End Region

#Region "Private ReadOnly Properties"


#End Region


#Region "Private Methods"

#End Region

#Region "Events"

    ''' <summary>
    ''' The doubled quotes inside the Description string become literal quote marks, so the designer
    ''' shows: Event fired when the value in the "Integer11" property changes. Each name follows the
    ''' PropertyNameChanged pattern with EventHandler as its type, which Windows Forms binding looks
    ''' for when it detects property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Integer11"" property changes."), Category("Field Change Events")> _
    Public Event Integer11Changed As EventHandler

    ''' <summary>
    ''' The class is MustInherit, so it only exists as a subclass instance. Even so, these events
    ''' can be raised only from code in this class, because Visual Basic does not allow RaiseEvent
    ''' on an inherited event.
    ''' </summary>
    <Description("Event fired when the value in the ""Integer12"" property changes."), Category("Field Change Events")> _
    Public Event Integer12Changed As EventHandler

    <Description("Event fired when the value in the ""Integer13"" property changes."), Category("Field Change Events")> _
    Public Event Integer13Changed As EventHandler

    <Description("Event fired when the value in the ""Integer14"" property changes."), Category("Field Change Events")> _
    Public Event Integer14Changed As EventHandler

    <Description("Event fired when the value in the ""Integer15"" property changes."), Category("Field Change Events")> _
    Public Event Integer15Changed As EventHandler

    <Description("Event fired when the value in the ""Integer16"" property changes."), Category("Field Change Events")> _
    Public Event Integer16Changed As EventHandler

    <Description("Event fired when the value in the ""Integer17"" property changes."), Category("Field Change Events")> _
    Public Event Integer17Changed As EventHandler

    <Description("Event fired when the value in the ""Integer18"" property changes."), Category("Field Change Events")> _
    Public Event Integer18Changed As EventHandler

    <Description("Event fired when the value in the ""Integer19"" property changes."), Category("Field Change Events")> _
    Public Event Integer19Changed As EventHandler

    <Description("Event fired when the value in the ""Integer20"" property changes."), Category("Field Change Events")> _
    Public Event Integer20Changed As EventHandler

    ''' <summary>
    ''' EventHandler passes only the sender and an EventArgs, with no old or new value, so a handler
    ''' must read the Boolean property again to learn what it now holds.
    ''' </summary>
    <Description("Event fired when the value in the ""Boolean1"" property changes."), Category("Field Change Events")> _
    Public Event Boolean1Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean2"" property changes."), Category("Field Change Events")> _
    Public Event Boolean2Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean3"" property changes."), Category("Field Change Events")> _
    Public Event Boolean3Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean4"" property changes."), Category("Field Change Events")> _
    Public Event Boolean4Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean5"" property changes."), Category("Field Change Events")> _
    Public Event Boolean5Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean6"" property changes."), Category("Field Change Events")> _
    Public Event Boolean6Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean7"" property changes."), Category("Field Change Events")> _
    Public Event Boolean7Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean8"" property changes."), Category("Field Change Events")> _
    Public Event Boolean8Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean9"" property changes."), Category("Field Change Events")> _
    Public Event Boolean9Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean10"" property changes."), Category("Field Change Events")> _
    Public Event Boolean10Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean11"" property changes."), Category("Field Change Events")> _
    Public Event Boolean11Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean12"" property changes."), Category("Field Change Events")> _
    Public Event Boolean12Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean13"" property changes."), Category("Field Change Events")> _
    Public Event Boolean13Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean14"" property changes."), Category("Field Change Events")> _
    Public Event Boolean14Changed As EventHandler

    <Description("Event fired when the value in the ""Boolean15"" property changes."), Category("Field Change Events")> _
    Public Event Boolean15Changed As EventHandler

    ''' <summary>
    ''' If a property is renamed, its Changed event must be renamed too, or the name pairing that
    ''' binding relies on breaks. The Description text must also be edited by hand to match.
    ''' </summary>
    <Description("Event fired when the value in the ""Boolean16"" property changes."), Category("Field Change Events")> _
    Public Event Boolean16Changed As EventHandler

#End Region

#Region "Cleanup - IDisposable"


#End Region


End Class
