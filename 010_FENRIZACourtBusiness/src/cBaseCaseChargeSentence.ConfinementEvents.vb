' Declares change-notification events for a sentence record's status, docket, notes and
' confinement-term fields. There is one EventHandler event per field, named after the field with a
' Changed suffix. The Description and Category attributes from System.ComponentModel let designers
' and property grids show each event with its help text, grouped under "Field Change Events". The
' class is MustInherit, so callers reach these events through derived instances. Visual Basic
' allows RaiseEvent only in the declaring class, so a subclass must call a member of this class to
' fire one.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZABaseClassItem

#Region " Business Methods "

    ''' <summary>
    ''' The property name plus Changed is the pattern that component-model property descriptors look
    ''' for. A data binding on a property with the matching name can listen here for value changes.
    ''' </summary>
    <Description("Event fired when the value in the ""SentenceStatusCaseNumber"" property changes."), Category("Field Change Events")> _
    Public Event SentenceStatusCaseNumberChanged As EventHandler
    <Description("Event fired when the value in the ""SentenceStatusChargeCount"" property changes."), Category("Field Change Events")> _
    Public Event SentenceStatusChargeCountChanged As EventHandler
    <Description("Event fired when the value in the ""SentenceNotes"" property changes."), Category("Field Change Events")> _
    Public Event SentenceNotesChanged As EventHandler
    <Description("Event fired when the value in the ""CourtDocketNumber"" property changes."), Category("Field Change Events")> _
    Public Event CourtDocketNumberChanged As EventHandler
    ''' <summary>
    ''' Minimum and maximum codes have separate events, so a handler that watches one bound is not
    ''' called when only the other changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MinConfinementCode"" property changes."), Category("Field Change Events")> _
    Public Event MinConfinementCodeChanged As EventHandler
    <Description("Event fired when the value in the ""MaxConfinementCode"" property changes."), Category("Field Change Events")> _
    Public Event MaxConfinementCodeChanged As EventHandler
    ''' <summary>
    ''' Each term is split into years, months and days, with one event per part. A handler that
    ''' recomputes a whole term from its parts must subscribe to all three, because each part
    ''' reports on its own.
    ''' </summary>
    <Description("Event fired when the value in the ""MinConfinementYears"" property changes."), Category("Field Change Events")> _
    Public Event MinConfinementYearsChanged As EventHandler
    <Description("Event fired when the value in the ""MinConfinementMonths"" property changes."), Category("Field Change Events")> _
    Public Event MinConfinementMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""MinConfinementDays"" property changes."), Category("Field Change Events")> _
    Public Event MinConfinementDaysChanged As EventHandler
    <Description("Event fired when the value in the ""MaxConfinementYears"" property changes."), Category("Field Change Events")> _
    Public Event MaxConfinementYearsChanged As EventHandler
    <Description("Event fired when the value in the ""MaxConfinementMonths"" property changes."), Category("Field Change Events")> _
    Public Event MaxConfinementMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""MaxConfinementDays"" property changes."), Category("Field Change Events")> _
    Public Event MaxConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' The OBTS-prefixed parts form a parallel set of minimum and maximum terms with their own
    ''' events. Listeners on the plain MinConfinement and MaxConfinement parts are not notified of
    ''' OBTS changes, and the reverse also holds.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSMinConfinementYears"" property changes."), Category("Field Change Events")> _
    Public Event OBTSMinConfinementYearsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSMinConfinementMonths"" property changes."), Category("Field Change Events")> _
    Public Event OBTSMinConfinementMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSMinConfinementDays"" property changes."), Category("Field Change Events")> _
    Public Event OBTSMinConfinementDaysChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSMaxConfinementYears"" property changes."), Category("Field Change Events")> _
    Public Event OBTSMaxConfinementYearsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSMaxConfinementMonths"" property changes."), Category("Field Change Events")> _
    Public Event OBTSMaxConfinementMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSMaxConfinementDays"" property changes."), Category("Field Change Events")> _
    Public Event OBTSMaxConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' The confinement type code has its own event, separate from the term parts, so a handler on
    ''' the type learns nothing when a term's length changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ConfinementTypeCode"" property changes."), Category("Field Change Events")> _
    Public Event ConfinementTypeCodeChanged As EventHandler
    ''' <summary>
    ''' The suspended term follows the same years, months and days split, and each part has a
    ''' separate event.
    ''' </summary>
    <Description("Event fired when the value in the ""SuspendConfinementYears"" property changes."), Category("Field Change Events")> _
    Public Event SuspendConfinementYearsChanged As EventHandler
    <Description("Event fired when the value in the ""SuspendConfinementMonths"" property changes."), Category("Field Change Events")> _
    Public Event SuspendConfinementMonthsChanged As EventHandler
    <Description("Event fired when the value in the ""SuspendConfinementDays"" property changes."), Category("Field Change Events")> _
    Public Event SuspendConfinementDaysChanged As EventHandler
    ''' <summary>
    ''' The OBTS suspended parts are again independent of the plain suspended parts, so each set
    ''' needs its own subscriptions.
    ''' </summary>
    <Description("Event fired when the value in the ""OBTSSuspendConfinementYears"" property changes."), Category("Field Change Events")> _
    Public Event OBTSSuspendConfinementYearsChanged As EventHandler
    <Description("Event fired when the value in the ""OBTSSuspendConfinementMonths"" property changes."), Category("Field Change Events")> _
    Public Event OBTSSuspendConfinementMonthsChanged As EventHandler

#End Region

End Class
