' Declares change-notification events for the estate, fee, consolidation, retention, purge,
' marriage and dissolution fields of the abstract case class, one event per property. Each event
' uses the plain EventHandler signature and carries Description and Category attributes from
' System.ComponentModel, which designers and property grids read. Visual Basic only allows
' RaiseEvent inside the class that declares the event, so derived case classes cannot raise these
' events themselves and must go through members of cBaseCase.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Imports FENRIZA.Court.DataAccess

Partial Public MustInherit Class cBaseCase
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region "Field Change Events"

	''' <summary>
	''' The doubled quotes in the Description string produce literal quote marks around the property
	''' name. Every event here repeats the same Category text, and that shared text is what groups
	''' them together in a property grid, so any change to it must be made in all of them.
	''' </summary>
	<Description("Event fired when the value in the ""DocStamps"" property changes."), _
	 Category("Field Change Events")> _
	Public Event DocStampsChanged As EventHandler

	<Description("Event fired when the value in the ""SaleFeePaid"" property changes."), _
	 Category("Field Change Events")> _
	Public Event SaleFeePaidChanged As EventHandler

	<Description("Event fired when the value in the ""ProofOfPublication"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ProofOfPublicationChanged As EventHandler

	''' <summary>
	''' EventHandler passes only the sender and an EventArgs, so a handler learns that EstateAmount
	''' changed but must read the new value back from the sender, and the previous value is not
	''' supplied.
	''' </summary>
	<Description("Event fired when the value in the ""EstateAmount"" property changes."), _
	 Category("Field Change Events")> _
	Public Event EstateAmountChanged As EventHandler

	<Description("Event fired when the value in the ""Jury"" property changes."), _
	 Category("Field Change Events")> _
	Public Event JuryChanged As EventHandler

	<Description("Event fired when the value in the ""Contested"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ContestedChanged As EventHandler

	<Description("Event fired when the value in the ""LettersOfAdministrationDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event LettersOfAdministrationDateChanged As EventHandler

	<Description("Event fired when the value in the ""ServiceOfProcess"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ServiceOfProcessChanged As EventHandler

	<Description("Event fired when the value in the ""AttorneyFees"" property changes."), _
	 Category("Field Change Events")> _
	Public Event AttorneyFeesChanged As EventHandler

	<Description("Event fired when the value in the ""Interest"" property changes."), _
	 Category("Field Change Events")> _
	Public Event InterestChanged As EventHandler

	<Description("Event fired when the value in the ""Remark"" property changes."), _
	 Category("Field Change Events")> _
	Public Event RemarkChanged As EventHandler

	''' <summary>
	''' .NET data binding treats an event named as a property name followed by Changed as that
	''' property's change notification, so renaming ConsolidatedToCaseID or this event on its own
	''' breaks that link.
	''' </summary>
	<Description("Event fired when the value in the ""ConsolidatedToCaseID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ConsolidatedToCaseIDChanged As EventHandler

	<Description("Event fired when the value in the ""ConsolidatedDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ConsolidatedDateChanged As EventHandler

	<Description("Event fired when the value in the ""NeedToDisburseFunds"" property changes."), _
	 Category("Field Change Events")> _
	Public Event NeedToDisburseFundsChanged As EventHandler

	<Description("Event fired when the value in the ""RetentionDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event RetentionDateChanged As EventHandler

	<Description("Event fired when the value in the ""PurgeID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event PurgeIDChanged As EventHandler

	<Description("Event fired when the value in the ""PurgeDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event PurgeDateChanged As EventHandler

	<Description("Event fired when the value in the ""PurgeDocumentationComplete"" property changes."), _
	 Category("Field Change Events")> _
	Public Event PurgeDocumentationCompleteChanged As EventHandler

	''' <summary>
	''' Events are tied to their properties only by name, so a property without a matching event of
	''' this form gets no change notification through this pattern.
	''' </summary>
	<Description("Event fired when the value in the ""MarriageWifeMaidenName"" property changes."), _
	 Category("Field Change Events")> _
	Public Event MarriageWifeMaidenNameChanged As EventHandler

	<Description("Event fired when the value in the ""MarriageCounty"" property changes."), _
	 Category("Field Change Events")> _
	Public Event MarriageCountyChanged As EventHandler

	<Description("Event fired when the value in the ""MarriageStateCode"" property changes."), _
	 Category("Field Change Events")> _
	Public Event MarriageStateCodeChanged As EventHandler

	<Description("Event fired when the value in the ""MarriageDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event MarriageDateChanged As EventHandler

	<Description("Event fired when the value in the ""DissolutionNumLivingChildren"" property changes."), _
	 Category("Field Change Events")> _
	Public Event DissolutionNumLivingChildrenChanged As EventHandler

	<Description("Event fired when the value in the ""DissolutionNumChildrenUnder18"" property changes."), _
	 Category("Field Change Events")> _
	Public Event DissolutionNumChildrenUnder18Changed As EventHandler

	''' <summary>
	''' WifeCounty has its own event, separate from MarriageCountyChanged, so a handler watching one
	''' county field is not notified when the other changes.
	''' </summary>
	<Description("Event fired when the value in the ""WifeCounty"" property changes."), _
	 Category("Field Change Events")> _
	Public Event WifeCountyChanged As EventHandler

#End Region

End Class
