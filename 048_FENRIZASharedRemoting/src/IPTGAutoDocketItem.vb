''' <summary>
''' This class is used for auto docketing alerts. When you create an item in the 
''' Case Calendar or Case File Manager datasheets this class gets created automatically and added
''' to the HandleOpen() event of the datasheet. Within the Handle Save of the datasheets there should
''' be code to look for the MultiCAseAutoDocket property, if this is true you then loop through the 
''' CaseIDs collection and for each ID issue the AutoDocketEvent to the backend.
''' </summary>
''' <remarks></remarks>
Public Interface IPTGAutoDocketItem
	''' <summary>
	''' Read-only through this interface, so the implementer alone decides when it is true.
	''' </summary>
	ReadOnly Property MultiCaseAutoDocket As Boolean
	''' <summary>
	''' Settable, so a caller can swap in a whole new ID list as well as edit the existing one.
	''' </summary>
	Property AutoDocketCaseIDs() As List(Of Integer)
End Interface
