''' <summary>
''' Lists three base object kinds: Item, Collection and cCase.
''' </summary>
Public Enum BaseItemType
	Item
	Collection
	cCase
End Enum
