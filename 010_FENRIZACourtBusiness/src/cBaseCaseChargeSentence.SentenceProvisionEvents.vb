' Declares change-notification events for one group of sentence fields on the abstract
' charge-sentence class: license suspension counts, the fine, court cost and restitution amounts,
' numbered standard and special sentence provisions, and drug trafficking term parts. Each event
' uses the plain EventHandler signature, so a subscriber receives only the sender and an EventArgs
' and must read the new value back from the object itself. Because Visual Basic allows RaiseEvent
' only inside the declaring class, only code of cBaseCaseChargeSentence, in any of its partial
' files, can raise these events; derived sentence types cannot raise them directly.
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZABaseClassItem

#Region " Public Events "

    ''' <summary>
    ''' Every event here carries a Description and the shared Category "Field Change Events", which
    ''' System.ComponentModel designers read to label and group events in a property grid; the
    ''' doubled quotes inside the string show as single quote marks. The name follows the
    ''' property-name-plus-Changed pattern that Windows Forms data binding looks for, so keep the
    ''' event and property names in step when renaming either.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""LicenseSuspendedDays"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event LicenseSuspendedDaysChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""LicenseReceivedByCourt"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event LicenseReceivedByCourtChanged As EventHandler

    ''' <summary>
    ''' The OBTS suspension period is split into years, months and days, with one event per part, so
    ''' a listener that needs the whole period must subscribe to all three.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""OBTSLicenseSuspendedYears"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event OBTSLicenseSuspendedYearsChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""OBTSLicenseSuspendedMonths"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event OBTSLicenseSuspendedMonthsChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""OBTSLicenseSuspendedDays"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event OBTSLicenseSuspendedDaysChanged As EventHandler

    ''' <summary>
    ''' The fine, court cost and restitution amounts each have their own event with no combined
    ''' event, so a handler that keeps a running total has to subscribe to all three.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""FineAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event FineAmountChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""CourtCostAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CourtCostAmountChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""RestitutionAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event RestitutionAmountChanged As EventHandler

    ''' <summary>
    ''' Each numbered SentenceProvision slot has its own event and there is no single event for the
    ''' set, so a listener that watches every standard provision needs five subscriptions.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SentenceProvision1"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceProvision1Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceProvision2"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceProvision2Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceProvision3"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceProvision3Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceProvision4"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceProvision4Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SentenceProvision5"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SentenceProvision5Changed As EventHandler

    ''' <summary>
    ''' The special provisions use the same one-event-per-slot layout as the standard provisions,
    ''' but run to seven slots instead of five.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision1"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SpecialSentenceProvision1Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision2"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SpecialSentenceProvision2Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision3"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SpecialSentenceProvision3Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision4"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SpecialSentenceProvision4Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision5"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SpecialSentenceProvision5Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision6"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SpecialSentenceProvision6Changed As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""SpecialSentenceProvision7"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SpecialSentenceProvision7Changed As EventHandler

    ''' <summary>
    ''' The drug trafficking term is split into years, months and days in the same way as the
    ''' suspension periods, so a full term needs all three events.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""DrugTraffickingTermYears"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event DrugTraffickingTermYearsChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""DrugTraffickingTermMonths"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event DrugTraffickingTermMonthsChanged As EventHandler

    <System.ComponentModel.Description("Event fired when the value in the ""DrugTraffickingTermDays"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event DrugTraffickingTermDaysChanged As EventHandler

    ''' <summary>
    ''' Within this region, the OBTS drug trafficking term has an event only for its years part.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""OBTSDrugTraffickingTermYears"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event OBTSDrugTraffickingTermYearsChanged As EventHandler

#End Region

End Class
