' Declares change-notification events for the sentence template's fields: notes, minimum and
' maximum confinement, confinement type, suspended time, credit for time served, probation and
' community control. Each event uses the plain EventHandler signature, so a handler receives only
' the sender and EventArgs.Empty-style arguments, and must read the current value back from the
' object itself. The Description and Category attributes come from System.ComponentModel and let a
' property grid or designer show and group these events.
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public MustInherit Class cBaseSentenceTemplate
        Inherits SharedRemoting.FENRIZABaseClassItem

#Region " Members "

        ''' <summary>
        ''' The name follows the PropertyNameChanged pattern that Windows Forms data binding looks
        ''' for on a matching property. Renaming an event, or the property it tracks, can silently
        ''' stop bound controls from refreshing.
        ''' </summary>
        <Description("Event fired when the value in the ""SentenceNotes"" property changes."), Category("Field Change Events")>
        Public Event SentenceNotesChanged As EventHandler

        ''' <summary>
        ''' The minimum and maximum codes have separate events, so a listener that checks the pair
        ''' together has to subscribe to both.
        ''' </summary>
        <Description("Event fired when the value in the ""MinConfinementCode"" property changes."), Category("Field Change Events")>
        Public Event MinConfinementCodeChanged As EventHandler

        <Description("Event fired when the value in the ""MaxConfinementCode"" property changes."), Category("Field Change Events")>
        Public Event MaxConfinementCodeChanged As EventHandler

        ''' <summary>
        ''' Each duration is split into years, months and days, and each part has its own event.
        ''' Changing a term from 1 year to 18 months can therefore raise up to three events, one per
        ''' part, rather than a single one.
        ''' </summary>
        <Description("Event fired when the value in the ""MinConfinementYears"" property changes."), Category("Field Change Events")>
        Public Event MinConfinementYearsChanged As EventHandler

        <Description("Event fired when the value in the ""MinConfinementMonths"" property changes."), Category("Field Change Events")>
        Public Event MinConfinementMonthsChanged As EventHandler

        <Description("Event fired when the value in the ""MinConfinementDays"" property changes."), Category("Field Change Events")>
        Public Event MinConfinementDaysChanged As EventHandler

        <Description("Event fired when the value in the ""MaxConfinementYears"" property changes."), Category("Field Change Events")>
        Public Event MaxConfinementYearsChanged As EventHandler

        <Description("Event fired when the value in the ""MaxConfinementMonths"" property changes."), Category("Field Change Events")>
        Public Event MaxConfinementMonthsChanged As EventHandler

        <Description("Event fired when the value in the ""MaxConfinementDays"" property changes."), Category("Field Change Events")>
        Public Event MaxConfinementDaysChanged As EventHandler

        <Description("Event fired when the value in the ""ConfinementTypeCode"" property changes."), Category("Field Change Events")>
        Public Event ConfinementTypeCodeChanged As EventHandler

        ''' <summary>
        ''' The suspended portion has its own years, months and days events, separate from the
        ''' minimum and maximum confinement events above.
        ''' </summary>
        <Description("Event fired when the value in the ""SuspendConfinementYears"" property changes."), Category("Field Change Events")>
        Public Event SuspendConfinementYearsChanged As EventHandler

        <Description("Event fired when the value in the ""SuspendConfinementMonths"" property changes."), Category("Field Change Events")>
        Public Event SuspendConfinementMonthsChanged As EventHandler

        <Description("Event fired when the value in the ""SuspendConfinementDays"" property changes."), Category("Field Change Events")>
        Public Event SuspendConfinementDaysChanged As EventHandler

        ''' <summary>
        ''' Credit for time served pairs a code event with its own years, months and days events,
        ''' following the same pattern as confinement.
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
        ''' Probation type, length code and length parts each raise their own event, so code that
        ''' depends on the whole probation term must listen to all five.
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
        ''' The template holds a reference to every subscribed handler, so a long-lived template
        ''' keeps subscribers alive until they remove their handlers.
        ''' </summary>
        <Description("Event fired when the value in the ""CommunityControlYears"" property changes."), Category("Field Change Events")>
        Public Event CommunityControlYearsChanged As EventHandler

        <Description("Event fired when the value in the ""CommunityControlMonths"" property changes."), Category("Field Change Events")>
        Public Event CommunityControlMonthsChanged As EventHandler

        <Description("Event fired when the value in the ""CommunityControlDays"" property changes."), Category("Field Change Events")>
        Public Event CommunityControlDaysChanged As EventHandler

#End Region

End Class
