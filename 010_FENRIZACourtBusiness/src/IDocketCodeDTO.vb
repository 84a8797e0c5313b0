''' <summary>
''' A docket code that keeps its party docket codes and default rights as child lists and reloads
''' them on request.
''' </summary>
Public Interface IDocketCodeDTO
	Sub RefreshDefaultRights()
	Sub RefreshPartyDocketCodes()
End Interface
