' Declares one public change-notification event for each listed court-type setting on this
' abstract base class, each typed as the plain EventHandler delegate. Each event follows the
' PropertyNameChanged pattern, which Windows Forms data binding treats as the change notice for
' the matching property. Every event carries the same designer Category, so a property grid shows
' them as one group. Raising them must happen inside cBaseCourtType itself, since Visual Basic
' does not let a derived class such as cCourtType use RaiseEvent on an event declared in its base.
Imports System.ComponentModel
Imports FENRIZA.Core
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

#Region "Generated Class cBaseCourtType"

''' <summary>
''' The base class from which the class cCourtType should inherit. 
''' </summary>
''' <remarks>
''' This class is generated automatically. All source code here will be replaced each 
''' time the autocode templates are run.  Any modifications to functionality or additional 
''' functionality should be added to the inheriting class cCourtType.
''' </remarks>
Partial Public MustInherit Class cBaseCourtType
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region "Event - AllowCancelNewCase"

    ''' <summary>
    ''' The Category and Description attributes affect only designers and property grids, not
    ''' runtime behaviour; in the Description text the doubled quotes are escapes, so the pane shows
    ''' the property name in quotes, for example "AllowCancelNewCase".
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AllowCancelNewCase"" property changes.")> _
    Public Event AllowCancelNewCaseChanged As EventHandler

#End Region


#Region "Event - AllowDispsOnCaseReOpenClose"

    ''' <summary>
    ''' EventHandler passes only the sender and an empty EventArgs, so a handler gets no old or new
    ''' value and must read AllowDispsOnCaseReOpenClose from the sender itself.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AllowDispsOnCaseReOpenClose"" property changes.")> _
    Public Event AllowDispsOnCaseReOpenCloseChanged As EventHandler

#End Region


#Region "Event - AllowDispsOnNullPros"

    ''' <summary>
    ''' Handlers run in the order they were added, and adding the same handler twice makes it run
    ''' twice on each change.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AllowDispsOnNullPros"" property changes.")> _
    Public Event AllowDispsOnNullProsChanged As EventHandler

#End Region


#Region "Event - AllowEditForTransferredCase"

    ''' <summary>
    ''' If a handler throws, the handlers after it do not run and the exception goes back to the
    ''' code that raised the event.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AllowEditForTransferredCase"" property changes.")> _
    Public Event AllowEditForTransferredCaseChanged As EventHandler

#End Region


#Region "Event - AllowSRSCategoryOnCaseReopen"

    ''' <summary>
    ''' Being Public, any holder of the object can AddHandler, and the subscription keeps the
    ''' handler's owner reachable for as long as this object lives, until RemoveHandler is called.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AllowSRSCategoryOnCaseReopen"" property changes.")> _
    Public Event AllowSRSCategoryOnCaseReopenChanged As EventHandler

#End Region


#Region "Event - ExcludeFromBCCS"

    ''' <summary>
    ''' Calling RemoveHandler with a handler that was never added does nothing and raises no error.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ExcludeFromBCCS"" property changes.")> _
    Public Event ExcludeFromBCCSChanged As EventHandler

#End Region


#Region "Event - GarnishmentCheckAccountID"

    ''' <summary>
    ''' Binding code finds this event by name, so renaming GarnishmentCheckAccountID without
    ''' renaming the event would break its change notices.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""GarnishmentCheckAccountID"" property changes.")> _
    Public Event GarnishmentCheckAccountIDChanged As EventHandler

#End Region


#Region "Event - UseArrestNameAsDisplayName"

    ''' <summary>
    ''' The shared Category value groups this event with the others in the same property-grid
    ''' section.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""UseArrestNameAsDisplayName"" property changes.")> _
    Public Event UseArrestNameAsDisplayNameChanged As EventHandler

#End Region


#Region "Event - AutoAssignCollectionAgency"

    ''' <summary>
    ''' The Description text is the only hint a designer user sees, so it must keep naming the
    ''' matching property.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AutoAssignCollectionAgency"" property changes.")> _
    Public Event AutoAssignCollectionAgencyChanged As EventHandler

#End Region


#Region "Event - AutomaticallyAddAffadavitFeeWhenSchoolElected"

    ''' <summary>
    ''' The property name is kept here exactly as written, and the event name has to match it letter
    ''' for letter for name-based binding.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AutomaticallyAddAffadavitFeeWhenSchoolElected"" property changes.")> _
    Public Event AutomaticallyAddAffadavitFeeWhenSchoolElectedChanged As EventHandler

