''' <summary>
''' The fee types (tblFee.FeeType) that court type fee rules tell apart: 0 = Court Cost, 1 = Fine,
''' 9 = Fees for Payment Plans, then the judgment, payment and interest adjustment fees.
''' </summary>
Partial Public Class cCourtType

	Public Enum CCourtTypeFee As Short
		CourtCost = 0
		Fine = 1
		PaymentPlanFee = 9
		Judgment = 10
		Payments = 11
		InterestAdjustment = 12
	End Enum

End Class
