''' <summary>
''' Codes the business classes compare their numeric columns and settings with. Where a table
''' column documents its codes, the values follow that description; the other enumerations number
''' their members in the order listed, starting at 0.
''' </summary>

#Region " Dockets "

''' <summary>
''' tblCaseDocket.DocketIcon: None = 0, AutoDocket = 1, AutoDocketWithImage = 2, Images = 3,
''' eRecordSubmitted = 4, eRecorded = 5, PendingFinalDocument = 6; the payment icon follows.
''' </summary>
Public Enum eDocketIcon As Integer
	None = 0
	AutoDocket = 1
	AutoDocketWithImage = 2
	DocketwithAttachment = 2
	Images = 3
	MULTIDOCS = 3
	eRecordSubmitted = 4
	eRecorded = 5
	PendingFinalDocument = 6
	SHOWMONEY = 7
End Enum

Public Enum enumCaseDocketSourceTable
	CaseDocket
	CaseEvent
	CaseProcessAction
End Enum

Public Enum CaseDocketStyles
	SortByDate
	SortBySequence
End Enum

#End Region

#Region " Judges and attorneys "

''' <summary>
''' tblDivision/tblCaseType.AssignJudgeMethod: 0 - Manual, 1 - Based on First Scheduled Event,
''' 2 - Assigned by case load percentage, 3 - Assigned by even/odd case sequence number,
''' 4 - Assigned by plaintiff last name, 5 - Assigned by defendant last name; the counter and custom
''' methods follow.
''' </summary>
Public Enum enumAssignJudgeMethod As Short
	None = 0
	GetJudgeFromArraignment = 1
	GetJudgeFromDivision = 2
	GetJudgeByCaseNumber = 3
	GetJudgeByName = 4
	GetJudgeByDefendantName = 5
	GetJudgeByCounter = 6
	GetJudgeByCustomMethod = 7
End Enum

''' <summary>
''' The same AssignJudgeMethod codes under their column meaning; Random is the counter-based spread
''' of enumAssignJudgeMethod.GetJudgeByCounter.
''' </summary>
Public Enum AssignJudgeMethod As Short
	Manual = 0
	FirstScheduledEvent = 1
	CaseLoadPercentage = 2
	EvenOddCaseNumber = 3
	PlaintiffLastName = 4
	DefendantLastName = 5
	Random = 6
End Enum

Public Enum enumAutoScheduledAttorneyAssignment
	None
	AssignToStatuteForCharge
	AssignToPrimaryChargeStatuteForCase
End Enum

Public Enum eSpecialCasePartyTypeID As Short
	None
	ProbationOfficer
End Enum

#End Region

#Region " Fees, disbursements and payment plans "

''' <summary>
''' How a fee disbursement figures its amount (tblFeeDisbursement.FeeCalculationType as the fee
''' calculator reads it).
''' </summary>
Public Enum eFeeDisbursementCalcType As Short
	ByDisbursement
	BaseFineAmount
	PercentOfFeeBaseAmount
	PercentOfStatuteFineAmount
	PercentOfRemainingFineAmount
	PercentOfRemainingFineAmountWithExceptions
	PercentOfAdditionalFineAmounts
	PercentOnBaseFineMultipleCounts
	PercentOnStatuteFineMultipleCounts
	MultipleCountAtFineAmount
	ManuallyEnteredPercentOfBaseFine
	BasedOnFeeDisbursementDesriptionAmount
	BaseOnFeeBaseAmountAllPriorAmounts
End Enum

Public Enum FeeBaseOptions As Short
	BaseFeeAmount
	BaseFeeAmountQtyTimes
	BaseFeePercentTotalAmount
	BaseFeePercentEncumberedAmount
	BaseFeePercentCurrentOutstandingAmount
	PercentBaseFineAmount
	PercentOfSplitFines
	PreviousFeeAmount
End Enum

''' <summary>
''' The fee types of tblFee.FeeType that the fee calculator tells apart: a fee figured from its
''' disbursements (court cost, 0) and a fine (1).
''' </summary>
Public Enum eFeeType As Short
	FeeDisbursement = 0
	Fine = 1
End Enum

''' <summary>tblFeeDisbursement.FeeDisbursementType code of victim restitution (3).</summary>
Public Enum FeeDisbursementTypeEnum As Short
	Restitution = 3
	VictimRestitution = 3
