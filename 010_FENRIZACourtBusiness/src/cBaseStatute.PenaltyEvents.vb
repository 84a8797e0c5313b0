Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Query
Imports FENRIZA.SharedRemoting.Sql

Partial Public MustInherit Class cBaseStatute
    Inherits FENRIZABaseClassItem

''' <summary>
''' Each event's name must stay the property name followed by "Changed" and keep the
''' EventHandler type, because Windows Forms data binding finds change notifications by that
''' pattern; renaming one stops bound controls from refreshing for that property.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ServiceFee"" property changes.")> _
Public Event ServiceFeeChanged As EventHandler

''' <summary>
''' The Category attribute groups all of these events under a single "Field Change Events" heading
''' in a designer's event list, and Description supplies that list's help text; neither attribute
''' changes what happens at run time.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ProratedFineBasedOn"" property changes.")> _
Public Event ProratedFineBasedOnChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ProratedFineString"" property changes.")> _
Public Event ProratedFineStringChanged As EventHandler

''' <summary>
''' The doubled quotes inside each Description string are Visual Basic's escape for a single literal
''' quote, so the designer shows the property name in quotes.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FineRequirementType"" property changes.")> _
Public Event FineRequirementTypeChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AllowSchool"" property changes.")> _
Public Event AllowSchoolChanged As EventHandler

''' <summary>
''' Visual Basic allows RaiseEvent only inside the declaring class, so a class that inherits this
''' MustInherit base cannot raise these events itself; any code that raises them has to live in
''' cBaseStatute.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""SchoolFineDiscount"" property changes.")> _
Public Event SchoolFineDiscountChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CourtCostFeeID"" property changes.")> _
Public Event CourtCostFeeIDChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CaseEventRequired"" property changes.")> _
Public Event CaseEventRequiredChanged As EventHandler

''' <summary>
''' Each event uses the EventHandler type, so a handler receives only the sender and an EventArgs.
''' No old or new value is passed, so a handler that needs the value must read the property back
''' from the sender.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""SendToTCATS"" property changes.")> _
Public Event SendToTCATSChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ViolationGroup"" property changes.")> _
Public Event ViolationGroupChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ComplaintVerbiage"" property changes.")> _
Public Event ComplaintVerbiageChanged As EventHandler

''' <summary>
''' If an event has no subscribers, RaiseEvent does nothing, so an unhandled event adds no work
''' beyond the check.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AllowedOffenseActivity"" property changes.")> _
Public Event AllowedOffenseActivityChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""AllowedDrugType"" property changes.")> _
Public Event AllowedDrugTypeChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""MinAgeRequired"" property changes.")> _
Public Event MinAgeRequiredChanged As EventHandler

''' <summary>
''' Each event is multicast: several handlers may attach to one event, and they run one after
''' another, in the order they were added, on the thread that raises the event.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""MinBondAmount"" property changes.")> _
Public Event MinBondAmountChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DefaultBondReleaseOptions"" property changes.")> _
Public Event DefaultBondReleaseOptionsChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""FDLECode"" property changes.")> _
Public Event FDLECodeChanged As EventHandler

''' <summary>
''' An AddHandler on one of these events makes this object hold a reference to the handler's owner.
''' A statute object that outlives a form keeps that form reachable until a matching RemoveHandler
''' runs.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""MinConfinementLength"" property changes.")> _
Public Event MinConfinementLengthChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""MaxConfinementLength"" property changes.")> _
Public Event MaxConfinementLengthChanged As EventHandler

''' <summary>
''' These bookkeeping fields follow the same pattern as the others, so a control bound to one of
''' them is notified in the same way.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
Public Event CreateByUserIDChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
Public Event CreateDateChanged As EventHandler

''' <summary>
''' A field declared WithEvents of this type can attach to any of these events with a Handles
''' clause, instead of calling AddHandler explicitly.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
Public Event ModifyByUserIDChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
Public Event ModifyDateChanged As EventHandler

<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DrugRelated"" property changes.")> _
Public Event DrugRelatedChanged As EventHandler

''' <summary>
''' When copying a neighboring declaration to add an event, update the Description text as well,
''' because nothing checks that text against the event or property name.
''' </summary>
<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""WeaponsRelated"" property changes.")> _
Public Event WeaponsRelatedChanged As EventHandler

End Class
