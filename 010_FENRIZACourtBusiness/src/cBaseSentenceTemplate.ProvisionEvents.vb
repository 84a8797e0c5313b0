' Declares 24 property-change notifications for a sentence template, one per field: a license
' action code, license suspension details, three money amounts, five numbered and seven special
' sentence provisions, and a drug-trafficking term. Each uses the standard EventHandler signature,
' so subscribers get the sender and EventArgs, not the old or new value, and must read the
' property again. Visual Basic lets only code in the declaring class raise these events with
' RaiseEvent. Subclasses of this MustInherit class cannot fire them directly. Option Strict
' forbids implicit narrowing conversions and late binding here.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseSentenceTemplate
    Inherits FENRIZABaseClassItem

#Region " Field Change Events "

    ''' <summary>
    ''' Description and Category come from System.ComponentModel. Designers and property grids use
    ''' them to show help text and to group all of these events under one heading. They do not
    ''' affect runtime behaviour.
    ''' </summary>
    <Description("Event fired when the value in the ""DLActionCode"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event DLActionCodeChanged As EventHandler

    ''' <summary>
    ''' The license suspension fields each have their own event. A handler that must react to any
    ''' change in the suspension must subscribe to the code, years, months, days and
    ''' received-by-court events separately.
    ''' </summary>
    <Description("Event fired when the value in the ""LicenseSuspendedCode"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event LicenseSuspendedCodeChanged As EventHandler

    ''' <summary>
    ''' Years, months and days are separate fields with separate events. Setting a duration of, say,
    ''' 1 year 6 months could produce two notifications, one per field that changes.
    ''' </summary>
    <Description("Event fired when the value in the ""LicenseSuspendedYears"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event LicenseSuspendedYearsChanged As EventHandler

    <Description("Event fired when the value in the ""LicenseSuspendedMonths"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event LicenseSuspendedMonthsChanged As EventHandler

    <Description("Event fired when the value in the ""LicenseSuspendedDays"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event LicenseSuspendedDaysChanged As EventHandler

    <Description("Event fired when the value in the ""LicenseReceivedByCourt"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event LicenseReceivedByCourtChanged As EventHandler

    ''' <summary>
    ''' The fine, court cost and restitution amounts notify independently. A listener that keeps a
    ''' combined total must handle all three events.
    ''' </summary>
    <Description("Event fired when the value in the ""FineAmount"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event FineAmountChanged As EventHandler

    <Description("Event fired when the value in the ""CourtCostAmount"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event CourtCostAmountChanged As EventHandler

    <Description("Event fired when the value in the ""RestitutionAmount"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event RestitutionAmountChanged As EventHandler

    ''' <summary>
    ''' Each numbered provision slot, 1 through 5, has a distinct event. No single event covers the
    ''' whole set.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceProvision1"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SentenceProvision1Changed As EventHandler

    <Description("Event fired when the value in the ""SentenceProvision2"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SentenceProvision2Changed As EventHandler

    <Description("Event fired when the value in the ""SentenceProvision3"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SentenceProvision3Changed As EventHandler

    <Description("Event fired when the value in the ""SentenceProvision4"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SentenceProvision4Changed As EventHandler

    <Description("Event fired when the value in the ""SentenceProvision5"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SentenceProvision5Changed As EventHandler

    ''' <summary>
    ''' The special provisions run from 1 to 7, two more slots than the ordinary provisions. Each
    ''' slot again has its own event.
    ''' </summary>
    <Description("Event fired when the value in the ""SpecialSentenceProvision1"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SpecialSentenceProvision1Changed As EventHandler

    <Description("Event fired when the value in the ""SpecialSentenceProvision2"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SpecialSentenceProvision2Changed As EventHandler

    <Description("Event fired when the value in the ""SpecialSentenceProvision3"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SpecialSentenceProvision3Changed As EventHandler

    <Description("Event fired when the value in the ""SpecialSentenceProvision4"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SpecialSentenceProvision4Changed As EventHandler

    <Description("Event fired when the value in the ""SpecialSentenceProvision5"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SpecialSentenceProvision5Changed As EventHandler

    <Description("Event fired when the value in the ""SpecialSentenceProvision6"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SpecialSentenceProvision6Changed As EventHandler

    <Description("Event fired when the value in the ""SpecialSentenceProvision7"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event SpecialSentenceProvision7Changed As EventHandler

    ''' <summary>
    ''' The drug-trafficking term is split into years, months and days, like the license suspension.
    ''' Each part raises its own event.
    ''' </summary>
    <Description("Event fired when the value in the ""DrugTraffickingTermYears"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event DrugTraffickingTermYearsChanged As EventHandler

    <Description("Event fired when the value in the ""DrugTraffickingTermMonths"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event DrugTraffickingTermMonthsChanged As EventHandler

    ''' <summary>
    ''' The days component completes the term. A handler that rebuilds the full term should read all
    ''' three properties when any one of them changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DrugTraffickingTermDays"" property changes.")> _
    <Category("Field Change Events")> _
    Public Event DrugTraffickingTermDaysChanged As EventHandler

#End Region

End Class
