''' <summary>
''' Warning is 0, so an unset ValidationLevel reads as Warning, not Error.
''' </summary>
Public Enum ValidationLevel
	Warning
	[Error]
	' A rule that only signals (for example ShouldAddStatuteFee): it blocks nothing.
	None
	' A rule that sets up a fee (cFee's fee validations).
	FEE
End Enum
