' Declares one public change event per citation-import field, covering the violation fields,
' comments, property damage, injury levels and method of arrest. Each event uses the plain
' EventHandler signature, so a handler receives only the sender and an EventArgs that carries no
' old or new value, and must read the matching property to learn what changed. The Description and
' Category attributes do nothing at run time on their own; designers such as a property grid read
' them to show the text and to group these events under one heading.
Imports System.ComponentModel

Partial Public MustInherit Class cBaseCitationImport : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' Each name is a property name plus "Changed", the pattern that System.ComponentModel's
    ''' reflected property descriptors look for. Where a public property of that base name exists,
    ''' binding code can hook per-property change notification through these events without any
    ''' extra interface.
    ''' </summary>
    <Description("Event fired when the value in the ""ViolationCarelessDriving"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationCarelessDrivingChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationDevice"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationDeviceChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationROW"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationROWChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationLane"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationLaneChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationPassing"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationPassingChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationChildRestraint"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationChildRestraintChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationDUI"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationDUIChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationSeatbelt"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationSeatbeltChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationEquipment"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationEquipmentChanged As EventHandler
    ''' <summary>
    ''' ViolationTagExpired and its Less and More variants each have their own event, so a
    ''' subscriber to one is not notified when only another of the three changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ViolationTagExpired"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationTagExpiredChanged As EventHandler

    <Description("Event fired when the value in the ""ViolationTagExpiredLess"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationTagExpiredLessChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationTagExpiredMore"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationTagExpiredMoreChanged As EventHandler

    <Description("Event fired when the value in the ""ViolationInsurance"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationInsuranceChanged As EventHandler

    ''' <summary>
    ''' These follow the same three-way split as the tag events, so a handler must subscribe to each
    ''' of them separately.
    ''' </summary>
    <Description("Event fired when the value in the ""ViolationDLExpired"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationDLExpiredChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationDLExpiredLess"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationDLExpiredLessChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationDLExpiredMore"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationDLExpiredMoreChanged As EventHandler

    <Description("Event fired when the value in the ""ViolationNoDL"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationNoDLChanged As EventHandler
    <Description("Event fired when the value in the ""ViolationSuspendedDL"" property changes.")>
    <Category("Field Change Events")>
    Public Event ViolationSuspendedDLChanged As EventHandler

    ''' <summary>
    ''' Every event here uses the same "Field Change Events" category string, and the string must
    ''' match exactly. A new event declared with a different string would show under a separate
    ''' group in a designer.
    ''' </summary>
    <Description("Event fired when the value in the ""OtherComments"" property changes.")>
    <Category("Field Change Events")>
    Public Event OtherCommentsChanged As EventHandler

    ''' <summary>
    ''' PropertyDamage and PropertyDamageAmount raise separate events, so a listener tracking the
    ''' amount is not told when only PropertyDamage changes.
    ''' </summary>
    <Description("Event fired when the value in the ""PropertyDamage"" property changes.")>
    <Category("Field Change Events")>
    Public Event PropertyDamageChanged As EventHandler
    <Description("Event fired when the value in the ""PropertyDamageAmount"" property changes.")>
    <Category("Field Change Events")>
    Public Event PropertyDamageAmountChanged As EventHandler
    ''' <summary>
    ''' The three injury events are independent of each other. Nothing in these declarations links
    ''' them or sets an order among them.
    ''' </summary>
    <Description("Event fired when the value in the ""Injury"" property changes.")>
    <Category("Field Change Events")>
    Public Event InjuryChanged As EventHandler
    <Description("Event fired when the value in the ""SeriousInjury"" property changes.")>
    <Category("Field Change Events")>
    Public Event SeriousInjuryChanged As EventHandler
    <Description("Event fired when the value in the ""FatalInjury"" property changes.")>
    <Category("Field Change Events")>
    Public Event FatalInjuryChanged As EventHandler
    ''' <summary>
    ''' A new field follows the pattern used throughout: a Description naming the property in
    ''' doubled quotes, the shared Category, and a Public Event of type EventHandler named after the
    ''' property.
    ''' </summary>
    <Description("Event fired when the value in the ""MethodOfArrest"" property changes.")>
    <Category("Field Change Events")>
    Public Event MethodOfArrestChanged As EventHandler

End Class
