' Declares the change-notification events for the fields of an abstract citation import record,
' with one System.EventHandler event per property. Each event carries Description and Category
' attributes, so designers and property grids list it under "Field Change Events" with readable
' text. In VB, RaiseEvent works only inside the declaring class, so these events can be raised
' only by code in cBaseCitationImport or its other partial parts. Classes that inherit this
' MustInherit class can subscribe to them but cannot raise them. Handlers receive a plain
' EventArgs, so a subscriber must read the property again to get its new value.
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCitationImport
   Inherits FENRIZABaseClassItem

   ''' <summary>
   ''' The &lt;Property&gt;Changed naming is the pattern Windows Forms data binding uses to pair an
   ''' event with its property, so renaming an event or its property separately would stop bound
   ''' controls from refreshing on change.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""CaseNumber"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event CaseNumberChanged As System.EventHandler

   ''' <summary>
   ''' The doubled quotes escape a quote inside a VB string literal, so the shown description reads
   ''' with single quotes around the property name.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""CreatePendingCase"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event CreatePendingCaseChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""CheckDigit"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event CheckDigitChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""StateStatuteNum"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event StateStatuteNumChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""JurisdictionNumber"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event JurisdictionNumberChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""RawImportData"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event RawImportDataChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""UpdateType"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event UpdateTypeChanged As System.EventHandler

   ''' <summary>
   ''' ReadyToProcess and UnableToProcessReason each have their own event, so a subscriber that
   ''' watches both values needs a handler on each event.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""ReadyToProcess"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event ReadyToProcessChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""UnableToProcessReason"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event UnableToProcessReasonChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""ParkingMeterNumber"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event ParkingMeterNumberChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""PullPartyInfoFromTag"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event PullPartyInfoFromTagChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""Comments"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event CommentsChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""ViolationCode"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event ViolationCodeChanged As System.EventHandler

   ''' <summary>
   ''' The creation and modification fields below each get an independent event, so subscribers can
   ''' react to the audit values one at a time.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event CreateByUserIDChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event CreateDateChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event ModifyByUserIDChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event ModifyDateChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""CommercialVehicle"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event CommercialVehicleChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""VehicleTrailerTagNumber"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event VehicleTrailerTagNumberChanged As System.EventHandler

   ''' <summary>
   ''' DistanceFeet and DistanceMiles are declared as separate events, so a handler attached to one
   ''' of them is not called through the other.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""DistanceFeet"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event DistanceFeetChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""DistanceMiles"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event DistanceMilesChanged As System.EventHandler

   ''' <summary>
   ''' The four direction flags, N, S, E and W, each have their own event rather than sharing one
   ''' direction event, so a listener must attach to all four to see every direction change.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""DirectionN"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event DirectionNChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""DirectionS"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event DirectionSChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""DirectionE"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event DirectionEChanged As System.EventHandler

   <System.ComponentModel.Description("Event fired when the value in the ""DirectionW"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event DirectionWChanged As System.EventHandler

   ''' <summary>
   ''' A new field's event should copy this pattern, with the same Category and its own quoted
   ''' property name in the Description, so it appears in the same designer group.
   ''' </summary>
   <System.ComponentModel.Description("Event fired when the value in the ""OfNode"" property changes."),
   System.ComponentModel.Category("Field Change Events")>
   Public Event OfNodeChanged As System.EventHandler

End Class
