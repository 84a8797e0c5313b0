' Defines the abstract, serializable row entity for the tblCase table. It holds every case value
' and every child collection of the case in Protected fields, with no methods of its own. The
' class attributes carry the table metadata that other code can read: the table name, the
' description, the entity and individual-row kind, audit and modify not excluded, the cCase and
' cCases class names, and the global-pointer flag. Because the class is MustInherit, code never
' creates it directly; a derived class supplies the instances. Only derived classes and other
' parts of this Partial class can read or assign the Protected fields.
#Region " Imports "

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#End Region ' Imports

''' <summary>
''' Stores main case information.  Primary table for the case. - Individual Row Class for the tblCase Table
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCase", _
              "Stores main case information.  Primary table for the case.", _
              FENRIZATableInfo.eClassType.fenrizaBusinessEntity, _
              FENRIZATableInfo.eCollectionOrItem.IsIndividual, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCase", _
              CollectionClassName:="cCases", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Stores main case information.  Primary table for the case. - Individual Row Class for the tblCase Table")> _
Partial Public MustInherit Class cBaseCase
    Inherits FENRIZABaseClassItem

    ' ======================================================== Declarations 

#Region " Properties "

    ''' <summary>
    ''' Integer is a value type, so a new instance holds 0 here, never Nothing, until something
    ''' assigns a value. Code that checks for an unset ID has to compare with 0.
    ''' </summary>
    Protected _CaseID As Integer
    Protected _CaseNumber As String
    Protected _BookingNumber As String
    Protected _UniformCaseNumber As String
    Protected _FirstPlaintiffID As Integer
    Protected _PlaintiffAttorneyID As Integer
    Protected _FirstDefendantID As Integer
    Protected _DefendantAttorneyID As Integer
    Protected _DivisionID As Integer
    Protected _JudgeID As Integer
    ''' <summary>
    ''' Date is a value type, so this field and every other Date field start at Date.MinValue and
    ''' can never be Nothing. An open, close, disposition or purge date that was never set reads as
    ''' that minimum value, not as empty.
    ''' </summary>
    Protected _CaseOpenDate As Date
    Protected _CaseCloseDate As Date
    Protected _Disposition As String
    Protected _SAOCaseNumber As String
    ''' <summary>
    ''' Short only holds -32768 to 32767. Assigning a larger Integer here throws an
    ''' OverflowException when the value is converted.
    ''' </summary>
    Protected _CaseSecurity As Short
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Code that reads one before it is
    ''' assigned gets Nothing back.
    ''' </summary>
    Protected _CaseStatus As String
    Protected _ArrestingCaseNumber As String
    Protected _ArrestDate As Date
    Protected _AgencyID As Integer
    Protected _OfficerID As Integer
    Protected _JurisdictionID As Integer
    Protected _ArrestLocationID As Integer
    Protected _JailNumber As String
    Protected _PartyPassword As String
    Protected _MessageType As String
    Protected _CourtTypeID As Integer
    Protected _CaseTypeID As Integer
    Protected _CountyBranchID As Integer
    ''' <summary>
    ''' The open year and the sequence number are two separate Integers, stored alongside the
    ''' _CaseNumber string. Nothing in this class keeps the three in step, so code that sets one
    ''' must set the others itself.
    ''' </summary>
    Protected _CaseOpenYear As Integer
    Protected _CaseSequenceNumber As Integer
    Protected _DefendantIdentifier As String
    Protected _CapiasDate As Date
    Protected _RearrestDate As Date
    Protected _TrialType As Integer
    Protected _ActiveProbation As Boolean
    Protected _ProbationStartDate As Date
    Protected _ProbationEndDate As Date
    Protected _ActiveProcess As Boolean
    Protected _CustodyLocationCode As String
    Protected _ReOpenDate As Date
    Protected _ReOpenReason As String
    Protected _ReOpenCloseDate As Date
    Protected _WaiveSpeedyTrial As Boolean
    Protected _SentToCollectionDate As Date
    ''' <summary>
    ''' Money fields use Decimal, which keeps exact base-10 values. For example, 0.1D + 0.2D is
    ''' exactly 0.3D, whereas Double would give a slightly different result.
    ''' </summary>
    Protected _SentToCollectionAmount As Decimal
    Protected _PIACallDate As Date
    Protected _PIAFormsSentDate As Date
    ''' <summary>
    ''' This links to another case by Integer ID. Until assigned, it stays 0 and the paired
    ''' _TransferredDate stays at Date.MinValue.
    ''' </summary>
    Protected _TransferredToCaseID As Integer
    Protected _TransferredDate As Date
    Protected _SchoolElection As String
    Protected _DispositionCode As String
    Protected _DispositionDate As Date
    Protected _DispositionJudgeID As Integer
    Protected _ClaimAmount As Decimal
    Protected _JudgmentAmount As Decimal
    Protected _JudgmentDate As Date
    Protected _JudgmentCode As String
    Protected _JudgmentBookNumber As String
    Protected _JudgmentPageNumber As String
    Protected _JudgmentClerkFileNumber As String
    Protected _TitleIssueDate As Date
    Protected _ForeclosureSaleDate As Date
    Protected _DocStamps As Decimal
    Protected _SaleFeePaid As Boolean
    Protected _ProofOfPublication As Boolean
    Protected _EstateAmount As Decimal
    Protected _Jury As Boolean
    Protected _Contested As Boolean
    Protected _LettersOfAdministrationDate As Date
    Protected _ServiceOfProcess As Decimal
    Protected _AttorneyFees As Decimal
    Protected _Interest As Decimal
    Protected _Remark As String
    ''' <summary>
    ''' This uses the same ID-plus-date pairing as the transfer fields: 0 and Date.MinValue until it
    ''' is assigned.
    ''' </summary>
    Protected _ConsolidatedToCaseID As Integer
    Protected _ConsolidatedDate As Date
    Protected _NeedToDisburseFunds As Boolean
    Protected _RetentionDate As Date
    Protected _PurgeID As Integer
    Protected _PurgeDate As Date
    Protected _PurgeDocumentationComplete As Boolean
    Protected _MarriageWifeMaidenName As String
    Protected _MarriageCounty As String
    Protected _MarriageStateCode As String
    Protected _MarriageDate As Date
    Protected _DissolutionNumLivingChildren As Integer
    Protected _DissolutionNumChildrenUnder18 As Integer
    Protected _WifeCounty As String
    Protected _HusbandCounty As String
    Protected _JudgeSignatureDate As Date
    Protected _CountryOfMarriage As String
    Protected _ComplexCaseDate As Date
    Protected _AutoDispositionType As String
    Protected _GeneralNotes As String
    Protected _CertificateIssueDate As Date
    Protected _CountyHeld As Boolean
    Protected _ParcelID As String
    Protected _LegalDescription As String
    Protected _StreetAddress As String
    Protected _VerdictDate As Date
    Protected _EstateTax As Boolean
    Protected _Heirs As Boolean
    Protected _SwornByOfficerID As Integer
    Protected _SwornByMagistrateID As Integer
    Protected _SwornByDate As Date
    ''' <summary>
    ''' The creator and the last modifier are each stored as a user ID plus a date. The
    ''' ExcludeAudit:=False and ExcludeModify:=False settings on the class attribute travel with
    ''' these fields for any code that reads the attribute.
    ''' </summary>
    Protected _CreateByUserID As Integer
    Protected _CreateDate As Date
    Protected _ModifyByUserID As Integer
    Protected _ModifyDate As Date
    Protected _SentToCollectionAgencyID As Integer
    Protected _SentToJACS As Boolean
    Protected _RedactionNeeded As Boolean
    Protected _ForeclosureSaleAmount As Decimal
    Protected _LowerTribunalCaseNumber As String
    Protected _BarcodeID As Integer
    Protected _CaseCodeID As Integer
    Protected _JudgmentRecordDate As Date
    Protected _NeedToDisburseGarnishmentFunds As Boolean
    Protected _ForeclosureStatus As String
    Protected _ForeclosureStatusDate As Date
    Protected _ParentProbationCaseID As Integer
    Protected _CaseStyle As String
    ''' <summary>
    ''' Boolean fields start as False. A new instance therefore reports the case style as not
    ''' edited, and every other flag as off, until something sets it.
    ''' </summary>
    Protected _CaseStyleEdited As Boolean
    Protected _MarriageHusbandMaidenName As String
    Protected _TotalCase As Boolean
    Protected _StatusChangeReason As String
    Protected _StatusChangeComment As String
    Protected _ExcludeFromBCCS As Boolean
    Protected _CopiedFromCaseID As Integer
    Protected _CopiedDate As Date
    Protected _LicenseNumber As String
    Protected _IssueDate As Date
    Protected _IssueByUserID As Integer
    Protected _IssueConfirmationNumber As String
    Protected _ExpirationDate As Date
    Protected _ReprintDate As Date
    Protected _ReprintByUserID As Integer
    Protected _ReprintConfirmationNumber As String
    ''' <summary>
    ''' These are the last value fields. Any value field added after them also starts at its type
    ''' default, the same as the fields above.
    ''' </summary>
    Protected _CourtID As Integer
    Protected _CountyID As Integer

#End Region ' Properties

#Region " Events "

#End Region ' Events

#Region " Foreign Collections "

    ''' <summary>
    ''' Each child collection field holds a reference type and starts as Nothing. Code must assign
    ''' or load the collection before using it, or a member access throws NullReferenceException.
    ''' </summary>
    Protected _FKT_AppealCases As cAppealCases
    Protected _FKT_CaseAdditionalFields As cCaseAdditionalFields
    Protected _FKT_CaseAlerts As cCaseAlerts
    Protected _FKT_CaseBankruptcies As cCaseBankruptcies
    Protected _FKT_CaseBonds As cCaseBonds
    Protected _FKT_CaseCharges As cCaseCharges
    Protected _FKT_CaseCompliances As cCaseCompliances
    Protected _FKT_CaseCures As cCaseCures
    Protected _FKT_CaseDockets As cCaseDockets
    Protected _FKT_CaseEmails As cCaseEmails
    Protected _FKT_CaseEmailDocuments As cCaseEmailDocuments
    Protected _FKT_CaseEvents As cCaseEvents
    Protected _FKT_CaseEvidences As cCaseEvidences
    Protected _FKT_CaseFees As cCaseFees
    Protected _FKT_CaseFileTrails As cCaseFileTrails
    Protected _FKT_CaseForeclosures As cCaseForeclosures
    Protected _FKT_CaseHoldingAccounts As cCaseHoldingAccounts
    Protected _FKT_CaseLiens As cCaseLiens
    Protected _FKT_CaseListPartyTrackers As cCaseListPartyTrackers
    Protected _FKT_CaseMarriages As cCaseMarriages
    Protected _FKT_CaseMotions As cCaseMotions
    Protected _FKT_CaseNotes As cCaseNotes
    Protected _FKT_CaseNotifications As cCaseNotifications
    Protected _FKT_CaseParcels As cCaseParcels
    ''' <summary>
    ''' The party collection sits beside the scalar _FirstPlaintiffID and _FirstDefendantID fields.
    ''' Nothing in this class keeps those IDs matched to entries in this collection.
    ''' </summary>
    Protected _FKT_CaseParties As cCaseParties
    Protected _FKT_CasePetitions As cCasePetitions
    Protected _FKT_CaseProcessActions As cCaseProcessActions
    Protected _FKT_CasePrograms As cCasePrograms
    Protected _FKT_CasePsis As cCasePsis
    Protected _FKT_CasePublications As cCasePublications
    Protected _FKT_CaseRearrests As cCaseRearrests
    Protected _FKT_CaseRecordings As cCaseRecordings
    Protected _FKT_CaseRedemptions As cCaseRedemptions
    Protected _FKT_CaseReopens As cCaseReopens
    Protected _FKT_CaseTasks As cCaseTasks
    Protected _FKT_CaseUCRs As cCaseUCRs
    Protected _FKT_Citations As cCitations
    Protected _FKT_PartyImages As cPartyImages
    Protected _FKT_PaymentPlanCases As cPaymentPlanCases
    Protected _FKT_QuerySaveHeaders As cQuerySaveHeaders
    Protected _FKT_RelatedCases As cRelatedCases
    Protected _FKT_RelatedCaseBonds As cRelatedCaseBonds
    Protected _FKT_StorageItems As cStorageItems
    Protected _FKT_SupremeCourtReports As cSupremeCourtReports
    ''' <summary>
    ''' This is the last child collection. Like the others, it stays Nothing until something assigns
    ''' it.
    ''' </summary>
    Protected _FKT_UserActiveCases As cUserActiveCases

#End Region ' Foreign Collections

End Class
