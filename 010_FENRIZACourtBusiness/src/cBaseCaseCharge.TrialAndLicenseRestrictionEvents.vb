' Declares the change-notification events for a court case charge's trial, verdict, appearance,
' driver license restriction, failure term, docketing and sentencing fields, as one part of the
' partial base class. Each event pairs with a property of the same name minus the Changed suffix.
' The Description and Category attributes let a designer or property grid list all of these events
' together under one heading. Handlers use the plain EventHandler signature, so they learn only
' that a value changed and must read the property themselves to get the new value.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' The property name inside each Description string is a literal the compiler does not check,
    ''' so renaming a property means editing its quoted name here as well as the event name.
    ''' </summary>
    <Description("Event fired when the value in the ""DefendantAttorneyID"" property changes."), Category("Field Change Events")>
    Public Event DefendantAttorneyIDChanged As EventHandler
    <Description("Event fired when the value in the ""TrialType"" property changes."), Category("Field Change Events")>
    Public Event TrialTypeChanged As EventHandler
    <Description("Event fired when the value in the ""VerdictTypeCode"" property changes."), Category("Field Change Events")>
    Public Event VerdictTypeCodeChanged As EventHandler
    <Description("Event fired when the value in the ""AppearanceTypeCode"" property changes."), Category("Field Change Events")>
    Public Event AppearanceTypeCodeChanged As EventHandler
    <Description("Event fired when the value in the ""DLRestrictedCode"" property changes."), Category("Field Change Events")>
    Public Event DLRestrictedCodeChanged As EventHandler
    <Description("Event fired when the value in the ""LicenseRestrictedCode"" property changes."), Category("Field Change Events")>
    Public Event LicenseRestrictedCodeChanged As EventHandler
    ''' <summary>
    ''' The restriction period is split into years, months and days, each with its own event, so a
    ''' listener that tracks the whole period must subscribe to all three.
    ''' </summary>
    <Description("Event fired when the value in the ""LicenseRestrictedYears"" property changes."), Category("Field Change Events")>
    Public Event LicenseRestrictedYearsChanged As EventHandler
    <Description("Event fired when the value in the ""LicenseRestrictedMonths"" property changes."), Category("Field Change Events")>
    Public Event LicenseRestrictedMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""LicenseRestrictedDays"" property changes."), Category("Field Change Events")>
    Public Event LicenseRestrictedDaysChanged As EventHandler
    ''' <summary>
    ''' The OBTS-prefixed trio mirrors the license restriction trio with separate events, so
    ''' subscribing to one set does not report changes to the other.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSLicenseRestrictedYears"" property changes."), Category("Field Change Events")>
    Public Event OBTSLicenseRestrictedYearsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSLicenseRestrictedMonths"" property changes."), Category("Field Change Events")>
    Public Event OBTSLicenseRestrictedMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSLicenseRestrictedDays"" property changes."), Category("Field Change Events")>
    Public Event OBTSLicenseRestrictedDaysChanged As EventHandler
    ''' <summary>
    ''' The failure term days and the credit for time served raise separate events, so a listener
    ''' that recomputes a term from both values needs both handlers.
    ''' </summary>
    <Description("Event fired when the value in the ""FailureTermDays"" property changes."), Category("Field Change Events")>
    Public Event FailureTermDaysChanged As EventHandler
    <Description("Event fired when the value in the ""FailureTermCreditTimeServed"" property changes."), Category("Field Change Events")>
    Public Event FailureTermCreditTimeServedChanged As EventHandler
    <Description("Event fired when the value in the ""GuidelinesWaived"" property changes."), Category("Field Change Events")>
    Public Event GuidelinesWaivedChanged As EventHandler
    <Description("Event fired when the value in the ""DLReExam"" property changes."), Category("Field Change Events")>
    Public Event DLReExamChanged As EventHandler
    <Description("Event fired when the value in the ""IsDocketed"" property changes."), Category("Field Change Events")>
    Public Event IsDocketedChanged As EventHandler
    <Description("Event fired when the value in the ""DocketSentencingChangesOnly"" property changes."), Category("Field Change Events")>
    Public Event DocketSentencingChangesOnlyChanged As EventHandler
    ''' <summary>
    ''' The sentencing-related events from here to the end share the same Field Change Events
    ''' category, so a property grid shows them alongside the trial and license events rather than
    ''' in a separate group.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseProcessActionID"" property changes."), Category("Field Change Events")>
    Public Event CaseProcessActionIDChanged As EventHandler
    <Description("Event fired when the value in the ""SentencingJudgeID"" property changes."), Category("Field Change Events")>
    Public Event SentencingJudgeIDChanged As EventHandler
    <Description("Event fired when the value in the ""Commitment"" property changes."), Category("Field Change Events")>
    Public Event CommitmentChanged As EventHandler
    <Description("Event fired when the value in the ""FollowedBy"" property changes."), Category("Field Change Events")>
    Public Event FollowedByChanged As EventHandler
    <Description("Event fired when the value in the ""JudicialWarning"" property changes."), Category("Field Change Events")>
    Public Event JudicialWarningChanged As EventHandler
    <Description("Event fired when the value in the ""AlternativeCourtSanction"" property changes."), Category("Field Change Events")>
    Public Event AlternativeCourtSanctionChanged As EventHandler
    <Description("Event fired when the value in the ""NonJudicial"" property changes."), Category("Field Change Events")>
    Public Event NonJudicialChanged As EventHandler

End Class
