' Holds one row of the tblCitationImport table as protected fields of an abstract, partial class
' derived from FENRIZABaseClassItem, which derived classes read and write directly. The class
' attributes register the table, mark this as the item class with cCitationImport and
' cCitationImports as the item and collection names, and leave auditing and modification enabled.
' Because the class is Serializable, every field below travels with an instance when the runtime
' serializes it. The class declares no methods or events, so it only carries state.
Imports System.Data.SqlClient
Imports FENRIZA.Lib
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.Court.Constants
Imports FENRIZA.Court.DTO
Imports FENRIZA.SharedRemoting

#Region " cBaseCitationImport "
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCitationImport", "Citations being imported are tracked in this table", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCitationImport", CollectionClassName:="cCitationImports", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Citations being imported are tracked in this table - Individual Row Class for the tblCitationImport Table")> _
Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem


#Region " Protected Data Members "

    ''' <summary>
    ''' Integer identity of the import row; like every Integer field here it reads 0 until assigned,
    ''' since value-type fields cannot be Nothing.
    ''' </summary>
    Protected _CitationImportID As Integer
    ''' <summary>
    ''' String fields such as this start as Nothing until set, so readers must allow for a missing
    ''' value.
    ''' </summary>
    Protected _CitationNumber As String
    Protected _ViolationCountyName As String
    Protected _ViolationCityName As String
    ''' <summary>
    ''' Date fields default to Date.MinValue when never assigned, so an unset citation, violation,
    ''' birth or court date reads as that value.
    ''' </summary>
    Protected _CitationDate As Date
    Protected _ViolationDate As Date
    Protected _Agency As String
    Protected _OfficerBadgeNumber As String
    Protected _Officer2IDNumber As String
    Protected _Officer2Name As String
    Protected _Officer3IDNumber As String
    Protected _Officer3Name As String
    Protected _OfficerFirstName As String
    Protected _OfficerMiddleName As String
    Protected _OfficerLastName As String
    Protected _OfficerName As String
    Protected _FirstName As String
    Protected _MiddleName As String
    Protected _LastName As String
    Protected _Suffix As String
    Protected _Address1 As String
    Protected _City As String
    Protected _State As String
    Protected _Zip As String
    Protected _Gender As String
    Protected _Race As String
    Protected _DOB As Date
    Protected _SSN As String
    Protected _Height As String
    Protected _Weight As String
    Protected _EyeColor As String
    Protected _HairColor As String
    ''' <summary>
    ''' Boolean flags default to False, so a flag that was never set reads the same as an explicit
    ''' no.
    ''' </summary>
    Protected _InPossOfLicense As Boolean
    Protected _DriversLicenseState As String
    Protected _DriversLicenseNumber As String
    Protected _DriversLicenseClass As String
    Protected _VehicleType As String
    Protected _HazardousMaterials As Boolean
    ''' <summary>
    ''' Vehicle year is kept as text, while _DLExpiredYear is an Integer, so the two cannot be
    ''' compared without conversion.
    ''' </summary>
    Protected _VehicleYear As String
    Protected _VehicleMake As String
    Protected _VehicleStyle As String
    Protected _VehicleColor As String
    Protected _VehicleOwner As String
    Protected _VehicleAddress As String
    Protected _VehicleTagNumber As String
    Protected _VehicleState As String
    Protected _VehicleTagExpirationYear As String
    Protected _ViolationLocation As String
    Protected _StatuteNumber As String
    Protected _StatuteDescription As String
    Protected _ActualSpeed As String
    Protected _PostedSpeed As String
    ''' <summary>
    ''' Decimal keeps the BAC reading as an exact base-10 value and defaults to 0 when absent;
    ''' _BACRefused is a separate flag that nothing here ties to it.
    ''' </summary>
    Protected _BAC As Decimal
    Protected _UCRCode As String
    Protected _MileNo As String
    Protected _RoadCd As String
    Protected _BACRefused As Boolean
    Protected _CompanionCitation As Boolean
    Protected _Crash As Boolean
    Protected _CourtHouse As String
    Protected _CourtAddressLine1 As String
    Protected _CourtAddressLine2 As String
    Protected _CourtDate As Date
    Protected _Phone As String
    ''' <summary>
    ''' The case is kept both as a numeric ID and as a text number, with no rule in this class
    ''' keeping the two in step.
    ''' </summary>
    Protected _CaseID As Integer
    Protected _CaseNumber As String
    Protected _CreatePendingCase As Boolean
    Protected _CheckDigit As String
    Protected _StateStatuteNum As String
    Protected _JurisdictionNumber As String
    Protected _RawImportData As String
    Protected _UpdateType As String
    ''' <summary>
    ''' Held as an Integer rather than a Boolean, so it can carry more than two states; this class
    ''' places no limit on its values.
    ''' </summary>
    Protected _ReadyToProcess As Integer
    Protected _UnableToProcessReason As String
    Protected _ParkingMeterNumber As String
    Protected _PullPartyInfoFromTag As Boolean
    Protected _Comments As String
    Protected _ViolationCode As String
    Protected _CreateByUserID As Integer
    Protected _CreateDate As Date
    Protected _ModifyByUserID As Integer
    Protected _ModifyDate As Date
    Protected _CommercialVehicle As Boolean
    Protected _VehicleTrailerTagNumber As String
    ''' <summary>
    ''' Feet and miles are whole numbers, so a fractional distance must be rounded or split across
    ''' the two fields before it is stored.
    ''' </summary>
    Protected _DistanceFeet As Integer
    Protected _DistanceMiles As Integer
    ''' <summary>
    ''' The four direction flags are independent Booleans; nothing here prevents more than one from
    ''' being True at once.
    ''' </summary>
    Protected _DirectionN As Boolean
    Protected _DirectionS As Boolean
    Protected _DirectionE As Boolean
    Protected _DirectionW As Boolean
    Protected _OfNode As Integer
    ''' <summary>
    ''' Each violation flag is independent, so any combination can be set; the TagExpired and
    ''' DLExpired groups each pair a general flag with Less and More flags that are likewise
    ''' unconstrained.
    ''' </summary>
    Protected _ViolationCarelessDriving As Boolean
    Protected _ViolationDevice As Boolean
    Protected _ViolationROW As Boolean
    Protected _ViolationLane As Boolean
    Protected _ViolationPassing As Boolean
    Protected _ViolationChildRestraint As Boolean
    Protected _ViolationDUI As Boolean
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
    Protected _PropertyDamage As Boolean
    ''' <summary>
    ''' The damage amount is stored apart from _PropertyDamage and defaults to 0 whether or not that
    ''' flag is True.
    ''' </summary>
    Protected _PropertyDamageAmount As Decimal
    Protected _Injury As Boolean
    Protected _SeriousInjury As Boolean
    Protected _FatalInjury As Boolean
    ''' <summary>
    ''' Short limits the arrest-method code to the range -32768 to 32767.
    ''' </summary>
    Protected _MethodOfArrest As Short
    Protected _CriminalCourtAppearanceRequired As Boolean
    Protected _InfractionCourtAppearanceRequired As Boolean
    Protected _ArrestDeliveredTo As String
    Protected _ArrestDeliveredDate As Date
    Protected _TrooperRank As String
    Protected _TrooperID As String
    Protected _TrooperUnit As String
    Protected _DUILicenseSurrendered As Boolean
    Protected _DUILicenseNotSurrenderedReason As String
    Protected _DUITemporaryPermitEligible As Boolean
    Protected _DUITemporaryPermitNotEligibleReason As String
    Protected _DUIBAROffice As String
    Protected _AggressiveDriver As Boolean
    Protected _CriminalIndicator As Boolean
    Protected _FineAmount As Decimal
    Protected _ImportErrors As String
    Protected _IssueAgencyType As String
    Protected _IssueAgencyCode As String
    Protected _DayOfWeek As String
    Protected _AddressDiffThanDL As Boolean
    Protected _Telephone As String
    Protected _DLExpiredYear As Integer
    Protected _Hwy4Lane As Boolean
    Protected _HwyInterstate As Boolean
    Protected _Filler As String
    Protected _StateStatuteInd As Boolean
    Protected _CourtCity As String
    Protected _CourtState As String
    Protected _CourtZip As String
    Protected _BAL08OrAbove As Boolean
    Protected _Status As String
    Protected _FormVersion As String
    Protected _LaserInfo1 As String
    Protected _LaserInfo2 As String
    Protected _OfficerComments As String
    Protected _Trooper2ID As String
    Protected _Trooper2Unit As String
    Protected _WorkersPresent As Boolean
    Protected _AdditionalDefendants As String
    ''' <summary>
    ''' Like the other Date fields, the due date reads Date.MinValue until it is assigned.
    ''' </summary>
    Protected _DueDate As Date
#End Region


#Region " Public Event Declarations "
#End Region


End Class
#End Region
