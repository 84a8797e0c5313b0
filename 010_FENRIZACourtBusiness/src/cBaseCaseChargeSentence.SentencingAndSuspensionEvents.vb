' Declares the change-notification events for the sentencing, disposition, audit and
' driver's-license suspension fields of the abstract case charge sentence item, as one part of the
' partial class. Each event uses the plain EventHandler signature, so subscribers receive only the
' sender and an empty EventArgs and must read the current property value themselves. The
' Description and Category attributes from System.ComponentModel let designers and property grids
' show each event with its text under a shared Field Change Events group.
Imports System.ComponentModel
Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Components.Attributes

Partial Public MustInherit Class cBaseCaseChargeSentence
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

   ''' <summary>
   ''' Visual Basic allows RaiseEvent only inside the declaring class, so code that signals these
   ''' changes must live in a part of cBaseCaseChargeSentence itself; subclasses cannot raise these
   ''' inherited events directly.
   ''' </summary>
   <Description("Event fired when the value in the ""DocketSentencingChangesOnly"" property changes."), Category("Field Change Events")> Public Event DocketSentencingChangesOnlyChanged As EventHandler
   <Description("Event fired when the value in the ""CaseProcessActionID"" property changes."), Category("Field Change Events")> Public Event CaseProcessActionIDChanged As EventHandler
   <Description("Event fired when the value in the ""SentencingJudgeID"" property changes."), Category("Field Change Events")> Public Event SentencingJudgeIDChanged As EventHandler
   <Description("Event fired when the value in the ""Commitment"" property changes."), Category("Field Change Events")> Public Event CommitmentChanged As EventHandler
   <Description("Event fired when the value in the ""FollowedBy"" property changes."), Category("Field Change Events")> Public Event FollowedByChanged As EventHandler
   <Description("Event fired when the value in the ""JudicialWarning"" property changes."), Category("Field Change Events")> Public Event JudicialWarningChanged As EventHandler
   <Description("Event fired when the value in the ""AlternativeCourtSanction"" property changes."), Category("Field Change Events")> Public Event AlternativeCourtSanctionChanged As EventHandler
   <Description("Event fired when the value in the ""NonJudicial"" property changes."), Category("Field Change Events")> Public Event NonJudicialChanged As EventHandler
   <Description("Event fired when the value in the ""VerdictDate"" property changes."), Category("Field Change Events")> Public Event VerdictDateChanged As EventHandler
   <Description("Event fired when the value in the ""IDISchool"" property changes."), Category("Field Change Events")> Public Event IDISchoolChanged As EventHandler
   <Description("Event fired when the value in the ""ChildRestraintSchool"" property changes."), Category("Field Change Events")> Public Event ChildRestraintSchoolChanged As EventHandler
   ''' <summary>
   ''' The creation and modification fields use the same pattern; RaiseEvent on an event with no
   ''' handlers attached does nothing, so raising any of these needs no null check first.
   ''' </summary>
   <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
   <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
   <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
   <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
   <Description("Event fired when the value in the ""DispositionJudgeID"" property changes."), Category("Field Change Events")> Public Event DispositionJudgeIDChanged As EventHandler
   <Description("Event fired when the value in the ""BookingNumber"" property changes."), Category("Field Change Events")> Public Event BookingNumberChanged As EventHandler
   <Description("Event fired when the value in the ""CommunityControlLengthCode"" property changes."), Category("Field Change Events")> Public Event CommunityControlLengthCodeChanged As EventHandler
   <Description("Event fired when the value in the ""ProbationStartDate"" property changes."), Category("Field Change Events")> Public Event ProbationStartDateChanged As EventHandler
   <Description("Event fired when the value in the ""ConfinementStartDate"" property changes."), Category("Field Change Events")> Public Event ConfinementStartDateChanged As EventHandler
   <Description("Event fired when the value in the ""RestitutionAmountSentencing"" property changes."), Category("Field Change Events")> Public Event RestitutionAmountSentencingChanged As EventHandler
   ''' <summary>
   ''' Start and end dates have separate events, so a handler that validates a suspension range
   ''' cannot assume both values are current when only one of the two events arrives.
   ''' </summary>
   <Description("Event fired when the value in the ""DLSuspensionStartDate"" property changes."), Category("Field Change Events")> Public Event DLSuspensionStartDateChanged As EventHandler
   <Description("Event fired when the value in the ""DLSuspensionEndDate"" property changes."), Category("Field Change Events")> Public Event DLSuspensionEndDateChanged As EventHandler
   ''' <summary>
   ''' The modified suspension dates have their own pair of events, distinct from the original
   ''' suspension pair above, so a listener that needs both pairs must subscribe to all four events.
   ''' </summary>
   <Description("Event fired when the value in the ""DLModifySuspensionStartDate"" property changes."), Category("Field Change Events")> Public Event DLModifySuspensionStartDateChanged As EventHandler
   <Description("Event fired when the value in the ""DLModifySuspensionEndDate"" property changes."), Category("Field Change Events")> Public Event DLModifySuspensionEndDateChanged As EventHandler

End Class
