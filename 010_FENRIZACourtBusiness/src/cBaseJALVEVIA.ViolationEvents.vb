Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Data.DAL

Partial Public MustInherit Class cBaseJALVEVIA
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region "  Change Events  "

    '
    ' Events that handle the field value changes.
    '

    '  VehicleTagExpirationYear  '
    <Description("Event fired when the value in the ""VehicleTagExpirationYear"" property changes."), Category("Field Change Events")> Public Event VehicleTagExpirationYearChanged As EventHandler

    '  CompanionCitation  '
    <Description("Event fired when the value in the ""CompanionCitation"" property changes."), Category("Field Change Events")> Public Event CompanionCitationChanged As EventHandler

    '  ViolationLocation  '
    <Description("Event fired when the value in the ""ViolationLocation"" property changes."), Category("Field Change Events")> Public Event ViolationLocationChanged As EventHandler

    '  DistanceFeet  '
    <Description("Event fired when the value in the ""DistanceFeet"" property changes."), Category("Field Change Events")> Public Event DistanceFeetChanged As EventHandler

    '  DistanceMiles  '
    <Description("Event fired when the value in the ""DistanceMiles"" property changes."), Category("Field Change Events")> Public Event DistanceMilesChanged As EventHandler

    '  DirectionN  '
    <Description("Event fired when the value in the ""DirectionN"" property changes."), Category("Field Change Events")> Public Event DirectionNChanged As EventHandler

    '  DirectionS  '
    <Description("Event fired when the value in the ""DirectionS"" property changes."), Category("Field Change Events")> Public Event DirectionSChanged As EventHandler

    '  DirectionE  '
    <Description("Event fired when the value in the ""DirectionE"" property changes."), Category("Field Change Events")> Public Event DirectionEChanged As EventHandler

    '  DirectionW  '
    <Description("Event fired when the value in the ""DirectionW"" property changes."), Category("Field Change Events")> Public Event DirectionWChanged As EventHandler

    '  OfNode  '
    <Description("Event fired when the value in the ""OfNode"" property changes."), Category("Field Change Events")> Public Event OfNodeChanged As EventHandler

    '  ActualSpeed  '
    <Description("Event fired when the value in the ""ActualSpeed"" property changes."), Category("Field Change Events")> Public Event ActualSpeedChanged As EventHandler

    '  PostedSpeed  '
    <Description("Event fired when the value in the ""PostedSpeed"" property changes."), Category("Field Change Events")> Public Event PostedSpeedChanged As EventHandler

    '  Hwy4Lane  '
    <Description("Event fired when the value in the ""Hwy4Lane"" property changes."), Category("Field Change Events")> Public Event Hwy4LaneChanged As EventHandler

    '  HwyInterstate  '
    <Description("Event fired when the value in the ""HwyInterstate"" property changes."), Category("Field Change Events")> Public Event HwyInterstateChanged As EventHandler

    '  ViolationCareless  '
    <Description("Event fired when the value in the ""ViolationCareless"" property changes."), Category("Field Change Events")> Public Event ViolationCarelessChanged As EventHandler

    '  ViolationDevice  '
    <Description("Event fired when the value in the ""ViolationDevice"" property changes."), Category("Field Change Events")> Public Event ViolationDeviceChanged As EventHandler

    '  ViolationRow  '
    <Description("Event fired when the value in the ""ViolationRow"" property changes."), Category("Field Change Events")> Public Event ViolationRowChanged As EventHandler

    '  ViolationLane  '
    <Description("Event fired when the value in the ""ViolationLane"" property changes."), Category("Field Change Events")> Public Event ViolationLaneChanged As EventHandler

    '  ViolationPassing  '
    <Description("Event fired when the value in the ""ViolationPassing"" property changes."), Category("Field Change Events")> Public Event ViolationPassingChanged As EventHandler

    '  ViolationChild  '
    <Description("Event fired when the value in the ""ViolationChild"" property changes."), Category("Field Change Events")> Public Event ViolationChildChanged As EventHandler

    '  ViolationDUI  '
    <Description("Event fired when the value in the ""ViolationDUI"" property changes."), Category("Field Change Events")> Public Event ViolationDUIChanged As EventHandler

    '  AlcoholLevel  '
    <Description("Event fired when the value in the ""AlcoholLevel"" property changes."), Category("Field Change Events")> Public Event AlcoholLevelChanged As EventHandler

    '  ViolationSeatbelt  '
    <Description("Event fired when the value in the ""ViolationSeatbelt"" property changes."), Category("Field Change Events")> Public Event ViolationSeatbeltChanged As EventHandler

    '  ViolationEquipment  '
    <Description("Event fired when the value in the ""ViolationEquipment"" property changes."), Category("Field Change Events")> Public Event ViolationEquipmentChanged As EventHandler

    '  ViolationTagExpired  '
    <Description("Event fired when the value in the ""ViolationTagExpired"" property changes."), Category("Field Change Events")> Public Event ViolationTagExpiredChanged As EventHandler

    '  ViolationTagLess  '
    <Description("Event fired when the value in the ""ViolationTagLess"" property changes."), Category("Field Change Events")> Public Event ViolationTagLessChanged As EventHandler


#End Region  '  Change Events  '


End Class
