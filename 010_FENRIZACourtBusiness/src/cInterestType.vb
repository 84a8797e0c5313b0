Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared
Imports ElvaRo.Conversion
''' <summary>
''' Row class for tblInterestType. The e-properties below map the stored Int16 codes to the
''' cCaseFee enums.
''' </summary>
<Description("Stores different county specific interest types and all data associated with the interest. - Individual Row Class for the tblInterestType Table")> _
Public Class cInterestType
	Inherits cBaseInterestType
       Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub
	''		Returns the discrete value of the interest disbursement type
	Public Property eInterestDisbursementType() As cCaseFee.eInterestDisbursementType
		Get
			' Enum.Parse accepts numeric text, so an undefined stored code comes back unnamed
			' instead of failing.
			Return CType([Enum].Parse(GetType(cCaseFee.eInterestDisbursementType), Me.InterestDisbursementType.ToString), cCaseFee.eInterestDisbursementType)
		End Get
		Set(ByVal value As cCaseFee.eInterestDisbursementType)
			InterestDisbursementType = CInt16FromObj(value)
		End Set
	End Property
	''		Returns the discrete value of the percentage rate type
	Public Property ePercentageRateType() As cCaseFee.ePercentageRateType
		Get
			Return CType([Enum].Parse(GetType(cCaseFee.ePercentageRateType), Me.PercentageRateType.ToString), cCaseFee.ePercentageRateType)
		End Get
		Set(ByVal value As cCaseFee.ePercentageRateType)
			PercentageRateType = CInt16FromObj(value)
		End Set
	End Property
	''		Returns the discrete value of the Interest Type (day of month, throw next day etc)
	Public Property eInterestType() As cCaseFee.eInterestType
		Get
			Return CType([Enum].Parse(GetType(cCaseFee.eInterestType), Me.InterestType.ToString), cCaseFee.eInterestType)
		End Get
		Set(ByVal value As cCaseFee.eInterestType)
			InterestType = CInt16FromObj(value)
		End Set
	End Property

       Public Overrides Function ToString() As String
           Dim perrate As String = String.Empty
           Select Case ePercentageRateType
               Case cCaseFee.ePercentageRateType.VariableUseTable
                   ' Uses the dated table rate for today, so when no record covers today the
                   ' label shows IR@0%, not the PaymentPlanInterestRate fallback.
                   perrate = String.Format("IR@{0}%", Math.Round((GlobalClass.InterestRates.InterestRateByDate(GlobalClass.Database.GetCurrentDateTime)) * 100, 2))
               Case cCaseFee.ePercentageRateType.Fixed
                   If PercentageRate > 0 Then
                       perrate = String.Format("IR@{0}%", Math.Round(PercentageRate * 100, 2))
                   Else
                       perrate = "IR@(Editable)%"
                   End If

               Case Else
           End Select
           ' An undefined InterestType code yields no name, which leaves the parentheses empty.
           Dim myType As String = [Enum].GetName(GetType(cCaseFee.eInterestType), Me.InterestType)
           Return String.Format("{0} {1} ({2}) ", Me.Description, perrate, myType)
       End Function
	''	  Returns whether or not the percentage rate can be selected.  Based upon rights
	Public ReadOnly Property AllowChoosePercentageRate() As Boolean
		Get
			Select Case ePercentageRateType
				Case cCaseFee.ePercentageRateType.VariableUseTable
					Return False
				Case cCaseFee.ePercentageRateType.Fixed
					If Me.PercentageRate > 0 Then Return False Else Return True
				Case Else
			End Select
		End Get
	End Property

	''' <summary>
	''' None and CurrentInterestRate return the table rate for pdate, or 0 when none covers it.
	''' Fixed returns PercentageRate as stored, even when it is 0.
	''' </summary>
	Public Function CurrentPercentageRate(ByVal pdate As Date) As Decimal
		Select Case ePercentageRateType
			Case cCaseFee.ePercentageRateType.VariableUseTable
				Return GlobalClass.InterestRates.InterestRateByDate(pdate)
			Case cCaseFee.ePercentageRateType.Fixed
				Return PercentageRate
			Case Else
		End Select

	End Function
End Class
