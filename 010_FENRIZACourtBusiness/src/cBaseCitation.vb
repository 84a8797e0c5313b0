' Declares the abstract, serializable row class for the tblCitation table, which holds one traffic
' citation and links it to a case. The FENRIZATableInfo attribute marks it as the single-item
' class of that table, with cCitation named as the single class and cCitations as the collection
' class, and with auditing and modification left enabled. The class holds only protected backing
' fields, one per stored column, plus four change events, and inherits everything else from
' FENRIZABaseClassItem. Because it is MustInherit and Partial, instances exist only through a
' derived class, and other declarations of this same class can add members that use these fields.
' Option Strict On rules out implicit narrowing, so values moved between these fields of different
' types need explicit conversions.
#Region " Option Statements "

Option Explicit On
Option Infer Off
Option Strict On

#End Region

#Region " Imports "

Imports FENRIZA.SharedRemoting.Attributes

#End Region

#Region " cBaseCitation Class "

<System.Serializable()> _
<FENRIZATableInfo("tblCitation", "Links traffic citations to cases and stores information relating to a citation.", _
    FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cCitation", CollectionClassName:="cCitations", IsAdminClass:=False, _
    HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Links traffic citations to cases and stores information relating to a citation. - Individual Row Class for the tblCitation Table")> _
Partial Public MustInherit Class cBaseCitation
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Variable Declarations "

    ''' <summary>
    ''' Each ID field is an Int32 that starts at 0 until it is assigned, so on a fresh instance 0 is
    ''' what an unset key or foreign key looks like.
    ''' </summary>
    Protected _CitationID As Int32
    Protected _CaseID As Int32
    Protected _CaseDocketID As Int32
    Protected _TemplateID As Int32
    Protected _TemplateHighlightID As Int32
    Protected _CitationNumber As String
    Protected _CheckDigit As String
    Protected _JurisdictionID As Int32
    Protected _ViolationCityName As String
    Protected _AgencyID As Int32
    ''' <summary>
    ''' DateTime is a value type, so this and every other date field can never hold Nothing. A date
    ''' that was never assigned reads as DateTime.MinValue rather than as an empty value.
    ''' </summary>
    Protected _ViolationDate As DateTime
    Protected _CommercialVehicle As Boolean
    Protected _VehicleYear As Int32
    Protected _VehicleMake As String
    Protected _VehicleStyle As String
    Protected _VehicleColor As String
    Protected _HazardousMaterials As Boolean
    Protected _VehicleTagNumber As String
    Protected _VehicleTrailerTagNumber As String
    Protected _VehicleState As String
    Protected _VehicleTagExpirationYear As Int32
    Protected _CompanionCitation As Boolean
    Protected _ViolationLocation As String
    Protected _DistanceFeet As Int32
    Protected _DistanceMiles As Int32
    ''' <summary>
    ''' The four direction flags are independent Booleans, so any number of them can be True at
    ''' once. Nothing declared here limits them to a single direction.
    ''' </summary>
    Protected _DirectionN As Boolean
    Protected _DirectionS As Boolean
    Protected _DirectionE As Boolean
    Protected _DirectionW As Boolean
    Protected _OfNode As Int32
    Protected _ActualSpeed As Int32
    Protected _PostedSpeed As Int32
    Protected _RoadType As String
    Protected _ViolationCarelessDriving As Boolean
    Protected _ViolationDevice As Boolean
    Protected _ViolationROW As Boolean
    Protected _ViolationLane As Boolean
    Protected _ViolationPassing As Boolean
    Protected _ViolationChildRestraint As Boolean
    Protected _ViolationDUI As Boolean
    ''' <summary>
    ''' Decimal stores exact decimal digits, so a reading such as 0.08 is kept as written instead of
    ''' being rounded in binary as Double would do.
    ''' </summary>
    Protected _AlcoholLevel As Decimal
    Protected _AdditionalAlcoholLevel As Decimal
    Protected _ViolationSeatbelt As Boolean
    Protected _ViolationEquipment As Boolean
    Protected _ViolationTagExpired As Boolean
    Protected _ViolationTagExpiredLess As Boolean
    Protected _ViolationTagExpiredMore As Boolean
    Protected _ViolationInsurance As Boolean
    Protected _ViolationDLExpired As Boolean
    Protected _ViolationDLExpiredLess As Boolean
    Protected _ViolationDLExpiredMore As Boolean
    Protected _ViolationNoDL As Boolean
    Protected _ViolationSuspendedDL As Boolean
    Protected _OtherComments As String
    Protected _FLDLEdit As Boolean
    Protected _StatuteID As Int32
    Protected _Crash As Boolean
    Protected _PropertyDamage As Boolean
    Protected _PropertyDamageAmount As Decimal
    Protected _Injury As Boolean
    Protected _SeriousInjury As Boolean
    Protected _FatalInjury As Boolean
    ''' <summary>
    ''' Int16 holds only -32768 to 32767. Under Option Strict, moving an Int32 into this field needs
    ''' CShort or a similar conversion, and that conversion throws OverflowException when the value
    ''' is out of range, for example 40000.
    ''' </summary>
    Protected _MethodOfArrest As Int16
    Protected _CriminalCourtAppearanceRequired As Boolean
    Protected _InfractionCourtAppearanceRequired As Boolean
    Protected _CourtDate As DateTime
    Protected _ArrestDeliveredTo As String
    Protected _ArrestDeliveredDate As DateTime
    Protected _OfficerID As Int32
    Protected _DUIRefused As Boolean
    Protected _DUILicenseSurrendered As Boolean
    Protected _DUILicenseNotSurrenderedReason As String
    Protected _DUITemporaryPermitEligible As Boolean
    Protected _DUITemporaryPermitNotEligibleReason As String
    Protected _DUIBAROffice As String
    Protected _AggressiveDriver As Boolean
    Protected _CriminalIndicator As Boolean
    Protected _FineAmount As Decimal
    Protected _OfficerInformation As String
    Protected _Status As String
    Protected _DocumentID As Int32
    Protected _BatchID As Int32
    Protected _FHPID As Int32
    Protected _CompleteDate As DateTime
    Protected _CompleteByUserID As Int32
    Protected _CheckOutDate As DateTime
    Protected _CheckOutByUserID As Int32
    Protected _TCATSLastID As Int32
    Protected _TCATSErrors As String
    Protected _TCATSHasErrors As Boolean
    Protected _TCATSFlag As Int16
    Protected _TCATSDisposition As Int16
    Protected _SendToTCATS As Boolean
    Protected _CitationServiceRawData As String
    Protected _ECitationSkip As Boolean
    Protected _SkipReason As String
    Protected _ParkingMeterNumber As String
    Protected _CreateByUserID As Int32
    Protected _CreateDate As DateTime
    Protected _ModifyByUserID As Int32
    Protected _ModifyDate As DateTime
    Protected _LicenseExpirationYear As Int32
    Protected _DispositionSentDate As DateTime
    Protected _Motorcycle As Boolean
    Protected _SixteenPassengerVehicle As Boolean
    Protected _OfficerReExam As Boolean
    Protected _DUIPassengerUnder18 As Boolean
    Protected _GPSLatitude As String
    Protected _GPSLongitude As String
    Protected _SpeedMeasuringDevice As String
    Protected _DLSeized As Boolean
    Protected _OfficerDeliveryVerification As Boolean
    ''' <summary>
    ''' The time of the violation is kept in its own DateTime field, separate from _ViolationDate,
    ''' so each field carries a full date-and-time value of its own.
    ''' </summary>
    Protected _ViolationTime As DateTime
    Protected _ConstructionZone As Boolean
    Protected _SchoolZone As Boolean
    Protected _VehicleModel As String
    Protected _Officer2ID As Int32
    Protected _Officer2Information As String
    Protected _WorkersPresent As Boolean
    Protected _VehicleTagExpirationMonth As Int32


#End Region

#Region " Events "

    ''' <summary>
    ''' These events use the plain EventHandler signature, so a handler receives only the sender and
    ''' EventArgs, not the old or new value. Because the class is marked Serializable, any handlers
    ''' attached to these events become part of the object graph when an instance is serialized.
    ''' </summary>
    Public Event Officer2InformationChanged As EventHandler
    Public Event WorkersPresentChanged As EventHandler
    Public Event CitationNumberNumericChanged As EventHandler
    Public Event VehicleTagExpirationMonthChanged As EventHandler

#End Region

End Class

#End Region
