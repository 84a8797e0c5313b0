Imports System.ComponentModel

''' <summary>
''' Code values that the court tables store in their numeric columns, and the table and column
''' names the generated table classes pass to their ForeignKeyTable attributes. The values follow
''' the column descriptions of the tables that hold them (tblCase.CaseSecurity, tblCaseNote.PrivateNote,
''' tblFee.FeeType, tblFeeDisbursement.FeeDisbursementType, tblCourtTypeFee.SpecialUseCode).
''' </summary>
Namespace Global.CourtConstants

#Region " Case and party security "

	''' <summary>
	''' tblCase.CaseSecurity and tblParty.PartySecurity: 0 = Normal, 1 = Sealed, 2 = Expunged,
	''' 3 = HideFromWeb, 4 = Confidential, 5 = VORRequired.
	''' </summary>
	Public Enum CaseSecurity As Short
		Normal = 0
		Sealed = 1
		Expunged = 2
		HideFromWeb = 3
		Confidential = 4
		VORRequired = 5
	End Enum

	''' <summary>
	''' The same codes as CaseSecurity, under the name some callers use.
	''' </summary>
	Public Enum eCaseSecurity As Short
		Normal = CaseSecurity.Normal
		Sealed = CaseSecurity.Sealed
		Expunged = CaseSecurity.Expunged
		HideFromWeb = CaseSecurity.HideFromWeb
		Confidential = CaseSecurity.Confidential
		VORRequired = CaseSecurity.VORRequired
	End Enum

#End Region

#Region " Notes "

	''' <summary>
	''' tblCaseNote.PrivateNote: 0 = Public, 1 = Private, 2 = Judge, 3 = WebPersonal, 4 = Court; the
	''' prosecutor note kinds follow.
	''' </summary>
	Public Enum NoteType As Short
		[Public] = 0
		[Private] = 1
		Judge = 2
		WebPersonal = 3
		Court = 4
		Prosecutor = 5
		ProsecutorPrivate = 6
	End Enum

#End Region

#Region " Fees "

	''' <summary>
	''' tblFee.FeeType: 0 = Court Cost (1 time per case), 1 = Fine, 2 = Non-Case Fee, 3 = Restitution,
	''' 4 = Bond, 5 = Surety Bond, 6 = Service Fee, 7 = Filing Fee, 8 = Filing Fee Require Count,
	''' 9 = Fees for Payment Plans.
	''' </summary>
	Public Enum eFeeType As Short
		CourtCost = 0
		Fine = 1
		NonCaseFee = 2
		Restitution = 3
		Bond = 4
		SuretyBond = 5
		ServiceFee = 6
		FilingFee = 7
		FilingFeeRequireCount = 8
		PaymentPlanFee = 9
	End Enum

	''' <summary>
	''' tblFeeDisbursement.FeeDisbursementType: 0 - CourtCost, 1 - Fine, 2 - Non-Case Fee,
	''' 3 - Restitution, 4 - Bond, 5 - Fine Surcharge, 6 - Crime Stoppers Trust Fund,
	''' 7 - % Disburse From BaseFineAmount, 8 - % of Base Fine Add to Total, 9 - Interest,
	''' 10 - Flat Fee Add to Total Based on Count.
	''' </summary>
	Public Enum FeeDisbursementTypes As Short
		CourtCost = 0
		Fine = 1
		NonCaseFee = 2
		Restitution = 3
		Bond = 4
		FineSurcharge = 5
		CrimeStoppersTrustFund = 6
		PercentDisburseFromBaseFineAmount = 7
		PercentOfBaseFineAddToTotal = 8
		Interest = 9
		InterestDisbursementType = 9
		FlatFeeAddToTotalBasedOnCount = 10
	End Enum

	''' <summary>
	''' The same codes as FeeDisbursementTypes, under the name some callers use.
	''' </summary>
	Public Enum eFeeDisbursementType As Short
		CourtCost = FeeDisbursementTypes.CourtCost
		Fine = FeeDisbursementTypes.Fine
		NonCaseFee = FeeDisbursementTypes.NonCaseFee
		Restitution = FeeDisbursementTypes.Restitution
		Bond = FeeDisbursementTypes.Bond
		FineSurcharge = FeeDisbursementTypes.FineSurcharge
		CrimeStoppersTrustFund = FeeDisbursementTypes.CrimeStoppersTrustFund
		DiscountPercent = FeeDisbursementTypes.PercentDisburseFromBaseFineAmount
		PercentOfBaseFineAddToTotal = FeeDisbursementTypes.PercentOfBaseFineAddToTotal
		Interest = FeeDisbursementTypes.Interest
		FlatFeeAddToTotalBasedOnCount = FeeDisbursementTypes.FlatFeeAddToTotalBasedOnCount
	End Enum

	''' <summary>
	''' tblInterestTypeDisbursement.FeeCalculationType: how the interest of an interest type is figured.
	''' A fee disbursement made from an interest type carries None.
	''' </summary>
	Public Enum FeeCalculationTypes As Short
		None = 0
		Interest = 1
		Judgment = 2
	End Enum

	''' <summary>
	''' The same codes as FeeCalculationTypes, under the name some callers use.
	''' </summary>
	Public Enum FeeCalculationType As Short
		None = FeeCalculationTypes.None
		Interest = FeeCalculationTypes.Interest
		Judgment = FeeCalculationTypes.Judgment
	End Enum

	''' <summary>
	''' tblCourtTypeFee.SpecialUseCode, with the codes of FeeSpecialUse.
	''' </summary>
	Public Enum eSpecialUse As Short
		Normal = 0
		Fine = 1
		AdditionalFine = 2
		Restitution = 3
		PartialPayment = 4
		Affidavit = 5
		FailureToCompleteSchoolFee = 6
		LateFee = 7
		Registry = 8
	End Enum

#End Region

#Region " Scheduling, payment plans and TCATS "

	''' <summary>
	''' tblEventType auto-schedule code: 0 = No, 1 = Yes, any judge, 2 = Yes, only with judge on the
	''' case; scheduling with the judges assigned to the event type follows.
	''' </summary>
	Public Enum AutoScheduleCaseEventType As Short
		NoAutoSchedule = 0
		AutoScheduleFirstAvailable = 1
		AutoScheduleCaseJudge = 2
		AutoScheduleAssignedJudges = 3
	End Enum

	''' <summary>
	''' tblPaymentPlanStatus.PaymentPlanStatusSpecialUseCode: ACTIVE = 0, DEFAULTED = 1,
	''' REINSTATED = 2, DELETED = 3, INACTIVE = 4; the vacated status follows.
	''' </summary>
	Public Enum PaymentPlanStatusSpecialUseCodes As Short
		Active = 0
		Defaulted = 1
		Reinstated = 2
		Deleted = 3
		Inactive = 4
		Vacated = 5
	End Enum

	''' <summary>
	''' tblFieldDefault.SendToTCATS: whether a change of the field marks the citation for TCATS.
	''' </summary>
	Public Enum eSendToTCATS As Short
		NoAction = 0
		YesAutomaticallyIfHasValue = 1
		YesManually = 2
	End Enum

#End Region

#Region " Table and column names "

	''' <summary>
	''' Table and column names for the ForeignKeyTable attributes of the generated classes.
	''' </summary>
	Namespace TableNames

		Public NotInheritable Class tblCase
			Public Const TableName As String = "tblCase"
			Public Const CaseID As String = "CaseID"
			Public Const CaseNumber As String = "CaseNumber"
		End Class

		Public NotInheritable Class tblCaseDocket
			Public Const TableName As String = "tblCaseDocket"
			Public Const CaseDocketID As String = "CaseDocketID"
		End Class

		Public NotInheritable Class tblCaseTask
			Public Const TableName As String = "tblCaseTask"
			Public Const CaseTaskID As String = "CaseTaskID"
			Public Const CaseID As String = "CaseID"
			Public Const CaseDocketID As String = "CaseDocketID"
			Public Const TaskTypeID As String = "TaskTypeID"
			Public Const AssignedToPartyID As String = "AssignedToPartyID"
		End Class

		Public NotInheritable Class tblParty
			Public Const TableName As String = "tblParty"
			Public Const PartyID As String = "PartyID"
		End Class

	End Namespace

#End Region

End Namespace
