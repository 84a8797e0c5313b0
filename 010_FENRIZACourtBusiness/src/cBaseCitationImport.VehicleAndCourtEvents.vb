Imports System.ComponentModel

Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


    ''' <summary>
    ''' The name pattern "&lt;Property&gt;Changed" with the plain EventHandler type is what .NET
    ''' component data binding looks for to get change notices for the property of the same
    ''' name. Renaming an event, or giving it another delegate type, silently stops bound
    ''' controls from refreshing on that field.
    ''' </summary>
    <Description("Event fired when the value in the ""VehicleMake"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleMakeChanged As EventHandler
    ''' <summary>
    ''' The Description and Category attributes only feed design-time tools such as a property grid,
    ''' which shows this text and groups the event under its category; they change nothing at run
    ''' time, so a mismatch in them never breaks binding.
    ''' </summary>
    <Description("Event fired when the value in the ""VehicleStyle"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleStyleChanged As EventHandler
    <Description("Event fired when the value in the ""VehicleColor"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleColorChanged As EventHandler
    <Description("Event fired when the value in the ""VehicleOwner"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleOwnerChanged As EventHandler
    ''' <summary>
    ''' The doubled quotes in each Description string are how Visual Basic escapes a quote mark, so
    ''' the text shows the property name in quotes; nothing checks that name against a real
    ''' property, so keep it in step with any rename.
    ''' </summary>
    <Description("Event fired when the value in the ""VehicleAddress"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleAddressChanged As EventHandler
    <Description("Event fired when the value in the ""VehicleTagNumber"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleTagNumberChanged As EventHandler
    <Description("Event fired when the value in the ""VehicleState"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleStateChanged As EventHandler
    ''' <summary>
    ''' Subscribers receive only the sender and an EventArgs with no old or new value, so a handler
    ''' that needs the value must read the matching property back from the sender.
    ''' </summary>
    <Description("Event fired when the value in the ""VehicleTagExpirationYear"" property changes."), _
     Category("Field Change Events")> _
    Public Event VehicleTagExpirationYearChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationLocation"" property changes."), _
     Category("Field Change Events")> _
    Public Event ViolationLocationChanged As EventHandler
    <Description("Event fired when the value in the ""StatuteNumber"" property changes."), _
     Category("Field Change Events")> _
    Public Event StatuteNumberChanged As EventHandler
    ''' <summary>
    ''' Visual Basic allows RaiseEvent only inside the class that declares the event, so classes
    ''' deriving from this MustInherit base cannot fire these events themselves and must go through
    ''' a member of this class.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteDescription"" property changes."), _
     Category("Field Change Events")> _
    Public Event StatuteDescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""ActualSpeed"" property changes."), _
     Category("Field Change Events")> _
    Public Event ActualSpeedChanged As EventHandler
    ''' <summary>
    ''' Each field has its own event, so code that shows a value built from two fields, for example
    ''' the actual speed against the posted speed, must subscribe to both events to stay current.
    ''' </summary>
    <Description("Event fired when the value in the ""PostedSpeed"" property changes."), _
     Category("Field Change Events")> _
    Public Event PostedSpeedChanged As EventHandler
    <Description("Event fired when the value in the ""BAC"" property changes."), _
     Category("Field Change Events")> _
    Public Event BACChanged As EventHandler
    ''' <summary>
    ''' The Category text must match exactly across all these events for a property grid to list
    ''' them in one group; a misspelling in one attribute starts a separate group.
    ''' </summary>
    <Description("Event fired when the value in the ""UCRCode"" property changes."), _
     Category("Field Change Events")> _
    Public Event UCRCodeChanged As EventHandler
    <Description("Event fired when the value in the ""MileNo"" property changes."), _
     Category("Field Change Events")> _
    Public Event MileNoChanged As EventHandler
    <Description("Event fired when the value in the ""RoadCd"" property changes."), _
     Category("Field Change Events")> _
    Public Event RoadCdChanged As EventHandler
    <Description("Event fired when the value in the ""BACRefused"" property changes."), _
     Category("Field Change Events")> _
    Public Event BACRefusedChanged As EventHandler
    <Description("Event fired when the value in the ""CompanionCitation"" property changes."), _
     Category("Field Change Events")> _
    Public Event CompanionCitationChanged As EventHandler
    <Description("Event fired when the value in the ""Crash"" property changes."), _
     Category("Field Change Events")> _
    Public Event CrashChanged As EventHandler
    ''' <summary>
    ''' Handlers attached to one event run in the order they were added, and an exception thrown by
    ''' one of them stops the later handlers from running for that change.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtHouse"" property changes."), _
     Category("Field Change Events")> _
    Public Event CourtHouseChanged As EventHandler
    <Description("Event fired when the value in the ""CourtAddressLine1"" property changes."), _
     Category("Field Change Events")> _
    Public Event CourtAddressLine1Changed As EventHandler
    <Description("Event fired when the value in the ""CourtAddressLine2"" property changes."), _
     Category("Field Change Events")> _
    Public Event CourtAddressLine2Changed As EventHandler
    ''' <summary>
    ''' A subscriber that is never removed stays reachable for as long as this object lives, because
    ''' the event holds a reference to the handler's target object.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtDate"" property changes."), _
     Category("Field Change Events")> _
    Public Event CourtDateChanged As EventHandler
    <Description("Event fired when the value in the ""Phone"" property changes."), _
     Category("Field Change Events")> _
    Public Event PhoneChanged As EventHandler
    ''' <summary>
    ''' Letter case counts as well: binding pairs this event with a property spelled exactly
    ''' "CaseID", so changing the case on either side breaks the match.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseID"" property changes."), _
     Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

End Class
