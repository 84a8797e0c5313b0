' Declares one change-notification event for each field of the statute business object, all of the
' plain EventHandler type, as part of the abstract partial class cBaseStatute that inherits
' FENRIZABaseClassItem. Each event has a Category attribute that puts it under a shared heading in
' a property grid, and a Description attribute that names its field. Because these are
' EventHandler events, a subscriber learns which field changed only from which event fired, and
' must read the property itself to get the new value. Under Visual Basic rules, only code inside
' cBaseStatute, in any of its partial files, can use RaiseEvent on these events; derived classes
' cannot raise them directly.
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseStatute
    Inherits FENRIZABaseClassItem

#Region " BMD Business Object Generated Code (6/15/2023 12:00:29 PM)"

    ' WARNING: Do not modify the code or comments in this section - any changes will be overwritten the next time the code is generated.

    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FTAStatuteID"" property changes.")> _
    Public Event FTAStatuteIDChanged As EventHandler
    ''' <summary>
    ''' Doubled quotes inside the Description string produce one literal quote, so the displayed
    ''' text shows the field name in quotes; keep that escaping when copying a line.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FTABondAmount"" property changes.")> _
    Public Event FTABondAmountChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ExcludeFromBCCS"" property changes.")> _
    Public Event ExcludeFromBCCSChanged As EventHandler
    ''' <summary>
    ''' The Category string must match the other events character for character, or a property grid
    ''' shows this event under a separate heading.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""TCATSViolationType"" property changes.")> _
    Public Event TCATSViolationTypeChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""StartEffectiveDate"" property changes.")> _
    Public Event StartEffectiveDateChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""EndEffectiveDate"" property changes.")> _
    Public Event EndEffectiveDateChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""MergeToStatuteID"" property changes.")> _
    Public Event MergeToStatuteIDChanged As EventHandler
    ''' <summary>
    ''' StatuteCategoryID and StatuteCategory2ID each have their own event, so code that must react
    ''' to a change in either category has to subscribe to both.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""StatuteCategoryID"" property changes.")> _
    Public Event StatuteCategoryIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""SRSCategory"" property changes.")> _
    Public Event SRSCategoryChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""StatuteFineGroupID"" property changes.")> _
    Public Event StatuteFineGroupIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""RequireSpeeds"" property changes.")> _
    Public Event RequireSpeedsChanged As EventHandler
    ''' <summary>
    ''' In Visual Basic, RaiseEvent with no handlers attached does nothing, so events that nobody
    ''' watches need no null check before they are raised.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AdditionalCourtCost"" property changes.")> _
    Public Event AdditionalCourtCostChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""JuvenileMinCourtCost"" property changes.")> _
    Public Event JuvenileMinCourtCostChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""JuvenileAdditionalCourtCost"" property changes.")> _
    Public Event JuvenileAdditionalCourtCostChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CivilHearingMinCourtCost"" property changes.")> _
    Public Event CivilHearingMinCourtCostChanged As EventHandler
    ''' <summary>
    ''' Handlers attached to one event run one after another, in the order they were added, on the
    ''' thread that raises the event.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ChargePoints"" property changes.")> _
    Public Event ChargePointsChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DisallowSchoolOverageAmount"" property changes.")> _
    Public Event DisallowSchoolOverageAmountChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CCISViolationType"" property changes.")> _
    Public Event CCISViolationTypeChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""JuvenileServiceFee"" property changes.")> _
    Public Event JuvenileServiceFeeChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""VORRequired"" property changes.")> _
    Public Event VORRequiredChanged As EventHandler
    ''' <summary>
    ''' Renaming or removing any event here breaks, at compile time, every AddHandler statement or
    ''' Handles clause that names it.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ConstructionZoneModifier"" property changes.")> _
    Public Event ConstructionZoneModifierChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""SchoolZoneModifier"" property changes.")> _
    Public Event SchoolZoneModifierChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CCOCSubType"" property changes.")> _
    Public Event CCOCSubTypeChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""StatuteCategory2ID"" property changes.")> _
    Public Event StatuteCategory2IDChanged As EventHandler
    ''' <summary>
    ''' The event's delegate list holds a reference to every attached handler's object, so a
    ''' subscriber that never detaches stays reachable for as long as this statute object does.
    ''' </summary>
    <System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FingerprintRequired"" property changes.")> _
    Public Event FingerprintRequiredChanged As EventHandler

#End Region

End Class
