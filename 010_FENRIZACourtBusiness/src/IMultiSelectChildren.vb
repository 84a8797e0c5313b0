''' <summary>
''' This interface defines the properties and functions that expose properties
''' being used as children in a multiple selection
''' </summary>
''' <remarks></remarks>
Public Interface IMultiSelectChildren
	''' <summary>
	''' Each property exposes one child collection that a multiple selection fills.
	''' </summary>
	ReadOnly Property CaseChargeProbationConditions() As cCaseChargeProbationConditions
	ReadOnly Property CaseChargeSentenceProvisions() As cCaseChargeSentenceProvisions
	ReadOnly Property CaseChargeSpecialSentenceProvisions() As cCaseChargeSpecialSentenceProvisions
	ReadOnly Property CaseChargeSentenceStatuses() As cCaseChargeSentenceStatuses
	''' <summary>
	''' The case owning the charges whose children are selected.
	''' </summary>
	ReadOnly Property ParentCase() As cCase

End Interface
