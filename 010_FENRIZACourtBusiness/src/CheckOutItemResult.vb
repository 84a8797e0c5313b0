''' <summary>
''' Carries three integer IDs (StorageItemID, CaseID and CSCFCourtTypeID), each zero until assigned.
''' </summary>
Public Class CheckOutItemResult
    Public Property StorageItemID As Integer
    Public Property CaseID As Integer
    Public Property CSCFCourtTypeID As Integer
End Class
