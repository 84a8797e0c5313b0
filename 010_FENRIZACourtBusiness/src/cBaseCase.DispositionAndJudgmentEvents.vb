' Declares change-notification events on the abstract case class, one per case field, covering
' reopening, speedy-trial waiver, collections, transfers, disposition, judgment recording and
' foreclosure. Each uses the plain EventHandler delegate, so a subscriber learns only which case
' object sent it and must read the property to get the new value. The Description and Category
' attributes come from System.ComponentModel, which is why it is imported, and supply the text and
' grouping designer tools such as a property grid show. Under VB rules, only code inside cBaseCase
' can RaiseEvent these; derived classes cannot raise them directly.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCase
	Inherits FENRIZABaseClassItem

#Region "Field Change Events"

	''' <summary>
	''' Doubled quotes inside the Description string are VB's escape for a literal quote, and the
	''' trailing underscore continues the attribute onto the event line it decorates. The property
	''' name is plain text here, so renaming a property means editing this string by hand.
	''' </summary>
	<Description("Event fired when the value in the ""ActiveProcess"" property changes."), Category("Field Change Events")> _
	Public Event ActiveProcessChanged As EventHandler
	<Description("Event fired when the value in the ""CustodyLocationCode"" property changes."), Category("Field Change Events")> _
	Public Event CustodyLocationCodeChanged As EventHandler
	<Description("Event fired when the value in the ""ReOpenDate"" property changes."), Category("Field Change Events")> _
	Public Event ReOpenDateChanged As EventHandler
	<Description("Event fired when the value in the ""ReOpenReason"" property changes."), Category("Field Change Events")> _
	Public Event ReOpenReasonChanged As EventHandler
	<Description("Event fired when the value in the ""ReOpenCloseDate"" property changes."), Category("Field Change Events")> _
	Public Event ReOpenCloseDateChanged As EventHandler
	<Description("Event fired when the value in the ""WaiveSpeedyTrial"" property changes."), Category("Field Change Events")> _
	Public Event WaiveSpeedyTrialChanged As EventHandler
	''' <summary>
	''' EventHandler carries no previous value, so a handler that needs the old collection date or
	''' amount must keep its own copy.
	''' </summary>
	<Description("Event fired when the value in the ""SentToCollectionDate"" property changes."), Category("Field Change Events")> _
	Public Event SentToCollectionDateChanged As EventHandler
	<Description("Event fired when the value in the ""SentToCollectionAmount"" property changes."), Category("Field Change Events")> _
	Public Event SentToCollectionAmountChanged As EventHandler
	<Description("Event fired when the value in the ""PIACallDate"" property changes."), Category("Field Change Events")> _
	Public Event PIACallDateChanged As EventHandler
	<Description("Event fired when the value in the ""PIAFormsSentDate"" property changes."), Category("Field Change Events")> _
	Public Event PIAFormsSentDateChanged As EventHandler
	''' <summary>
	''' Related fields each get their own event, so a handler that cares about a transfer as a whole
	''' has to subscribe to both the case-ID and date events.
	''' </summary>
	<Description("Event fired when the value in the ""TransferredToCaseID"" property changes."), Category("Field Change Events")> _
	Public Event TransferredToCaseIDChanged As EventHandler
	<Description("Event fired when the value in the ""TransferredDate"" property changes."), Category("Field Change Events")> _
	Public Event TransferredDateChanged As EventHandler
	<Description("Event fired when the value in the ""SchoolElection"" property changes."), Category("Field Change Events")> _
	Public Event SchoolElectionChanged As EventHandler
	''' <summary>
	''' The disposition code, date and judge are likewise separate notifications rather than one
	''' combined event.
	''' </summary>
	<Description("Event fired when the value in the ""DispositionCode"" property changes."), Category("Field Change Events")> _
	Public Event DispositionCodeChanged As EventHandler
	<Description("Event fired when the value in the ""DispositionDate"" property changes."), Category("Field Change Events")> _
	Public Event DispositionDateChanged As EventHandler
	<Description("Event fired when the value in the ""DispositionJudgeID"" property changes."), Category("Field Change Events")> _
	Public Event DispositionJudgeIDChanged As EventHandler
	<Description("Event fired when the value in the ""ClaimAmount"" property changes."), Category("Field Change Events")> _
	Public Event ClaimAmountChanged As EventHandler
	''' <summary>
	''' A new field event should follow this same pattern. Keeping the Category text exactly "Field
	''' Change Events" keeps it grouped with the others in designer views.
	''' </summary>
	<Description("Event fired when the value in the ""JudgmentAmount"" property changes."), Category("Field Change Events")> _
	Public Event JudgmentAmountChanged As EventHandler
	<Description("Event fired when the value in the ""JudgmentDate"" property changes."), Category("Field Change Events")> _
	Public Event JudgmentDateChanged As EventHandler
	<Description("Event fired when the value in the ""JudgmentCode"" property changes."), Category("Field Change Events")> _
	Public Event JudgmentCodeChanged As EventHandler
	<Description("Event fired when the value in the ""JudgmentBookNumber"" property changes."), Category("Field Change Events")> _
	Public Event JudgmentBookNumberChanged As EventHandler
	<Description("Event fired when the value in the ""JudgmentPageNumber"" property changes."), Category("Field Change Events")> _
	Public Event JudgmentPageNumberChanged As EventHandler
	<Description("Event fired when the value in the ""JudgmentClerkFileNumber"" property changes."), Category("Field Change Events")> _
	Public Event JudgmentClerkFileNumberChanged As EventHandler
	''' <summary>
	''' These last two events use the same EventHandler signature, so one handler method can be
	''' attached to several of them at once.
	''' </summary>
	<Description("Event fired when the value in the ""TitleIssueDate"" property changes."), Category("Field Change Events")> _
	Public Event TitleIssueDateChanged As EventHandler
	<Description("Event fired when the value in the ""ForeclosureSaleDate"" property changes."), Category("Field Change Events")> _
	Public Event ForeclosureSaleDateChanged As EventHandler

#End Region

End Class
