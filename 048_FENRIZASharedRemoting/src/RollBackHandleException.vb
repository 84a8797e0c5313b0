''' <summary>
''' Declares a callback that takes a cRollBackException, plus an enum naming the sources and kinds
''' of rollback exceptions.
''' </summary>
Public Delegate Sub RollBackDelegate(ByVal pRollBackException As cRollBackException)

Public Enum enumRollBackExceptionType
	cSequenceNumber
	cCase
	cDocument
	cEvent
	cParty
	cPartyAddress
	frmYearlyCalendar1A
	frmYearlyCalendar1B
	frmYearlyCalendar2
	frmLogin
	FENRIZABaseClassCollection
	PTBBaseClassItem
	PostTransaction
	PostAdjustment
	Save
	Database
	BLLValidationError
	CriticalError
	Notify
End Enum
