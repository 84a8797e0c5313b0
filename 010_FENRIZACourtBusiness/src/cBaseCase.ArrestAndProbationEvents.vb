''' <summary>
''' Partial class which represents the row data for a single tblCase Row
''' </summary>
Partial Public MustInherit Class cBaseCase
Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region " Property Change Events "

''' <summary>
''' Each event here pairs one field of the case row with a plain EventHandler, so subscribers
''' receive only the sender and an EventArgs carrying no old or new value; a handler that needs the
''' current value must read it back from the sender. The Description and Category attributes are
''' read by design-time tools such as the property grid, which lists all these events under one
''' shared "Field Change Events" heading.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""CaseCloseDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CaseCloseDateChanged As EventHandler
''' <summary>
''' The doubled quotes inside each description string are the Visual Basic escape for a literal
''' quote, so the text shown at design time puts the property name in quotes.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""Disposition"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event DispositionChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""SAOCaseNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event SAOCaseNumberChanged As EventHandler
''' <summary>
''' Each event's name is the property name followed by Changed, the pattern Windows Forms data
''' binding looks for, so a bound control can refresh when that event is raised for its property.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""CaseSecurity"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CaseSecurityChanged As EventHandler
''' <summary>
''' These are field-style events, so Visual Basic keeps a hidden delegate for each one; RaiseEvent
''' on an event with no handler attached does nothing, so an event may be raised before anyone
''' subscribes.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""CaseStatus"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CaseStatusChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""ArrestingCaseNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event ArrestingCaseNumberChanged As EventHandler
''' <summary>
''' ArrestDate and RearrestDate each have their own event, so a listener that cares about both must
''' subscribe to both; one event firing tells nothing about the other field.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""ArrestDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event ArrestDateChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""AgencyID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event AgencyIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""OfficerID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event OfficerIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""JurisdictionID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event JurisdictionIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""ArrestLocationID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event ArrestLocationIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""JailNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event JailNumberChanged As EventHandler
''' <summary>
''' A handler attached here is held by the event's delegate, so the subscribing object stays
''' reachable for as long as this case object does, unless it removes its handler.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""PartyPassword"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event PartyPasswordChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""MessageType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event MessageTypeChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CourtTypeIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CaseTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CaseTypeIDChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CountyBranchID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CountyBranchIDChanged As EventHandler
''' <summary>
''' CaseOpenYear and CaseSequenceNumber notify separately; code that derives a value from both
''' should handle both events, since a change to either field alone is reported only through its own
''' event.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""CaseOpenYear"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CaseOpenYearChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CaseSequenceNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CaseSequenceNumberChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""DefendantIdentifier"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event DefendantIdentifierChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""CapiasDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event CapiasDateChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""RearrestDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event RearrestDateChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""TrialType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event TrialTypeChanged As EventHandler
''' <summary>
''' ActiveProbation, ProbationStartDate and ProbationEndDate are separate notifications with nothing
''' grouping them, so a listener that keeps the three consistent must attach to every one of them.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""ActiveProbation"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event ActiveProbationChanged As EventHandler
<System.ComponentModel.Description("Event fired when the value in the ""ProbationStartDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event ProbationStartDateChanged As EventHandler
''' <summary>
''' Removing or renaming any of these events breaks every subscriber that refers to it with
''' AddHandler or Handles, since those names are resolved when the code is compiled.
''' </summary>
<System.ComponentModel.Description("Event fired when the value in the ""ProbationEndDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
Public Event ProbationEndDateChanged As EventHandler

#End Region

#Region " Parent Business Object Properties "

#End Region

#Region " New properties from View "

#End Region

End Class