#End Region


#Region "Event - BCCSAllowPartialPayment"

    ''' <summary>
    ''' If nothing has subscribed, raising this event has no effect.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""BCCSAllowPartialPayment"" property changes.")> _
    Public Event BCCSAllowPartialPaymentChanged As EventHandler

#End Region


#Region "Event - CCISCaseMatrixType"

    ''' <summary>
    ''' A derived class that needs to react should subscribe with AddHandler instead of trying to
    ''' raise the event.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CCISCaseMatrixType"" property changes.")> _
    Public Event CCISCaseMatrixTypeChanged As EventHandler

#End Region


#Region "Event - CloseCaseIfChargesDisposed"

    ''' <summary>
    ''' Handlers get no details of what changed, so they must read the current value from the
    ''' sender.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""CloseCaseIfChargesDisposed"" property changes.")> _
    Public Event CloseCaseIfChargesDisposedChanged As EventHandler

#End Region


#Region "Event - DefaultInitialChargeStatus"

    ''' <summary>
    ''' Same pattern as the others: EventHandler with an empty EventArgs.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""DefaultInitialChargeStatus"" property changes.")> _
    Public Event DefaultInitialChargeStatusChanged As EventHandler

#End Region


#Region "Event - AddSchoolEvent"

    ''' <summary>
    ''' The event name is the property name plus Changed, which here gives AddSchoolEventChanged.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AddSchoolEvent"" property changes.")> _
    Public Event AddSchoolEventChanged As EventHandler

#End Region


#Region "Event - DefaultPaymentLocation"

    ''' <summary>
    ''' Binding listens for this name when it watches the DefaultPaymentLocation property.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""DefaultPaymentLocation"" property changes.")> _
    Public Event DefaultPaymentLocationChanged As EventHandler

#End Region


#Region "Event - DontSendToRedaction"

    ''' <summary>
    ''' Handlers run one after another on the thread that raised the event.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""DontSendToRedaction"" property changes.")> _
    Public Event DontSendToRedactionChanged As EventHandler

#End Region


#Region "Event - FirstDefendantIdentifier"

    ''' <summary>
    ''' No value is passed along, so the sender is the only route to the new
    ''' FirstDefendantIdentifier.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""FirstDefendantIdentifier"" property changes.")> _
    Public Event FirstDefendantIdentifierChanged As EventHandler

#End Region


#Region "Event - OCROnly"

    ''' <summary>
    ''' It appears in the same designer group as every other event here.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""OCROnly"" property changes.")> _
    Public Event OCROnlyChanged As EventHandler

#End Region


#Region "Event - PurgeDeleteImages"

    ''' <summary>
    ''' Each handler that is added counts separately, so a duplicate subscription means a duplicate
    ''' call.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""PurgeDeleteImages"" property changes.")> _
    Public Event PurgeDeleteImagesChanged As EventHandler

#End Region


#Region "Event - RecalculateFeeDueDate"

    ''' <summary>
    ''' An exception in a handler stops the rest of the handler list.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""RecalculateFeeDueDate"" property changes.")> _
    Public Event RecalculateFeeDueDateChanged As EventHandler

#End Region


#Region "Event - UpdateOnArrestDateCaseOpenDate"

    ''' <summary>
    ''' The name must track the property name for name-based binding to work.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""UpdateOnArrestDateCaseOpenDate"" property changes.")> _
    Public Event UpdateOnArrestDateCaseOpenDateChanged As EventHandler

#End Region


#Region "Event - AddFeesAtDisposition"

    ''' <summary>
    ''' Only code within cBaseCourtType can raise this event.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""AddFeesAtDisposition"" property changes.")> _
    Public Event AddFeesAtDispositionChanged As EventHandler

#End Region


#Region "Event - ShowMugShotOnWeb"

    ''' <summary>
    ''' This last event follows the same rules: EventHandler signature, the shared Category and a
    ''' quoted property name in its Description.
    ''' </summary>
    <Category("Field Change Events")> _
    <Description("Event fired when the value in the ""ShowMugShotOnWeb"" property changes.")> _
    Public Event ShowMugShotOnWebChanged As EventHandler

#End Region


End Class

#End Region
