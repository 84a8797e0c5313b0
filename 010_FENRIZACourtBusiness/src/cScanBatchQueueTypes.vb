' Adds lookups over a set of scan batch queue types, which are ordered within a batch type by
' Sequence. Lookup by key ignores case. GetLastQueue finds the highest sequence, but only when
' every loaded row shares one batch type. Both GetNextQueueTypeInSequence overloads re-sort the
' collection by ScanBatchTypeID then Sequence, leaving it in that order. They then return the
' first row of the same batch type with a greater sequence.
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

<Description("Stores the queuetypes used in central batch scan. - Collection of cScanBatchQueueType objects for tblScanBatchQueueType Table")> _
Public Class cScanBatchQueueTypes
	Inherits cBaseScanBatchQueueTypes

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
		'Do not initialize anything that is already initialized in table class
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not initialize anything that is already initialized in table class
	End Sub
	Public Function GetByScanBatchQueueTypeKey(ByVal pKey As String) As cScanBatchQueueType
		For Each qt As cScanBatchQueueType In Me
			' Both sides are lowered before comparing, and the first match wins.
			If qt.ScanBatchQueueTypeKey.ToLower = pKey.ToLower Then Return qt
		Next
		Return Nothing
	End Function
	Public Function GetLastQueue() As cScanBatchQueueType
		If Count = 0 Then Return Nothing
		Dim scanbatchtypeid As Integer = 0
		' -100 is the starting floor, so a sequence at or below it is never picked as the maximum.
		Dim maxseq As Integer = -100
		For Each scq As cScanBatchQueueType In Me
			' Zero means no batch type has been seen yet; rows mixing types 3 and 4 return
			' Nothing.
			If scanbatchtypeid = 0 Then
				scanbatchtypeid = scq.ScanBatchTypeID
			Else
				If scanbatchtypeid <> scq.ScanBatchTypeID Then
					Return Nothing
				End If
			End If

			If scq.Sequence > maxseq Then
				maxseq = scq.Sequence
			End If
		Next
		' The result is fetched by batch type and sequence rather than taken from the loop.
		Return GetByScanBatchTypeIDSequence(scanbatchtypeid, maxseq)
	End Function
	Public Function GetNextQueueTypeInSequence(ByVal pqueueType As cScanBatchQueueType) As cScanBatchQueueType
		' Nothing in gives Nothing out, and so does a queue type that already has the highest
		' sequence.
		If pqueueType Is Nothing Then Return Nothing
		' Sorting first makes the first greater sequence the immediate next one: sequences 1, 3, 5
		' with a current value of 1 give 3.
		Sort("ScanBatchTypeID, Sequence")
		For scan As Integer = 0 To Count - 1
			If Items(scan).ScanBatchTypeID = pqueueType.ScanBatchTypeID Then
				If Items(scan).Sequence > pqueueType.Sequence Then
					Return Items(scan)
				End If
			End If
		Next
		Return Nothing
	End Function
	Public Function GetNextQueueTypeInSequence(ByVal pscanBatchTypeID As Integer, ByVal pSeq As Integer) As cScanBatchQueueType
		Sort("ScanBatchTypeID, Sequence")
		For scan As Integer = 0 To Count - 1
			If Items(scan).ScanBatchTypeID = pscanBatchTypeID Then
				If Items(scan).Sequence > pSeq Then
					Return Items(scan)
				End If
			End If
		Next
		Return Nothing
	End Function
End Class
