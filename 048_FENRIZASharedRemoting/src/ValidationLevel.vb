''' <summary>
''' Warning is 0, so an unset ValidationLevel reads as Warning, not Error.
''' </summary>
Public Enum ValidationLevel
	Warning
	[Error]
End Enum
