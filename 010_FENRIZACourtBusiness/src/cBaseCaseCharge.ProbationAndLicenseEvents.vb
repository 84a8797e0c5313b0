' Declares the change events for the abstract case charge class, one per field, covering probation
' length, community control, driver's license suspension, and the fine and court cost amounts.
' Every event is a plain EventHandler, so it carries only the sender and empty EventArgs; a
' subscriber learns that a field changed but must read the new value from the sender itself. The
' Description and Category attributes let design-time tools list all of these events under one
' "Field Change Events" heading. Because the events are declared in this base class, only code
' inside cBaseCaseCharge can raise them; derived classes cannot call RaiseEvent on them directly.
Imports FENRIZA.BADIWSInterface

Imports System.Data.SqlClient

Imports FENRIZA.Core
Imports FENRIZA.Core.DateMods
Imports FENRIZA.Core.Extensions
Imports FENRIZA.Court.DTO
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Windows
Imports FENRIZA.Windows.Controls

Partial Public MustInherit Class cBaseCaseCharge
  Inherits FENRIZABaseClassItem

  ''' <summary>
  ''' The probation group splits a length into a code plus three separate year, month and day
  ''' events, so a handler that must react to any change in the length has to subscribe to all four.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthCode"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event ProbationLengthCodeChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthYears"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event ProbationLengthYearsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthMonths"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event ProbationLengthMonthsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ProbationLengthDays"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event ProbationLengthDaysChanged As EventHandler
  ''' <summary>
  ''' The OBTS-prefixed events form a separate year, month and day set beside the unprefixed
  ''' probation events, so a handler on ProbationLengthYearsChanged hears nothing from
  ''' OBTSProbationLengthYearsChanged.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSProbationLengthYears"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSProbationLengthYearsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSProbationLengthMonths"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSProbationLengthMonthsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSProbationLengthDays"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSProbationLengthDaysChanged As EventHandler
  ''' <summary>
  ''' Community control has only year, month and day events; unlike the probation group, it has no
  ''' matching code event.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CommunityControlYears"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event CommunityControlYearsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CommunityControlMonths"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event CommunityControlMonthsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CommunityControlDays"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event CommunityControlDaysChanged As EventHandler
  ''' <summary>
  ''' This OBTS set mirrors the community control components one for one and needs its own
  ''' subscriptions.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSCommunityControlYears"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSCommunityControlYearsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSCommunityControlMonths"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSCommunityControlMonthsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSCommunityControlDays"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSCommunityControlDaysChanged As EventHandler
  ''' <summary>
  ''' DLActionCodeChanged is a single event with no year, month or day companions.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""DLActionCode"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event DLActionCodeChanged As EventHandler
  ''' <summary>
  ''' The license suspension group follows the same shape as probation: a code event followed by
  ''' separate year, month and day events.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""LicenseSuspendedCode"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event LicenseSuspendedCodeChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""LicenseSuspendedYears"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event LicenseSuspendedYearsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""LicenseSuspendedMonths"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event LicenseSuspendedMonthsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""LicenseSuspendedDays"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event LicenseSuspendedDaysChanged As EventHandler
  ''' <summary>
  ''' LicenseReceivedByCourtChanged sits among the suspension events but is not part of the year,
  ''' month and day set.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""LicenseReceivedByCourt"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event LicenseReceivedByCourtChanged As EventHandler
  ''' <summary>
  ''' The OBTS license suspension events are independent of the unprefixed suspension events, just
  ''' as the OBTS probation and community control sets are.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSLicenseSuspendedYears"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSLicenseSuspendedYearsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSLicenseSuspendedMonths"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSLicenseSuspendedMonthsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""OBTSLicenseSuspendedDays"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event OBTSLicenseSuspendedDaysChanged As EventHandler
  ''' <summary>
  ''' FineAmount and CourtCostAmount each have their own event, so a handler that keeps a combined
  ''' total must subscribe to both to stay current.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""FineAmount"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event FineAmountChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CourtCostAmount"" property changes."), _
   System.ComponentModel.Category("Field Change Events")> _
  Public Event CourtCostAmountChanged As EventHandler
End Class
