' Declares public change-notification events on the abstract case-charge class, one for each named
' value: restitution, sentence provisions, drug trafficking terms, supervision, community service
' and an attorney identifier. Nothing here raises them, so the class code that raises them decides
' when subscribers hear of a change. Every declaration uses the plain EventHandler signature. A
' subscriber therefore gets only the sender and an empty EventArgs, and must read the current
' value from the sender itself. The System.ComponentModel attributes give each event a description
' and group them all under one heading in design-time tools such as a property grid.
Option Compare Binary
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' In VB, RaiseEvent does nothing when no handler is attached, so raising code needs no null
    ''' check. A handler added with AddHandler stays referenced by this object until RemoveHandler
    ''' is called. The doubled quotes in the description produce literal quote marks around the
    ''' property name.
    ''' </summary>
    <Description("Event fired when the value in the ""RestitutionAmount"" property changes."), Category("Field Change Events")>
    Public Event RestitutionAmountChanged As EventHandler
    ''' <summary>
    ''' Each numbered provision slot has its own event. A listener that cares about any of the five
    ''' slots must subscribe to each one separately.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceProvision1"" property changes."), Category("Field Change Events")>
    Public Event SentenceProvision1Changed As EventHandler
    <Description("Event fired when the value in the ""SentenceProvision2"" property changes."), Category("Field Change Events")>
    Public Event SentenceProvision2Changed As EventHandler
    <Description("Event fired when the value in the ""SentenceProvision3"" property changes."), Category("Field Change Events")>
    Public Event SentenceProvision3Changed As EventHandler
    <Description("Event fired when the value in the ""SentenceProvision4"" property changes."), Category("Field Change Events")>
    Public Event SentenceProvision4Changed As EventHandler
    <Description("Event fired when the value in the ""SentenceProvision5"" property changes."), Category("Field Change Events")>
    Public Event SentenceProvision5Changed As EventHandler
    ''' <summary>
    ''' The special provisions follow the same pattern as the ordinary ones, with seven separate
    ''' events. Subscribing to the ordinary provision events gives no notice of changes here.
    ''' </summary>
    <Description("Event fired when the value in the ""SpecialSentenceProvision1"" property changes."), Category("Field Change Events")>
    Public Event SpecialSentenceProvision1Changed As EventHandler
    <Description("Event fired when the value in the ""SpecialSentenceProvision2"" property changes."), Category("Field Change Events")>
    Public Event SpecialSentenceProvision2Changed As EventHandler
    <Description("Event fired when the value in the ""SpecialSentenceProvision3"" property changes."), Category("Field Change Events")>
    Public Event SpecialSentenceProvision3Changed As EventHandler
    <Description("Event fired when the value in the ""SpecialSentenceProvision4"" property changes."), Category("Field Change Events")>
    Public Event SpecialSentenceProvision4Changed As EventHandler
    <Description("Event fired when the value in the ""SpecialSentenceProvision5"" property changes."), Category("Field Change Events")>
    Public Event SpecialSentenceProvision5Changed As EventHandler
    <Description("Event fired when the value in the ""SpecialSentenceProvision6"" property changes."), Category("Field Change Events")>
    Public Event SpecialSentenceProvision6Changed As EventHandler
    <Description("Event fired when the value in the ""SpecialSentenceProvision7"" property changes."), Category("Field Change Events")>
    Public Event SpecialSentenceProvision7Changed As EventHandler
    ''' <summary>
    ''' Years, months and days each have their own event. A handler for one part is not given the
    ''' other two, so it must read them from the sender to rebuild the whole term.
    ''' </summary>
    <Description("Event fired when the value in the ""DrugTraffickingTermYears"" property changes."), Category("Field Change Events")>
    Public Event DrugTraffickingTermYearsChanged As EventHandler
    <Description("Event fired when the value in the ""DrugTraffickingTermMonths"" property changes."), Category("Field Change Events")>
    Public Event DrugTraffickingTermMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""DrugTraffickingTermDays"" property changes."), Category("Field Change Events")>
    Public Event DrugTraffickingTermDaysChanged As EventHandler
    ''' <summary>
    ''' This set of three term events is separate from the preceding three, so a handler attached to
    ''' one set never hears changes to the other.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSDrugTraffickingTermYears"" property changes."), Category("Field Change Events")>
    Public Event OBTSDrugTraffickingTermYearsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSDrugTraffickingTermMonths"" property changes."), Category("Field Change Events")>
    Public Event OBTSDrugTraffickingTermMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSDrugTraffickingTermDays"" property changes."), Category("Field Change Events")>
    Public Event OBTSDrugTraffickingTermDaysChanged As EventHandler
    ''' <summary>
    ''' The Category text must match character for character for tools to group this event with the
    ''' others. That is why the same string is repeated on every declaration.
    ''' </summary>
    <Description("Event fired when the value in the ""CostOfSupervisionRate"" property changes."), Category("Field Change Events")>
    Public Event CostOfSupervisionRateChanged As EventHandler
    <Description("Event fired when the value in the ""CountyOfSupervision"" property changes."), Category("Field Change Events")>
    Public Event CountyOfSupervisionChanged As EventHandler
    <Description("Event fired when the value in the ""CommunityServiceHours"" property changes."), Category("Field Change Events")>
    Public Event CommunityServiceHoursChanged As EventHandler
    ''' <summary>
    ''' The handler gets no previous identifier. Code that needs the old value has to cache it
    ''' before the change happens.
    ''' </summary>
    <Description("Event fired when the value in the ""RestitutionID"" property changes."), Category("Field Change Events")>
    Public Event RestitutionIDChanged As EventHandler
    <Description("Event fired when the value in the ""PlaintiffAttorneyID"" property changes."), Category("Field Change Events")>
    Public Event PlaintiffAttorneyIDChanged As EventHandler

End Class
