' Declares change-notification events for the citation's violation, crash, arrest and court
' fields, each a plain EventHandler grouped under "Field Change Events" for designers and property
' grids. Because the class is partial, these events belong to the same type as the other
' cBaseCitation parts, so any of those parts can raise them with RaiseEvent. Derived classes
' cannot raise them directly, since a Visual Basic event can only be raised inside its declaring
' class. Handlers get only the sender and EventArgs, with no old or new value, so they must read
' current field state from the sender.
#Region " Imports "

Imports System
Imports System.Data.SqlClient
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#End Region

Partial Public MustInherit Class cBaseCitation
    Inherits FENRIZABaseClassItem

#Region " Property Change Events "

    ''' <summary>
    ''' Each event is named as the field name plus "Changed", the pattern component-model data
    ''' binding uses to find a value-changed event for a property of the same name. Renaming one
    ''' without the other breaks that match.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationSeatbelt"" property changes.")> _
    Public Event ViolationSeatbeltChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationEquipment"" property changes.")> _
    Public Event ViolationEquipmentChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationTagExpired"" property changes.")> _
    Public Event ViolationTagExpiredChanged As EventHandler

    ''' <summary>
    ''' The Less and More variants have events of their own, so a subscriber that needs every
    ''' tag-expiry change must attach to all three.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationTagExpiredLess"" property changes.")> _
    Public Event ViolationTagExpiredLessChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationTagExpiredMore"" property changes.")> _
    Public Event ViolationTagExpiredMoreChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationInsurance"" property changes.")> _
    Public Event ViolationInsuranceChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationDLExpired"" property changes.")> _
    Public Event ViolationDLExpiredChanged As EventHandler

    ''' <summary>
    ''' As with the tag events, the DL expiry flags raise separate events, so listen to each of the
    ''' three to follow all of them.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationDLExpiredLess"" property changes.")> _
    Public Event ViolationDLExpiredLessChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationDLExpiredMore"" property changes.")> _
    Public Event ViolationDLExpiredMoreChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationNoDL"" property changes.")> _
    Public Event ViolationNoDLChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ViolationSuspendedDL"" property changes.")> _
    Public Event ViolationSuspendedDLChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""OtherComments"" property changes.")> _
    Public Event OtherCommentsChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""FLDLEdit"" property changes.")> _
    Public Event FLDLEditChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""StatuteID"" property changes.")> _
    Public Event StatuteIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""Crash"" property changes.")> _
    Public Event CrashChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""PropertyDamage"" property changes.")> _
    Public Event PropertyDamageChanged As EventHandler

    ''' <summary>
    ''' The amount has its own event apart from PropertyDamageChanged, so a handler must subscribe
    ''' to both to see every change to either field.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""PropertyDamageAmount"" property changes.")> _
    Public Event PropertyDamageAmountChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""Injury"" property changes.")> _
    Public Event InjuryChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""SeriousInjury"" property changes.")> _
    Public Event SeriousInjuryChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""FatalInjury"" property changes.")> _
    Public Event FatalInjuryChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""MethodOfArrest"" property changes.")> _
    Public Event MethodOfArrestChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CriminalCourtAppearanceRequired"" property changes.")> _
    Public Event CriminalCourtAppearanceRequiredChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""InfractionCourtAppearanceRequired"" property changes.")> _
    Public Event InfractionCourtAppearanceRequiredChanged As EventHandler

    ''' <summary>
    ''' Only EventArgs is passed, so a CourtDateChanged handler can read the new date from the
    ''' sender but cannot learn what the earlier date was.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CourtDate"" property changes.")> _
    Public Event CourtDateChanged As EventHandler

    ''' <summary>
    ''' RaiseEvent with no subscribers does nothing in Visual Basic, so code in this class can raise
    ''' any of these events without first checking for handlers.
    ''' </summary>
    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ArrestDeliveredTo"" property changes.")> _
    Public Event ArrestDeliveredToChanged As EventHandler

#End Region

End Class
