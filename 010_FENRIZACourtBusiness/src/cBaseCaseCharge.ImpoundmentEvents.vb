Imports FENRIZA.Core
Imports FENRIZA.Core.string_functions
Imports FENRIZA.Core.datetime_functions
Imports Newtonsoft.Json

Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Events"

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentVIN" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentVIN"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentVINChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentNoticeDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentNoticeDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentNoticeDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentPlateNumber" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentPlateNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentPlateNumberChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentVehicleYear" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentVehicleYear"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentVehicleYearChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentVehicleMake" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentVehicleMake"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentVehicleMakeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentVehicleModel" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentVehicleModel"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentVehicleModelChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentVehicleColor" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentVehicleColor"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentVehicleColorChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentDays" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentDays"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentDaysChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentOwnerID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentOwnerID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentOwnerIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ImpoundmentLienHolderID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ImpoundmentLienHolderID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ImpoundmentLienHolderIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "VerdictDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""VerdictDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event VerdictDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "IDISchool" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""IDISchool"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event IDISchoolChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ChildRestraintSchool" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ChildRestraintSchool"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ChildRestraintSchoolChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "OBTSErrorMessages" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""OBTSErrorMessages"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event OBTSErrorMessagesChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "DispositionJudgeID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""DispositionJudgeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event DispositionJudgeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "SentencingSchoolHours" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""SentencingSchoolHours"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event SentencingSchoolHoursChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "DisposedByID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""DisposedByID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event DisposedByIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "BookingNumber" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""BookingNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event BookingNumberChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "RefNumber" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""RefNumber"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event RefNumberChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CommunityControlLengthCode" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CommunityControlLengthCode"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event CommunityControlLengthCodeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ProbationStartDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""ProbationStartDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
    Public Event ProbationStartDateChanged As EventHandler


#End Region 'Field Events

End Class
