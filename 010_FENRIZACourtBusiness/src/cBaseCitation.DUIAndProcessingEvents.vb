' Declares the change-notification events for the citation's DUI, officer, fine, status, document,
' batch, checkout, completion and TCATS fields in this part of the partial cBaseCitation class.
' Every event uses the plain EventHandler delegate, so subscribers learn only that a field changed
' and must read the current value from the sender. Each declaration carries System.ComponentModel
' Description and Category attributes, which designers and property grids read to show a tooltip
' and to group these events under one Field Change Events heading. System is imported so
' EventHandler needs no qualification.
Imports System
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCitation
    Inherits FENRIZABaseClassItem

#Region "Properties and Variables"

#Region "Field Change Events"
    ''' <summary>
    ''' The doubled quotes inside the string are VB's escape for a single quote character, so the
    ''' displayed text wraps the property name in quotes; when renaming an event, keep the name in
    ''' this text matching the event's prefix.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ArrestDeliveredDate"" property changes."), _
     System.ComponentModel.Category("Field Change Events")> _
    Public Event ArrestDeliveredDateChanged As EventHandler
    ''' <summary>
    ''' Declaring an event As EventHandler lets VB generate the backing delegate, and a RaiseEvent
    ''' with no subscribers attached does nothing, so raising code needs no null check.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""OfficerID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event OfficerIDChanged As EventHandler
    ''' <summary>
    ''' VB allows RaiseEvent only inside the class that declares the event, so classes inheriting
    ''' from this MustInherit base can handle these events but cannot raise them directly.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""DUIRefused"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event DUIRefusedChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""DUILicenseSurrendered"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event DUILicenseSurrenderedChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""DUILicenseNotSurrenderedReason"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event DUILicenseNotSurrenderedReasonChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""DUITemporaryPermitEligible"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event DUITemporaryPermitEligibleChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""DUITemporaryPermitNotEligibleReason"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event DUITemporaryPermitNotEligibleReasonChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""DUIBAROffice"" property changes."), _
        System.ComponentModel.Category("Field Change Events")> _
    Public Event DUIBAROfficeChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""AggressiveDriver"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event AggressiveDriverChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CriminalIndicator"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CriminalIndicatorChanged As EventHandler
    ''' <summary>
    ''' Windows Forms data binding treats an event named after a property plus Changed as that
    ''' property's change notification, so renaming either the event or the matching property
    ''' silently breaks that link for bound controls.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FineAmount"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event FineAmountChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""OfficerInformation"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event OfficerInformationChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Status"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event StatusChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""DocumentID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event DocumentIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""BatchID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event BatchIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FHPID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event FHPIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CompleteDate"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CompleteDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CompleteByUserID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CompleteByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CheckOutDate"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CheckOutDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CheckOutByUserID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event CheckOutByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""TCATSLastID"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event TCATSLastIDChanged As EventHandler
    ''' <summary>
    ''' TCATSErrors and TCATSHasErrors each have their own event, so a handler that cares about both
    ''' must subscribe to each one separately.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""TCATSErrors"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event TCATSErrorsChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""TCATSHasErrors"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event TCATSHasErrorsChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""TCATSFlag"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event TCATSFlagChanged As EventHandler
    ''' <summary>
    ''' The Category text must match the other declarations exactly, since property grids group
    ''' members by string equality; a typo here would place this event under a heading of its own.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""TCATSDisposition"" property changes."), _
         System.ComponentModel.Category("Field Change Events")> _
    Public Event TCATSDispositionChanged As EventHandler
#End Region

#End Region

End Class
