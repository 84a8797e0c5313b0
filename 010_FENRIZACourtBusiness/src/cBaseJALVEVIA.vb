' Declares the abstract base row class for the tblJALVEVIA table. Each protected field holds one
' column value of a single citation-style record, covering the offense, driver, vehicle, violation
' flags, court appearance, officer and audit columns. The FENRIZATableInfo attribute tags the
' class as a single-item data object with a global pointer and names cJALVEVIA and cFHPs as its
' item and collection classes. The class declares no methods, and its event region is empty, so
' derived classes or other parts of this partial class must read and write the fields.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblJALVEVIA", "(tblJALVEVIA table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.DataObject, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, CollectionClassName:="cFHPs", SingleClassName:="cJALVEVIA", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Serializable(), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("(tblJALVEVIA table has no MS_Description Extended Property) - Individual Row Class for the tblJALVEVIA Table")> _
    Partial Public MustInherit Class cBaseJALVEVIA
    Inherits FENRIZABaseClassItem

#Region "Class Level Variables"

    ''' <summary>
    ''' Because the class is marked Serializable, binary serialization also walks this reference, so
    ''' the cGlobal object it points to must itself be serializable or serializing a row fails.
    ''' </summary>
    Protected _GlobalClass As cGlobal
    ''' <summary>
    ''' Integer fields start at 0 until they are assigned, and String fields start as Nothing, so an
    ''' unloaded key looks the same as a stored zero.
    ''' </summary>
    Protected _FHPID As Integer
    Protected _UpdateType As String
    Protected _CitationNumber As String
    Protected _CheckDigit As String
    Protected _CountyNumber As Integer
    Protected _JurisdictionNumber As Integer
    Protected _CityName As String
    Protected _IssueAgencyType As String
    Protected _IssueAgencyCode As Integer
    Protected _IssueAgencyName As String
    Protected _DayofWeek As String
    ''' <summary>
    ''' Dates and times are kept as text, and the AM/PM marker is a separate field, so a 12-hour
    ''' time such as "08:15" is only complete when read together with a value such as "PM". No
    ''' parsing or validation happens here.
    ''' </summary>
    Protected _OffenseDate As String
    Protected _OffenseTime As String
    Protected _OffenseTimeAMPM As String
    Protected _DriverFirstName As String
    Protected _DriverMiddleName As String
    Protected _DriverLastName As String
    Protected _DriverSuffix As String
    Protected _StreetAddress As String
    Protected _AddressDiffThanDriverLicense As String
    Protected _City As String
    Protected _StateofDriversAddress As String
    Protected _ZipCode As String
    Protected _Telephone As String
    Protected _BirthDate As String
    Protected _Race As String
    Protected _Sex As String
    Protected _Height As String
    Protected _DriverLicenseNumber As String
    Protected _DriverLicenseState As String
    Protected _DriverLicenseClass As String
    Protected _DriverLicenseExpireYear As String
    Protected _CommercialVehicleCode As String
    Protected _VehicleYear As String
    Protected _VehicleMake As String
    Protected _VehicleStyle As String
    Protected _VehicleColor As String
    Protected _HazardousMaterials As String
    Protected _VehicleTagNumber As String
    Protected _VehicleTrailerTagNumber As String
    Protected _VehicleState As String
    Protected _VehicleTagExpirationYear As String
    Protected _CompanionCitation As String
    Protected _ViolationLocation As String
    ''' <summary>
    ''' The location is split into whole feet and whole miles plus four separate direction strings,
    ''' so a value such as 2 miles north is held as DistanceMiles = 2 and a value in DirectionN.
    ''' </summary>
    Protected _DistanceFeet As Integer
    Protected _DistanceMiles As Integer
    Protected _DirectionN As String
    Protected _DirectionS As String
    Protected _DirectionE As String
    Protected _DirectionW As String
    Protected _OfNode As Integer
    ''' <summary>
    ''' Actual and posted speed are whole numbers, so any fractional speed would have to be rounded
    ''' before it is stored.
    ''' </summary>
    Protected _ActualSpeed As Integer
    Protected _PostedSpeed As Integer
    Protected _Hwy4Lane As String
    Protected _HwyInterstate As String
    Protected _ViolationCareless As String
    Protected _ViolationDevice As String
    Protected _ViolationRow As String
    Protected _ViolationLane As String
    Protected _ViolationPassing As String
    Protected _ViolationChild As String
    Protected _ViolationDUI As String
    Protected _AlcoholLevel As String
    Protected _ViolationSeatbelt As String
    Protected _ViolationEquipment As String
    Protected _ViolationTagExpired As String
    Protected _ViolationTagLess As String
    Protected _ViolationTagMore As String
    Protected _ViolationInsurance As String
    Protected _ViolationExpiredDriverLicense As String
    Protected _ViolationExpDrLicenseLess As String
    Protected _ViolationExpDrLicenseMore As String
    Protected _ViolationInvalidDriverLicense As String
    Protected _ViolationSuspendedLicense As String
    Protected _OtherComments As String
    Protected _ViolationCode As Integer
    Protected _Filler As String
    Protected _StateStatuteIndicator As String
    Protected _Section As String
    Protected _SubSection As String
    ''' <summary>
    ''' Each yes/no question has one string field for Y and one for N. Nothing in this class stops
    ''' both or neither from being set.
    ''' </summary>
    Protected _CrashY As String
    Protected _CrashN As String
    Protected _PropertyDamageY As String
    Protected _PropertyDamageN As String
    ''' <summary>
    ''' The damage amount and the fine use Decimal rather than Double, so currency values such as
    ''' 0.10 keep their exact value instead of picking up binary rounding error.
    ''' </summary>
    Protected _PropertyDamageAmount As Decimal
    Protected _InjuryY As String
    Protected _InjuryN As String
    Protected _SeriousInjuryY As String
    Protected _SeriousInjuryN As String
    Protected _FatalInjuryY As String
    Protected _FatalInjuryN As String
    Protected _MethodofArrest As Integer
    Protected _CriminalViolCourtAppRequired As String
    Protected _InfractionCourtAppRequired As String
    Protected _InfractionCourtNoAppRequired As String
    Protected _CourtDate As String
    Protected _CourtTime As String
    Protected _CourtName As String
    Protected _CourtTimeAMPM As String
    Protected _CourtAddress1 As String
    Protected _CourtCity As String
    Protected _CourtState As String
    Protected _CourtZip As String
    Protected _ArrestDeliveredTo As String
    Protected _ArrestDeliveredDate As String
    Protected _TrooperRank As String
    Protected _TrooperFirstName As String
    Protected _TrooperMiddleName As String
    Protected _TrooperLastName As String
    Protected _TrooperBadgeNumber As String
    Protected _TrooperID As Integer
    Protected _TrooperUnit As String
    Protected _BAL08orAbove As String
    Protected _DUIRefuse As String
    Protected _DUIlicensesurrenderedYes As String
    Protected _DUIlicensesurrenderedNo As String
    Protected _DUIlicenseRSN As String
    Protected _DUIeligibleY As String
    Protected _DUIeligibleN As String
    Protected _DUIeligibleRSN As String
    Protected _DUIBARoff As String
    Protected _Status As String
    Protected _AggressiveDriverFlag As String
    Protected _Criminalindicator As String
    Protected _FineAmount As Decimal
    Protected _FormVersion As String
    Protected _IssueDate As String
    ''' <summary>
    ''' Completed defaults to False until it is set.
    ''' </summary>
    Protected _Completed As Boolean
    ''' <summary>
    ''' A Date field that has never been assigned holds Date.MinValue (1/1/0001 12:00 AM), not
    ''' Nothing, so code needs to compare against that value to detect a missing timestamp.
    ''' </summary>
    Protected _CreateByUserID As Integer
    Protected _CreateDate As Date
    Protected _ModifyByUserID As Integer
    Protected _ModifyDate As Date
#End Region

#Region "Region Class Events"

#End Region

End Class
