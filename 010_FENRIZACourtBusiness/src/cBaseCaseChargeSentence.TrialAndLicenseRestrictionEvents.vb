Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseChargeSentence
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "OBTSDrugTraffickingTermMonths" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""OBTSDrugTraffickingTermMonths"" property changes."), Category("Field Change Events")> _
	Public Event OBTSDrugTraffickingTermMonthsChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "OBTSDrugTraffickingTermDays" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""OBTSDrugTraffickingTermDays"" property changes."), Category("Field Change Events")> _
	Public Event OBTSDrugTraffickingTermDaysChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "CostOfSupervisionRate" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CostOfSupervisionRate"" property changes."), Category("Field Change Events")> _
	Public Event CostOfSupervisionRateChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "CountyOfSupervision" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CountyOfSupervision"" property changes."), Category("Field Change Events")> _
	Public Event CountyOfSupervisionChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "CommunityServiceHours" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""CommunityServiceHours"" property changes."), Category("Field Change Events")> _
	Public Event CommunityServiceHoursChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "RestitutionID" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""RestitutionID"" property changes."), Category("Field Change Events")> _
	Public Event RestitutionIDChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "PlaintiffAttorneyID" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""PlaintiffAttorneyID"" property changes."), Category("Field Change Events")> _
	Public Event PlaintiffAttorneyIDChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "DefendantAttorneyID" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""DefendantAttorneyID"" property changes."), Category("Field Change Events")> _
	Public Event DefendantAttorneyIDChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "TrialType" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""TrialType"" property changes."), Category("Field Change Events")> _
	Public Event TrialTypeChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "VerdictTypeCode" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""VerdictTypeCode"" property changes."), Category("Field Change Events")> _
	Public Event VerdictTypeCodeChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "AppearanceTypeCode" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""AppearanceTypeCode"" property changes."), Category("Field Change Events")> _
	Public Event AppearanceTypeCodeChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "DLRestrictedCode" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""DLRestrictedCode"" property changes."), Category("Field Change Events")> _
	Public Event DLRestrictedCodeChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "LicenseRestrictedCode" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""LicenseRestrictedCode"" property changes."), Category("Field Change Events")> _
	Public Event LicenseRestrictedCodeChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "LicenseRestrictedYears" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""LicenseRestrictedYears"" property changes."), Category("Field Change Events")> _
	Public Event LicenseRestrictedYearsChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "LicenseRestrictedMonths" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""LicenseRestrictedMonths"" property changes."), Category("Field Change Events")> _
	Public Event LicenseRestrictedMonthsChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "LicenseRestrictedDays" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""LicenseRestrictedDays"" property changes."), Category("Field Change Events")> _
	Public Event LicenseRestrictedDaysChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "OBTSLicenseRestrictedYears" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""OBTSLicenseRestrictedYears"" property changes."), Category("Field Change Events")> _
	Public Event OBTSLicenseRestrictedYearsChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "OBTSLicenseRestrictedMonths" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""OBTSLicenseRestrictedMonths"" property changes."), Category("Field Change Events")> _
	Public Event OBTSLicenseRestrictedMonthsChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "OBTSLicenseRestrictedDays" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""OBTSLicenseRestrictedDays"" property changes."), Category("Field Change Events")> _
	Public Event OBTSLicenseRestrictedDaysChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "FailureTermDays" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""FailureTermDays"" property changes."), Category("Field Change Events")> _
	Public Event FailureTermDaysChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "FailureTermCreditTimeServed" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""FailureTermCreditTimeServed"" property changes."), Category("Field Change Events")> _
	Public Event FailureTermCreditTimeServedChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "GuidelinesWaived" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""GuidelinesWaived"" property changes."), Category("Field Change Events")> _
	Public Event GuidelinesWaivedChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "DLReExam" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""DLReExam"" property changes."), Category("Field Change Events")> _
	Public Event DLReExamChanged As EventHandler

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Occurs when the value in the "IsDocketed" property changes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	<Description("Event fired when the value in the ""IsDocketed"" property changes."), Category("Field Change Events")> _
	Public Event IsDocketedChanged As EventHandler


End Class
