' Declares one change-notification event for each licence, monetary, sentence-provision and
' drug-trafficking-term field of the abstract charge recommendation class; this part of the
' partial class holds no logic. Each event is a plain EventHandler, so it carries only the sender
' and an EventArgs, and a handler must read the new value back from the matching property. The
' Category and Description attributes from System.ComponentModel let design-time tools such as a
' PropertyGrid group and describe these events. Because VB only allows RaiseEvent inside the
' declaring class, derived classes cannot raise these events directly and must call a member of
' this class to do so.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseChargeRecommendation
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Properties "

    ''' <summary>
    ''' Every event in this region uses the same "Field Change Events" category, so designer tools
    ''' list them under one heading; a new field event should reuse that exact category string to
    ''' appear with them.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CommunityControlDays"" property changes.")> _
    Public Event CommunityControlDaysChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""DLActionCode"" property changes.")> _
    Public Event DLActionCodeChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""LicenseSuspendedCode"" property changes.")> _
    Public Event LicenseSuspendedCodeChanged As EventHandler

    ''' <summary>
    ''' The suspension length is split across three separate fields (years, months and days), each
    ''' with its own event, so changing two parts raises two separate notifications rather than one
    ''' combined one.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""LicenseSuspendedYears"" property changes.")> _
    Public Event LicenseSuspendedYearsChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""LicenseSuspendedMonths"" property changes.")> _
    Public Event LicenseSuspendedMonthsChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""LicenseSuspendedDays"" property changes.")> _
    Public Event LicenseSuspendedDaysChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""LicenseReceivedByCourt"" property changes.")> _
    Public Event LicenseReceivedByCourtChanged As EventHandler

    ''' <summary>
    ''' The fine, court-cost and restitution amounts are independent fields, so listening to one of
    ''' these events does not report changes to the other two.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""FineAmount"" property changes.")> _
    Public Event FineAmountChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CourtCostAmount"" property changes.")> _
    Public Event CourtCostAmountChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RestitutionAmount"" property changes.")> _
    Public Event RestitutionAmountChanged As EventHandler

    ''' <summary>
    ''' The numbered provisions are separate fields with one event each rather than a collection;
    ''' adding a sixth provision means declaring a new event alongside these.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SentenceProvision1"" property changes.")> _
    Public Event SentenceProvision1Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SentenceProvision2"" property changes.")> _
    Public Event SentenceProvision2Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SentenceProvision3"" property changes.")> _
    Public Event SentenceProvision3Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SentenceProvision4"" property changes.")> _
    Public Event SentenceProvision4Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SentenceProvision5"" property changes.")> _
    Public Event SentenceProvision5Changed As EventHandler

    ''' <summary>
    ''' The special provisions run from 1 to 7, unlike the five ordinary provisions above, and each
    ''' slot has its own event.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SpecialSentenceProvision1"" property changes.")> _
    Public Event SpecialSentenceProvision1Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SpecialSentenceProvision2"" property changes.")> _
    Public Event SpecialSentenceProvision2Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SpecialSentenceProvision3"" property changes.")> _
    Public Event SpecialSentenceProvision3Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SpecialSentenceProvision4"" property changes.")> _
    Public Event SpecialSentenceProvision4Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SpecialSentenceProvision5"" property changes.")> _
    Public Event SpecialSentenceProvision5Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SpecialSentenceProvision6"" property changes.")> _
    Public Event SpecialSentenceProvision6Changed As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SpecialSentenceProvision7"" property changes.")> _
    Public Event SpecialSentenceProvision7Changed As EventHandler

    ''' <summary>
    ''' The drug-trafficking term is held as years and months only, with no days field, so a change
    ''' to the term can raise either of these two events.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""DrugTraffickingTermYears"" property changes.")> _
    Public Event DrugTraffickingTermYearsChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""DrugTraffickingTermMonths"" property changes.")> _
    Public Event DrugTraffickingTermMonthsChanged As EventHandler

#End Region

End Class
