' Extends the interest-type disbursement row with a FoundInFeeDisbursements flag and a typed view
' of FeeCalculationType. It also copies this row's settings onto a fee disbursement record.
' SetFeeDisbursementValues marks that record as an interest disbursement that points back to this
' row. It copies the percentage, base amount, ledger, code, active flag and effective dates, then
' saves the record at once.
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared
Imports ElvaRo.Conversion

<Description("(tblInterestTypeDisbursement table has no MS_Description Extended Property) - Individual Row Class for the tblInterestTypeDisbursement Table")> _
Public Class cInterestTypeDisbursement
	Inherits cBaseInterestTypeDisbursement
       Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub
	''' <summary>
	''' Set and read by callers; the collection's ClearFoundInFeeDisbursements resets it on every
	''' row.
	''' </summary>
	Public Property FoundInFeeDisbursements As Boolean
	Public Property eFeeCalculationType() As CourtConstants.FeeCalculationTypes
		Get
			' The stored number is parsed through its string form, so a value with no matching
			' enum member still comes back as that number.
			Return CType([Enum].Parse(GetType(CourtConstants.FeeCalculationTypes), Me.FeeCalculationType.ToString), CourtConstants.FeeCalculationTypes)
		End Get
		Set(ByVal value As CourtConstants.FeeCalculationTypes)
			FeeCalculationType = CInt16FromObj(value)
		End Set
	End Property

	Sub SetFeeDisbursementValues(ByVal pfeedisb As cFeeDisbursement)
		With pfeedisb
			.InterestTypeDisbursementID = ID
			.FeeDisbursementType = CInt16FromObj(CourtConstants.FeeDisbursementTypes.InterestDisbursementType)
			' The calculation type is set to None rather than copied from this row, and both
			' priorities come from the global InterestPaymentPriority.
			.FeeCalculationType = CInt16FromObj(CourtConstants.FeeCalculationTypes.None)
			.FeePercentage = FeePercentage
			.FeeBaseAmount = FeeBaseAmount
			.MasterGLID = MasterGLID
			.DisbursementCode = DisbursementCode
			.Active = Active
			.StartEffectiveDate = StartEffectiveDate
			.EndEffectiveDate = EndEffectiveDate
			.PaymentPriority = GlobalClass.InterestPaymentPriority
			.DisbursementPriority = .PaymentPriority
			' Saving happens here, so each call writes the fee disbursement to the database.
			.Save()
		End With
	End Sub
End Class
