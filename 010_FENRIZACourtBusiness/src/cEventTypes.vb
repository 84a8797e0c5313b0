Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cEventType objects for tblEventType. The table class cBaseEventTypes holds the loaders.
''' </summary>
Public Class cEventTypes
	Inherits cBaseEventTypes
	Implements IAutoCompleteSupport

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		_AutoCompleteData = New FENRIZAAutoCompleteHelper()
	End Sub

	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
		_AutoCompleteData = New FENRIZAAutoCompleteHelper()
	End Sub

	Protected _AutoCompleteData As FENRIZAAutoCompleteHelper

	''' <summary>
	''' The values of psField over the event types that pass pFilter (a filter with an empty Field passes
	''' all), built once per field and filter and kept in the helper.
	''' </summary>
	Public Function GetAutoCompleteData(ByVal psField As String, ByVal pFilter As FENRIZAFilterValue) As System.Windows.Forms.AutoCompleteStringCollection Implements IAutoCompleteSupport.GetAutoCompleteData
		Dim pData As System.Windows.Forms.AutoCompleteStringCollection = Nothing
		If _AutoCompleteData.ContainsByFieldAndfilter(psField, pFilter) Then
			pData = _AutoCompleteData.GetByFieldAndFilter(psField, pFilter)
		End If
		If pData Is Nothing Then
			pData = New System.Windows.Forms.AutoCompleteStringCollection
			Dim sName As String = Me.Sort(psField)
			For Each et As cEventType In Me
				If pFilter IsNot Nothing AndAlso pFilter.Field <> "" Then
					If Not pFilter.DoCompare(et.FieldByName(pFilter.Field), Nothing) Then Continue For
				End If
				pData.Add(StringUtils.GetString(et.FieldByName(psField), ""))
			Next
			Me.Sort(sName)
			_AutoCompleteData.addByFieldFilter(pData, psField, pFilter)
		End If
		Return pData
	End Function

End Class
