' Extends the scan batch type row with its queue types, which are loaded by ScanBatchTypeID on
' first access and then cached on the instance. The rights check and the stamp lookup both read
' through that cached collection, so both see the same loaded rows.
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

<Description("Holds data about Batch Types for a county. - Individual Row Class for the tblScanBatchType Table")> _
Public Class cScanBatchType
	Inherits cBaseScanBatchType
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub
	Private _ScanBatchQueueTypes As cScanBatchQueueTypes = Nothing
	Public ReadOnly Property ScanBatchQueueTypes() As cScanBatchQueueTypes
		Get
			If _ScanBatchQueueTypes Is Nothing Then
				' Built with the same database and global objects as this row.
				_ScanBatchQueueTypes = New cScanBatchQueueTypes(_DB_, GlobalClass)
				_ScanBatchQueueTypes.LoadByScanBatchTypeID(Me.ScanBatchTypeID)
			End If
			Return _ScanBatchQueueTypes
		End Get
	End Property
	Public Function QueueTypeExistsAndUserHasRights(ByVal pQueueTypeKey As String) As Boolean
		For Each qt As cScanBatchQueueType In ScanBatchQueueTypes
			' This key comparison is case-sensitive, unlike GetByScanBatchQueueTypeKey; a matching
			' key without the right keeps searching.
			If qt.ScanBatchQueueTypeKey = pQueueTypeKey Then
				If _DB.CurrentUser.Rights.CanAccess(qt.RightName) Then Return True
			End If
		Next
		Return False
	End Function
	Public Function StampOnlyQueueTypeID() As Integer
		' Sorts the cached collection in place by descending Sequence, so the highest-sequence
		' queue flagged StampAllImagesInThisQueue is returned. That order persists for later
		' readers of ScanBatchQueueTypes.
		ScanBatchQueueTypes.Sort("Sequence DESC")
		For Each qt As cScanBatchQueueType In ScanBatchQueueTypes
			If qt.StampAllImagesInThisQueue Then Return qt.ID
		Next
	End Function
End Class
