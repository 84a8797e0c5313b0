' Declares the change-notification events for the citation import record's arrest, trooper, DUI,
' agency, location and other fields, as one part of the partial, abstract cBaseCitationImport
' class. Every event uses the plain EventHandler signature, so subscribers learn only which object
' changed and must read the property again to get the new value. Each event carries a Description
' and a Category attribute that design-time tools such as a property grid read to label it and
' group it under Field Change Events.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem

#Region " Events "
    ''' <summary>
    ''' Visual Basic allows RaiseEvent only inside the declaring class, so subclasses of this
    ''' MustInherit class cannot raise these events directly; any raising has to go through members
    ''' of cBaseCitationImport itself.
    ''' </summary>
    <Description("Event fired when the value in the ""CriminalCourtAppearanceRequired"" property changes."), Category("Field Change Events")> _
    Public Event CriminalCourtAppearanceRequiredChanged As EventHandler
    <Description("Event fired when the value in the ""InfractionCourtAppearanceRequired"" property changes."), Category("Field Change Events")> _
    Public Event InfractionCourtAppearanceRequiredChanged As EventHandler
    <Description("Event fired when the value in the ""ArrestDeliveredTo"" property changes."), Category("Field Change Events")> _
    Public Event ArrestDeliveredToChanged As EventHandler
    <Description("Event fired when the value in the ""ArrestDeliveredDate"" property changes."), Category("Field Change Events")> _
    Public Event ArrestDeliveredDateChanged As EventHandler
    ''' <summary>
    ''' Each event name is a property name plus Changed, the pattern Windows Forms binding matches
    ''' by name to treat an event as that property's change notice; renaming the event or its
    ''' property breaks that pairing.
    ''' </summary>
    <Description("Event fired when the value in the ""TrooperRank"" property changes."), Category("Field Change Events")> _
    Public Event TrooperRankChanged As EventHandler
    <Description("Event fired when the value in the ""TrooperID"" property changes."), Category("Field Change Events")> _
    Public Event TrooperIDChanged As EventHandler
    <Description("Event fired when the value in the ""TrooperUnit"" property changes."), Category("Field Change Events")> _
    Public Event TrooperUnitChanged As EventHandler
    ''' <summary>
    ''' An event with no subscribers holds Nothing, and Visual Basic's RaiseEvent skips it without
    ''' error, so raising any of these needs no null check.
    ''' </summary>
    <Description("Event fired when the value in the ""DUILicenseSurrendered"" property changes."), Category("Field Change Events")> _
    Public Event DUILicenseSurrenderedChanged As EventHandler
    <Description("Event fired when the value in the ""DUILicenseNotSurrenderedReason"" property changes."), Category("Field Change Events")> _
    Public Event DUILicenseNotSurrenderedReasonChanged As EventHandler
    <Description("Event fired when the value in the ""DUITemporaryPermitEligible"" property changes."), Category("Field Change Events")> _
    Public Event DUITemporaryPermitEligibleChanged As EventHandler
    <Description("Event fired when the value in the ""DUITemporaryPermitNotEligibleReason"" property changes."), Category("Field Change Events")> _
    Public Event DUITemporaryPermitNotEligibleReasonChanged As EventHandler
    <Description("Event fired when the value in the ""DUIBAROffice"" property changes."), Category("Field Change Events")> _
    Public Event DUIBAROfficeChanged As EventHandler
    <Description("Event fired when the value in the ""AggressiveDriver"" property changes."), Category("Field Change Events")> _
    Public Event AggressiveDriverChanged As EventHandler
    <Description("Event fired when the value in the ""CriminalIndicator"" property changes."), Category("Field Change Events")> _
    Public Event CriminalIndicatorChanged As EventHandler
    ''' <summary>
    ''' Handlers get no previous value, so one that needs the old FineAmount must keep its own copy
    ''' from an earlier read.
    ''' </summary>
    <Description("Event fired when the value in the ""FineAmount"" property changes."), Category("Field Change Events")> _
    Public Event FineAmountChanged As EventHandler
    ''' <summary>
    ''' The doubled quotes inside the Description string are Visual Basic's escape for a literal
    ''' quote, so tools show the property name wrapped in quotes.
    ''' </summary>
    <Description("Event fired when the value in the ""ImportErrors"" property changes."), Category("Field Change Events")> _
    Public Event ImportErrorsChanged As EventHandler
    <Description("Event fired when the value in the ""IssueAgencyType"" property changes."), Category("Field Change Events")> _
    Public Event IssueAgencyTypeChanged As EventHandler
    <Description("Event fired when the value in the ""IssueAgencyCode"" property changes."), Category("Field Change Events")> _
    Public Event IssueAgencyCodeChanged As EventHandler
    <Description("Event fired when the value in the ""DayOfWeek"" property changes."), Category("Field Change Events")> _
    Public Event DayOfWeekChanged As EventHandler
    <Description("Event fired when the value in the ""AddressDiffThanDL"" property changes."), Category("Field Change Events")> _
    Public Event AddressDiffThanDLChanged As EventHandler
    <Description("Event fired when the value in the ""Telephone"" property changes."), Category("Field Change Events")> _
    Public Event TelephoneChanged As EventHandler
    <Description("Event fired when the value in the ""DLExpiredYear"" property changes."), Category("Field Change Events")> _
    Public Event DLExpiredYearChanged As EventHandler
    <Description("Event fired when the value in the ""Hwy4Lane"" property changes."), Category("Field Change Events")> _
    Public Event Hwy4LaneChanged As EventHandler
    <Description("Event fired when the value in the ""HwyInterstate"" property changes."), Category("Field Change Events")> _
    Public Event HwyInterstateChanged As EventHandler
    ''' <summary>
    ''' A new field's event follows the same shape as these: one EventHandler event named after the
    ''' property plus Changed, with matching Description and Category attributes, kept inside this
    ''' region.
    ''' </summary>
    <Description("Event fired when the value in the ""Filler"" property changes."), Category("Field Change Events")> _
    Public Event FillerChanged As EventHandler
#End Region

End Class
