''' <summary>
''' Declared separately from the single-item interface, so one class may implement both.
''' </summary>
Public Interface ISubPartyCollectionClass
	''' <summary>
	''' This should be a unique string to show the current item type and match the "assignedpartytype" stored in a case party record
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Going with "Mineral Owner","Joint Owner","Contact - (item type)" e.g. "Contact - Contractor"</remarks>
	ReadOnly Property AssociatedPartyType() As String
	Function Load() As Integer
End Interface

''' <summary>
''' The value must equal the assigned party type string stored on the case party record.
''' </summary>
Public Interface ISubPartySingleItemClass
	''' <summary>
	''' This should be a unique string to show the current item type and match the "assignedpartytype" stored in a case party record
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Going with "Mineral Owner","Joint Owner","Contact - (item type)" e.g. "Contact - Contractor"</remarks>
	ReadOnly Property AssociatedPartyType() As String
End Interface
