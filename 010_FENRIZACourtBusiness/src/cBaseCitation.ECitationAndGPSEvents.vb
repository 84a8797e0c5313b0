Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCitation
    Inherits FENRIZABaseClassItem

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "SendToTCATS" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""SendToTCATS"" property changes."), CategoryAttribute("Field Change Events")> Public Event SendToTCATSChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "CitationServiceRawData" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""CitationServiceRawData"" property changes."), CategoryAttribute("Field Change Events")> Public Event CitationServiceRawDataChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ECitationSkip" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""ECitationSkip"" property changes."), CategoryAttribute("Field Change Events")> Public Event ECitationSkipChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "SkipReason" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""SkipReason"" property changes."), CategoryAttribute("Field Change Events")> Public Event SkipReasonChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ParkingMeterNumber" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""ParkingMeterNumber"" property changes."), CategoryAttribute("Field Change Events")> Public Event ParkingMeterNumberChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), CategoryAttribute("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""CreateDate"" property changes."), CategoryAttribute("Field Change Events")> Public Event CreateDateChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), CategoryAttribute("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), CategoryAttribute("Field Change Events")> Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "LicenseExpirationYear" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""LicenseExpirationYear"" property changes."), CategoryAttribute("Field Change Events")> Public Event LicenseExpirationYearChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "DispositionSentDate" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""DispositionSentDate"" property changes."), CategoryAttribute("Field Change Events")> Public Event DispositionSentDateChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "Motorcycle" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""Motorcycle"" property changes."), CategoryAttribute("Field Change Events")> Public Event MotorcycleChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "SixteenPassengerVehicle" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""SixteenPassengerVehicle"" property changes."), CategoryAttribute("Field Change Events")> Public Event SixteenPassengerVehicleChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "OfficerReExam" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""OfficerReExam"" property changes."), CategoryAttribute("Field Change Events")> Public Event OfficerReExamChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "DUIPassengerUnder18" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""DUIPassengerUnder18"" property changes."), CategoryAttribute("Field Change Events")> Public Event DUIPassengerUnder18Changed As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "GPSLatitude" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""GPSLatitude"" property changes."), CategoryAttribute("Field Change Events")> Public Event GPSLatitudeChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "GPSLongitude" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""GPSLongitude"" property changes."), CategoryAttribute("Field Change Events")> Public Event GPSLongitudeChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "SpeedMeasuringDevice" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""SpeedMeasuringDevice"" property changes."), CategoryAttribute("Field Change Events")> Public Event SpeedMeasuringDeviceChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "DLSeized" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""DLSeized"" property changes."), CategoryAttribute("Field Change Events")> Public Event DLSeizedChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "OfficerDeliveryVerification" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""OfficerDeliveryVerification"" property changes."), CategoryAttribute("Field Change Events")> Public Event OfficerDeliveryVerificationChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ViolationTime" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""ViolationTime"" property changes."), CategoryAttribute("Field Change Events")> Public Event ViolationTimeChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "ConstructionZone" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""ConstructionZone"" property changes."), CategoryAttribute("Field Change Events")> Public Event ConstructionZoneChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "SchoolZone" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""SchoolZone"" property changes."), CategoryAttribute("Field Change Events")> Public Event SchoolZoneChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "VehicleModel" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""VehicleModel"" property changes."), CategoryAttribute("Field Change Events")> Public Event VehicleModelChanged As EventHandler

#End Region

#Region " Public Events "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Event fired when the value in the "Officer2ID" property changes.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Description("Event fired when the value in the ""Officer2ID"" property changes."), CategoryAttribute("Field Change Events")> Public Event Officer2IDChanged As EventHandler

#End Region

End Class
