' Declares the change-notification events of the row object for tblCaseChargeRecommendation, one
' EventHandler event per column, covering supervision, licence restriction, trial, verdict,
' sentencing-school and similar fields. The events hold no state apart from the hidden delegate
' fields that Visual Basic creates for each one. Callers attach handlers, and the class raises the
' events from its own code. Visual Basic allows RaiseEvent only inside the declaring class, and
' this class is MustInherit, so derived row classes cannot raise these events directly. Handlers
' receive only the sender and an empty EventArgs, so a subscriber has to read the property again
' to learn the new value.
Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting.Data

#Region " cBaseCaseChargeRecommendation class: row business object for table: tblCaseChargeRecommendation "

''' -----------------------------------------------------------------------------
''' <summary>
''' The class represents the table business object for tblCaseChargeRecommendation 
''' (tblCaseChargeRecommendation table has no MS_Description Extended Property).
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Partial Public MustInherit Class cBaseCaseChargeRecommendation
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Events: FieldChange, GetField, GetProps, SetProps "

	''' <summary>
	''' Component designers, such as the events view of the property grid, read Description and
	''' Category to show this text and to group every event here under "Field Change Events". The
	''' name follows the PropertyNameChanged pattern. Reflection-based property descriptors pair
	''' such an event with a property of the same name to give change notification in data binding.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""DrugTraffickingTermDays"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event DrugTraffickingTermDaysChanged As EventHandler
	''' <summary>
	''' When no handler is attached, RaiseEvent on this event does nothing, so the raising code
	''' needs no null check.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CostOfSupervisionRate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CostOfSupervisionRateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CountyOfSupervision"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CountyOfSupervisionChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CommunityServiceHours"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CommunityServiceHoursChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""TrialType"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event TrialTypeChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""VerdictTypeCode"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event VerdictTypeCodeChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""AppearanceTypeCode"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event AppearanceTypeCodeChanged As EventHandler
	''' <summary>
	''' DLRestrictedCode and LicenseRestrictedCode each have their own event, so a handler attached
	''' to one is not called when only the other changes.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""DLRestrictedCode"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event DLRestrictedCodeChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""LicenseRestrictedCode"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event LicenseRestrictedCodeChanged As EventHandler
	''' <summary>
	''' Years, months and days of the licence restriction each raise their own event. A handler that
	''' combines them into one duration, for example 1 year, 6 months and 0 days, must subscribe to
	''' all three or it will miss changes to the other parts.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""LicenseRestrictedYears"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event LicenseRestrictedYearsChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""LicenseRestrictedMonths"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event LicenseRestrictedMonthsChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""LicenseRestrictedDays"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event LicenseRestrictedDaysChanged As EventHandler
	''' <summary>
	''' FailureTermDays and FailureTermCreditTimeServed notify separately, so a handler that relates
	''' the two must listen to both events.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""FailureTermDays"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event FailureTermDaysChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""FailureTermCreditTimeServed"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event FailureTermCreditTimeServedChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""GuidelinesWaived"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event GuidelinesWaivedChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""DLReExam"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event DLReExamChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Commitment"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CommitmentChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""FollowedBy"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event FollowedByChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""JudicialWarning"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event JudicialWarningChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""AlternativeCourtSanction"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event AlternativeCourtSanctionChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""NonJudicial"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event NonJudicialChanged As EventHandler
	''' <summary>
	''' The event arguments carry no previous value. A handler that needs the date before the change
	''' has to keep its own copy and compare it when this event fires.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""VerdictDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event VerdictDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""IDISchool"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event IDISchoolChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ChildRestraintSchool"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ChildRestraintSchoolChanged As EventHandler
	''' <summary>
	''' This is the last event in the set. Visual Basic calls its handlers synchronously, in the
	''' order they were attached, on the thread that raises it, so a slow or throwing handler delays
	''' or interrupts the code that changed the value.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""SentencingSchoolHours"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event SentencingSchoolHoursChanged As EventHandler

#End Region
End Class 'cBaseCaseChargeRecommendation 
#End Region 'cBaseCaseChargeRecommendation class