End Enum

''' <summary>tblFeeDisbursement.FeeCalculationType code of an interest disbursement.</summary>
Public Enum FeeCalcTypes As Short
	None = 0
	InterestFee = 1
End Enum

''' <summary>tblFeeDisbursement.FeeCalculationType code of an interest disbursement.</summary>
Public Enum eFeeCalcType As Short
	None = 0
	IsInterest = 1
End Enum

''' <summary>
''' Finance codes grouped by the column they describe.
''' </summary>
Public NotInheritable Class eFinanceEnum
	Public Enum eFeeCalculationType As Short
		None = 0
		eInterestRate = 1
	End Enum
End Class

''' <summary>tblCourtTypeFee.SpecialUseCode codes of FeeSpecialUse: REGISTRY (8) and GARNISHMENT (19).</summary>
Public Enum eSpecialFeeUseType As Short
	RegistryOfActions = FeeSpecialUse.REGISTRY
	Garnishment = FeeSpecialUse.GARNISHMENT
End Enum

''' <summary>How a fee's payments are spread over the case's charges.</summary>
Public Enum eDisbursementOption As Short
	Normal = 0
	AllToFirstChargeOnly = 1
End Enum

Public Enum eMiscFeeType As Short
	Bond
	ForfeitureNNotificationRealization
End Enum

Public Enum enumPaymentPlanPaymentOrders As Short
	[Default]
	CaseOpenDateAscending
	CaseOpenDateDescending
	CaseLowestBalanceFirst
End Enum

Public Enum enumPaymentPlanWaiveOrder As Short
	OldestFirst
	MostRecent
End Enum

#End Region

''' <summary>
''' tblCaseParty.PartySecurity, with the codes of CourtConstants.CaseSecurity: 0 = not secured,
''' 1 = Sealed, 2 = Expunged, 4 = Confidential.
''' </summary>
Public Enum SecurityLevels As Short
	notSecured = 0
	Sealed = 1
	Expunged = 2
	HideFromWeb = 3
	Confidential = 4
End Enum

#Region " Bonds and sentences "

''' <summary>
''' Bond statuses in the order a bond passes through them; EnumBondStatus values compare with
''' these.
''' </summary>
Public Enum eBondStatus
	NotSet
	READYTOPOST
	Posted
	Deposited
	Released
	Forfeited
	Estreated
	Refunded
End Enum

Public Enum eSentenceStatus As Short
	NotSentenced
	SentencingInitiated
	Sentenced
End Enum

#End Region

#Region " Queries, reports and documents "

''' <summary>
''' Query field MultiPrintOption: 0 - print each item selected to one form each, 1 - print all items
''' selected to one form.
''' </summary>
Public Enum eMultiPrintOptions As Short
	SingleValuesInCurrentQuery = 0
	AllAsCommaDelimitedString = 1
End Enum

''' <summary>
''' Query save header FinalizeStatus: 0 = NotApplicable; 1 = Started; 2 = AwaitingFinalize;
''' 3 = Finalized.
''' </summary>
Public Enum eQuerySaveHeaderStatus As Short
	NotApplicable = 0
	Started = 1
	AwaitingFinalize = 2
	Finalized = 3
End Enum

''' <summary>The same codes as eQuerySaveHeaderStatus; Waiting is AwaitingFinalize.</summary>
Public Enum QuerySaveFinalizeStatus As Short
	NotApplicable = 0
	Started = 1
	Waiting = 2
	Finalized = 3
End Enum

Public Enum enmEfileDocumentType As Short
	Document
	Evidence
End Enum

''' <summary>Setting DefaultImageDirectoryStructure: how image files are laid out on disk.</summary>
Public Enum eDefaultImageDirectoryStructure
	Standard
	MTSCV
End Enum

Public Enum enmImageDirectoryStructure
	Standard
	ImageConversionOnDark
End Enum

Public Enum ImageStructureTypes
	Database
	FileSystem
End Enum

Public Enum eTrueFalse As Short
	[FALSE] = 0
	[TRUE] = 1
End Enum

Public Enum eDirtyChildState
	Clean
	Dirty
End Enum

Public Enum EventLogLevel
	[Error]
	Warning
	Information
	Debug
End Enum

#End Region
