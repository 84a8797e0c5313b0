' Declares change-notification events for a set of sentence fields: suspended confinement, credit
' for time served, probation, community control and license-related values. Every event uses the
' plain EventHandler signature, so handlers receive only the sender and an EventArgs and must read
' the new value back from the object. Each declaration carries a Description naming its matching
' property and the shared "Field Change Events" Category, which lets designers and property grids
' group the events together. Because the class is MustInherit, every derived sentence type exposes
' these events, but VB allows RaiseEvent only inside this declaring class.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' The property name inside the Description text is a plain string literal, so renaming the
    ''' property or event does not update it; it must be edited by hand to stay accurate.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSSuspendConfinementDays"" property changes."), Category("Field Change Events")>
    Public Event OBTSSuspendConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' Credit for time served is split into a code plus separate years, months and days, each with
    ''' its own event, so a subscriber watching only the total days will not hear about a change to
    ''' the years or months.
    ''' </summary>
    <Description("Event fired when the value in the ""CreditTimeServedCode"" property changes."), Category("Field Change Events")>
    Public Event CreditTimeServedCodeChanged As EventHandler
    <Description("Event fired when the value in the ""CreditTimeServedYears"" property changes."), Category("Field Change Events")>
    Public Event CreditTimeServedYearsChanged As EventHandler
    <Description("Event fired when the value in the ""CreditTimeServedMonths"" property changes."), Category("Field Change Events")>
    Public Event CreditTimeServedMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""CreditTimeServedDays"" property changes."), Category("Field Change Events")>
    Public Event CreditTimeServedDaysChanged As EventHandler
    ''' <summary>
    ''' OBTS-prefixed fields have events separate from their unprefixed counterparts, and a handler
    ''' on one never fires for the other.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSCreditTimeServedHours"" property changes."), Category("Field Change Events")>
    Public Event OBTSCreditTimeServedHoursChanged As EventHandler
    ''' <summary>
    ''' Probation type and probation length code each get a distinct event, apart from the length
    ''' components that follow.
    ''' </summary>
    <Description("Event fired when the value in the ""ProbationTypeCode"" property changes."), Category("Field Change Events")>
    Public Event ProbationTypeCodeChanged As EventHandler
    <Description("Event fired when the value in the ""ProbationLengthCode"" property changes."), Category("Field Change Events")>
    Public Event ProbationLengthCodeChanged As EventHandler
    <Description("Event fired when the value in the ""ProbationLengthYears"" property changes."), Category("Field Change Events")>
    Public Event ProbationLengthYearsChanged As EventHandler
    <Description("Event fired when the value in the ""ProbationLengthMonths"" property changes."), Category("Field Change Events")>
    Public Event ProbationLengthMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""ProbationLengthDays"" property changes."), Category("Field Change Events")>
    Public Event ProbationLengthDaysChanged As EventHandler
    ''' <summary>
    ''' These three OBTS probation length events run parallel to the unprefixed years, months and
    ''' days above and need separate subscriptions.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSProbationLengthYears"" property changes."), Category("Field Change Events")>
    Public Event OBTSProbationLengthYearsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSProbationLengthMonths"" property changes."), Category("Field Change Events")>
    Public Event OBTSProbationLengthMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSProbationLengthDays"" property changes."), Category("Field Change Events")>
    Public Event OBTSProbationLengthDaysChanged As EventHandler
    ''' <summary>
    ''' Community control uses the same years, months and days split as probation, with a matching
    ''' OBTS triplet after it.
    ''' </summary>
    <Description("Event fired when the value in the ""CommunityControlYears"" property changes."), Category("Field Change Events")>
    Public Event CommunityControlYearsChanged As EventHandler
    <Description("Event fired when the value in the ""CommunityControlMonths"" property changes."), Category("Field Change Events")>
    Public Event CommunityControlMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""CommunityControlDays"" property changes."), Category("Field Change Events")>
    Public Event CommunityControlDaysChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSCommunityControlYears"" property changes."), Category("Field Change Events")>
    Public Event OBTSCommunityControlYearsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSCommunityControlMonths"" property changes."), Category("Field Change Events")>
    Public Event OBTSCommunityControlMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSCommunityControlDays"" property changes."), Category("Field Change Events")>
    Public Event OBTSCommunityControlDaysChanged As EventHandler
    ''' <summary>
    ''' DLActionCode is declared beside the license suspension events, but each one has its own
    ''' handler list.
    ''' </summary>
    <Description("Event fired when the value in the ""DLActionCode"" property changes."), Category("Field Change Events")>
    Public Event DLActionCodeChanged As EventHandler
    <Description("Event fired when the value in the ""LicenseSuspendedCode"" property changes."), Category("Field Change Events")>
    Public Event LicenseSuspendedCodeChanged As EventHandler
    <Description("Event fired when the value in the ""LicenseSuspendedYears"" property changes."), Category("Field Change Events")>
    Public Event LicenseSuspendedYearsChanged As EventHandler
    ''' <summary>
    ''' Only years and months are declared for the license suspension length; there is no days event
    ''' for it among these declarations.
    ''' </summary>
    <Description("Event fired when the value in the ""LicenseSuspendedMonths"" property changes."), Category("Field Change Events")>
    Public Event LicenseSuspendedMonthsChanged As EventHandler

End Class
