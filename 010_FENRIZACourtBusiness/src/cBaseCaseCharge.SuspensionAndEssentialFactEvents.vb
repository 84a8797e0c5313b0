' Declares the change-notification events for one group of fields of the abstract case-charge
' class. The group covers confinement, attorney waiver, mandate, bond amounts, points,
' driver-license suspension and modification, essential facts with their IDs, probation, and
' prosecutor deferment. Each event is a plain EventHandler tagged with a Description and the
' shared "Field Change Events" category from System.ComponentModel, so designers and property
' grids that read those attributes list the events together. Visual Basic lets only the declaring
' class use RaiseEvent, so these events can be raised only from code inside cBaseCaseCharge,
' including its other partial parts, and not from subclasses.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem

#Region " Events - F I E L D   C H A N G E S "

    ''' <summary>
    ''' Every event here uses the same Category string, so a misspelling on any one of them would
    ''' move that event into a separate group in a property grid.
    ''' </summary>
    <Description("Event fired when the value in the ""ConfinementStartDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event ConfinementStartDateChanged As EventHandler

    <Description("Event fired when the value in the ""WaivedAttorney"" property changes.")>
    <Category("Field Change Events")>
    Public Event WaivedAttorneyChanged As EventHandler

    <Description("Event fired when the value in the ""MandateDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event MandateDateChanged As EventHandler

    ''' <summary>
    ''' The appeal bond and the amended bond amounts each have their own event, so a listener that
    ''' tracks both amounts needs two subscriptions.
    ''' </summary>
    <Description("Event fired when the value in the ""AppealBondAmount"" property changes.")>
    <Category("Field Change Events")>
    Public Event AppealBondAmountChanged As EventHandler

    <Description("Event fired when the value in the ""AmendedBondAmount"" property changes.")>
    <Category("Field Change Events")>
    Public Event AmendedBondAmountChanged As EventHandler

    <Description("Event fired when the value in the ""DirectFiling"" property changes.")>
    <Category("Field Change Events")>
    Public Event DirectFilingChanged As EventHandler

    <Description("Event fired when the value in the ""RestitutionAmountSentencing"" property changes.")>
    <Category("Field Change Events")>
    Public Event RestitutionAmountSentencingChanged As EventHandler

    <Description("Event fired when the value in the ""ComplaintNumber"" property changes.")>
    <Category("Field Change Events")>
    Public Event ComplaintNumberChanged As EventHandler

    <Description("Event fired when the value in the ""ChargePoints"" property changes.")>
    <Category("Field Change Events")>
    Public Event ChargePointsChanged As EventHandler

    ''' <summary>
    ''' The suspension start and end dates are separate events, so a handler that checks the whole
    ''' date range must subscribe to both.
    ''' </summary>
    <Description("Event fired when the value in the ""DLSuspensionStartDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event DLSuspensionStartDateChanged As EventHandler

    <Description("Event fired when the value in the ""DLSuspensionEndDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event DLSuspensionEndDateChanged As EventHandler

    ''' <summary>
    ''' The modified suspension dates get their own pair of events, apart from the original
    ''' suspension pair above, so handlers for the original dates do not see these.
    ''' </summary>
    <Description("Event fired when the value in the ""DLModifySuspensionStartDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event DLModifySuspensionStartDateChanged As EventHandler

    <Description("Event fired when the value in the ""DLModifySuspensionEndDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event DLModifySuspensionEndDateChanged As EventHandler

    <Description("Event fired when the value in the ""DLModificationCode"" property changes.")>
    <Category("Field Change Events")>
    Public Event DLModificationCodeChanged As EventHandler

    <Description("Event fired when the value in the ""CourtStatuteModifiedReason"" property changes.")>
    <Category("Field Change Events")>
    Public Event CourtStatuteModifiedReasonChanged As EventHandler

    ''' <summary>
    ''' Each essential-facts text has a matching ID event further down, so a listener that watches a
    ''' fact and its identifier must handle both events.
    ''' </summary>
    <Description("Event fired when the value in the ""InitialEssentialFacts"" property changes.")>
    <Category("Field Change Events")>
    Public Event InitialEssentialFactsChanged As EventHandler

    <Description("Event fired when the value in the ""ProsecutorEssentialFacts"" property changes.")>
    <Category("Field Change Events")>
    Public Event ProsecutorEssentialFactsChanged As EventHandler

    <Description("Event fired when the value in the ""CourtEssentialFacts"" property changes.")>
    <Category("Field Change Events")>
    Public Event CourtEssentialFactsChanged As EventHandler

    <Description("Event fired when the value in the ""InitialEssentialFactID"" property changes.")>
    <Category("Field Change Events")>
    Public Event InitialEssentialFactIDChanged As EventHandler

    <Description("Event fired when the value in the ""ProsecutorEssentialFactID"" property changes.")>
    <Category("Field Change Events")>
    Public Event ProsecutorEssentialFactIDChanged As EventHandler

    <Description("Event fired when the value in the ""CourtEssentialFactID"" property changes.")>
    <Category("Field Change Events")>
    Public Event CourtEssentialFactIDChanged As EventHandler

    <Description("Event fired when the value in the ""ProbationEndDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event ProbationEndDateChanged As EventHandler

    ''' <summary>
    ''' The deferment status and its end date are separate events, so code that reacts to the
    ''' deferment as a whole must subscribe to both.
    ''' </summary>
    <Description("Event fired when the value in the ""ProsecutorDefermentStatus"" property changes.")>
    <Category("Field Change Events")>
    Public Event ProsecutorDefermentStatusChanged As EventHandler

    <Description("Event fired when the value in the ""ProsecutorDefermentEndDate"" property changes.")>
    <Category("Field Change Events")>
    Public Event ProsecutorDefermentEndDateChanged As EventHandler

    ''' <summary>
    ''' EventHandler carries only the sender and EventArgs, so a listener that needs the current
    ''' value reads it from the sender cast to cBaseCaseCharge.
    ''' </summary>
    <Description("Event fired when the value in the ""TextField1"" property changes.")>
    <Category("Field Change Events")>
    Public Event TextField1Changed As EventHandler

#End Region

End Class
