' Declares one member that supplies WinForms autocomplete suggestions for a named field, narrowed
' by a filter value.
Imports System.Windows.Forms
Imports System.Xml.Serialization
Public Interface IAutoCompleteSupport
#Region " Autocomplete Data Support "
	Function GetAutoCompleteData(ByVal psField As String, ByVal pFilter As FENRIZAFilterValue) As AutoCompleteStringCollection
#End Region

End Interface
