''' <summary>
''' Contract for a control bound to a citation, its parent case and its case charge. SaveCitation
''' returns success, and events announce citation changes, additions, copy-from-previous requests
''' and a table.field name to highlight.
''' </summary>
Public Interface ICitationControl
	Property Citation As cCitation
	Property ParentCase As cCase
	Property Enabled As Boolean
	Property CopyAvailable As Boolean
	Property CaseCharge As cCaseCharge
	Function SaveCitation() As Boolean
	Sub FocusField(ByVal pFieldName As String)

	Event CitationChanged(ByVal NewCitation As cCitation, ByVal e As System.EventArgs)
	Event CopyFromPrevious(ByVal sender As cCitation, ByVal e As System.EventArgs)
	Event HighlightField(ByVal fieldTableNameDotfieldName As String, ByVal e As System.EventArgs)

	Sub Dispose()
	Sub Focus()
	Sub Populate()
	Sub BringToFront()
	Event CitationAdded(ByVal sender As cCitation, ByVal e As System.EventArgs)
End Interface
