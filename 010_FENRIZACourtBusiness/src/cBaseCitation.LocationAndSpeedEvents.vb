''' <summary>
''' Class definition for cBaseCitation.
''' Contains the field change events for a traffic citation.
''' </summary>
Partial Public MustInherit Class cBaseCitation : Inherits SharedRemoting.FENRIZABaseClassItem

#Region " Field Change Events "

#Region "TableLayoutVehicleandTag"

  ''' <summary>
  ''' Only code of cBaseCitation itself, in this or another part of the partial class, can raise
  ''' these events with RaiseEvent; classes that inherit from it cannot raise them directly. With
  ''' System.EventHandler, a handler gets only the sender and an empty EventArgs, so it must read
  ''' the property again to learn the new value.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""VehicleTagNumber"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event VehicleTagNumberChanged As System.EventHandler

  ''' <summary>
  ''' The doubled quotes inside the Description text are how a VB string literal holds a quote
  ''' character, so the property name shows in quotes. The text is a plain string and will not
  ''' follow the property if that property is renamed.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""VehicleTrailerTagNumber"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event VehicleTrailerTagNumberChanged As System.EventHandler

  ''' <summary>
  ''' Description and Category are metadata read through System.ComponentModel, for example by a
  ''' PropertyGrid's event list. Every event here shares the "Field Change Events" category, so they
  ''' are listed together there.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""VehicleState"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event VehicleStateChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""VehicleTagExpirationYear"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event VehicleTagExpirationYearChanged As System.EventHandler

#End Region

#Region "TableLayoutPageTwo"

  ''' <summary>
  ''' The events carry no data of their own. A single handler attached to several of them cannot
  ''' tell from its arguments which one fired, only from which event it was attached to.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CompanionCitation"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event CompanionCitationChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ViolationLocation"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationLocationChanged As System.EventHandler

  ''' <summary>
  ''' DistanceFeet and DistanceMiles each have their own event, so a listener that cares about the
  ''' distance as a whole has to subscribe to both.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""DistanceFeet"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event DistanceFeetChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""DistanceMiles"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event DistanceMilesChanged As System.EventHandler

  ''' <summary>
  ''' Each of the four direction values has its own event. Code that reacts to any change of
  ''' direction must subscribe to DirectionNChanged, DirectionSChanged, DirectionEChanged and
  ''' DirectionWChanged separately.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""DirectionN"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event DirectionNChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""DirectionS"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event DirectionSChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""DirectionE"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event DirectionEChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""DirectionW"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event DirectionWChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""OfNode"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event OfNodeChanged As System.EventHandler

  ''' <summary>
  ''' A handler that compares ActualSpeed with PostedSpeed needs both ActualSpeedChanged and
  ''' PostedSpeedChanged to see a change to either value.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""ActualSpeed"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ActualSpeedChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""PostedSpeed"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event PostedSpeedChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""RoadType"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event RoadTypeChanged As System.EventHandler

#End Region

#Region "TableLayoutDetails"

  ''' <summary>
  ''' In VB, RaiseEvent on an event that has no subscribers does nothing, so attaching a handler to
  ''' any of these violation events is optional for a caller.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""ViolationCarelessDriving"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationCarelessDrivingChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ViolationDevice"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationDeviceChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ViolationROW"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationROWChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ViolationLane"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationLaneChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ViolationPassing"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationPassingChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ViolationChildRestraint"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationChildRestraintChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""ViolationDUI"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event ViolationDUIChanged As System.EventHandler

  ''' <summary>
  ''' AlcoholLevel and AdditionalAlcoholLevel are separate events. Logic that depends on both
  ''' readings must listen to both.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""AlcoholLevel"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event AlcoholLevelChanged As System.EventHandler

  <System.ComponentModel.Description("Event fired when the value in the ""AdditionalAlcoholLevel"" property changes.")>
  <System.ComponentModel.Category("Field Change Events")>
  Public Event AdditionalAlcoholLevelChanged As System.EventHandler

#End Region

#End Region

End Class
