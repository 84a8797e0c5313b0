' Declares the abstract base for a case-charge sentencing record, with one protected backing field
' per stored value and four protected collection fields for related child tables. The class
' attribute ties it to tblCaseChargeSentence and names cCaseChargeSentence and
' cCaseChargeSentences as its item and collection classes. Because it is MustInherit, it is used
' only through a derived class, which reads and writes these fields directly since they are
' Protected. The Serializable mark means every field, including the child collections, is carried
' along when an instance is serialized.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.CPCommon.Utilities.Conversion

<Serializable()> _
<FENRIZATableInfo("tblCaseChargeSentence", "Stores information about the sentencing for a case charge.", CType(1, FENRIZATableInfo.eClassType), CType(1, FENRIZATableInfo.eCollectionOrItem), ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSentence", CollectionClassName:="cCaseChargeSentences", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores information about the sentencing for a case charge. - Individual Row Class for the tblCaseChargeSentence Table")> _
Partial Public MustInherit Class cBaseCaseChargeSentence
    Inherits FENRIZABaseClassItem

#Region " Private Member Variables "

    'property variables
    'primary key
    Protected _CaseChargeSentenceID As Int32

    ''' <summary>
    ''' This field and the other Int32 reference fields, such as the judge, attorney and party IDs,
    ''' default to 0 until they are assigned, so 0 is the value an unset reference holds.
    ''' </summary>
    Protected _CaseChargeID As Int32
    Protected _SentenceAction As String
    ''' <summary>
    ''' DateTime is a value type, so this field and the other date fields cannot hold Nothing, and
    ''' an unset date reads as DateTime.MinValue.
    ''' </summary>
    Protected _SentenceActionDate As DateTime
    Protected _Active As Boolean
    Protected _CourtDecisionDate As DateTime
    Protected _CourtActionTaken As String
    Protected _DispositionPartyNameID As Int32
    Protected _SentenceImposedDate As DateTime
    Protected _SentenceEffectiveDate As DateTime
    Protected _JudgeID As Int32
    Protected _JurisdictionRetained As Int32
    Protected _SentenceStatus As Int32
    Protected _SentenceStatusCaseNumber As String
    Protected _SentenceStatusChargeCount As Int32
    Protected _SentenceNotes As String
    Protected _CourtDocketNumber As String
    Protected _MinConfinementCode As String
    Protected _MaxConfinementCode As String
    ''' <summary>
    ''' Terms are split into separate Decimal fields for years, months and days, so 2 years 6 months
    ''' is held as 2, 6 and 0 rather than as one total, and Decimal also allows a fractional part
    ''' such as 1.5 months.
    ''' </summary>
    Protected _MinConfinementYears As Decimal
    Protected _MinConfinementMonths As Decimal
    Protected _MinConfinementDays As Decimal
    Protected _MaxConfinementYears As Decimal
    Protected _MaxConfinementMonths As Decimal
    Protected _MaxConfinementDays As Decimal
    ''' <summary>
    ''' The OBTS-prefixed Int32 fields hold whole-number counterparts of the Decimal terms as
    ''' separate storage, so whether 6 here matches 6.0 in the Decimal field depends on the code
    ''' that assigns both.
    ''' </summary>
    Protected _OBTSMinConfinementYears As Int32
    Protected _OBTSMinConfinementMonths As Int32
    Protected _OBTSMinConfinementDays As Int32
    Protected _OBTSMaxConfinementYears As Int32
    Protected _OBTSMaxConfinementMonths As Int32
    Protected _OBTSMaxConfinementDays As Int32
    Protected _ConfinementTypeCode As String
    Protected _SuspendConfinementYears As Decimal
    Protected _SuspendConfinementMonths As Decimal
    Protected _SuspendConfinementDays As Decimal
    Protected _OBTSSuspendConfinementYears As Int32
    Protected _OBTSSuspendConfinementMonths As Int32
    Protected _OBTSSuspendConfinementDays As Int32
    Protected _CreditTimeServedCode As String
    Protected _CreditTimeServedYears As Decimal
    Protected _CreditTimeServedMonths As Decimal
    Protected _CreditTimeServedDays As Decimal
    ''' <summary>
    ''' Credit for time served has a single OBTS field counted in hours, unlike the years, months
    ''' and days split of the Decimal credit fields above it.
    ''' </summary>
    Protected _OBTSCreditTimeServedHours As Int32
    Protected _ProbationTypeCode As String
    Protected _ProbationLengthCode As String
    Protected _ProbationLengthYears As Decimal
    Protected _ProbationLengthMonths As Decimal
    Protected _ProbationLengthDays As Decimal
    Protected _OBTSProbationLengthYears As Int32
    Protected _OBTSProbationLengthMonths As Int32
    Protected _OBTSProbationLengthDays As Int32
    Protected _CommunityControlYears As Decimal
    Protected _CommunityControlMonths As Decimal
    Protected _CommunityControlDays As Decimal
    Protected _OBTSCommunityControlYears As Int32
    Protected _OBTSCommunityControlMonths As Int32
    Protected _OBTSCommunityControlDays As Int32
    Protected _DLActionCode As String
    Protected _LicenseSuspendedCode As String
    Protected _LicenseSuspendedYears As Decimal
    Protected _LicenseSuspendedMonths As Decimal
    Protected _LicenseSuspendedDays As Decimal
    Protected _LicenseReceivedByCourt As Boolean
    Protected _OBTSLicenseSuspendedYears As Int32
    Protected _OBTSLicenseSuspendedMonths As Int32
    Protected _OBTSLicenseSuspendedDays As Int32
    ''' <summary>
    ''' Money amounts use Decimal, which keeps cents exact where a floating-point type would round
    ''' them.
    ''' </summary>
    Protected _FineAmount As Decimal
    Protected _CourtCostAmount As Decimal
    Protected _RestitutionAmount As Decimal
    ''' <summary>
    ''' Sentence provisions are stored in five fixed slots rather than a list, so a sixth provision
    ''' has no field here.
    ''' </summary>
    Protected _SentenceProvision1 As String
    Protected _SentenceProvision2 As String
    Protected _SentenceProvision3 As String
    Protected _SentenceProvision4 As String
    Protected _SentenceProvision5 As String
    ''' <summary>
    ''' Special provisions are stored the same way, in seven fixed slots.
    ''' </summary>
    Protected _SpecialSentenceProvision1 As String
    Protected _SpecialSentenceProvision2 As String
    Protected _SpecialSentenceProvision3 As String
    Protected _SpecialSentenceProvision4 As String
    Protected _SpecialSentenceProvision5 As String
    Protected _SpecialSentenceProvision6 As String
    Protected _SpecialSentenceProvision7 As String
    Protected _DrugTraffickingTermYears As Decimal
    Protected _DrugTraffickingTermMonths As Decimal
    Protected _DrugTraffickingTermDays As Decimal
    Protected _OBTSDrugTraffickingTermYears As Int32
    Protected _OBTSDrugTraffickingTermMonths As Int32
    Protected _OBTSDrugTraffickingTermDays As Int32
    Protected _CostOfSupervisionRate As Decimal
    Protected _CountyOfSupervision As Int32
    Protected _CommunityServiceHours As Int32
    Protected _RestitutionID As Int32
    Protected _PlaintiffAttorneyID As Int32
    Protected _DefendantAttorneyID As Int32
    Protected _TrialType As String
    Protected _VerdictTypeCode As String
    Protected _AppearanceTypeCode As String
    Protected _DLRestrictedCode As String
    Protected _LicenseRestrictedCode As String
    Protected _LicenseRestrictedYears As Decimal
    Protected _LicenseRestrictedMonths As Decimal
    Protected _LicenseRestrictedDays As Decimal
    Protected _DLModifySuspensionStartDate As DateTime
    Protected _DLModifySuspensionEndDate As DateTime
    Protected _DLModificationCode As String
    Protected _MandateDate As DateTime
    Protected _ProbationEndDate As DateTime

#End Region

#Region " Events "

#End Region

#Region " Foreign Key Tables "

    ''' <summary>
    ''' Each FKT field holds a collection of child rows from a related table, and like any reference
    ''' field it stays Nothing until it is assigned.
    ''' </summary>
    Protected _FKT_CaseChargeSentenceProbationConditions As cCaseChargeSentenceProbationConditions
    Protected _FKT_CaseChargeSentenceSentenceProvisions As cCaseChargeSentenceSentenceProvisions
    Protected _FKT_CaseChargeSentenceSentenceStatuses As cCaseChargeSentenceSentenceStatuses
    Protected _FKT_CaseChargeSentenceSpecialSentenceProvisions As cCaseChargeSentenceSpecialSentenceProvisions

#End Region

End Class
