Option Explicit On


''' <summary>
''' Objects that contains information for a search by Court Type of a storage item.
''' </summary>
Public Class StorageItemCourtTypeSearchResult

    Public Property CaseNumber As String

    Public Property CaseID As Integer

    Public Property StorageItemID As Integer

    ''' <summary>
    ''' This is text rather than an integer ID as in PartyAddressUpdateResult, and it starts as
    ''' Nothing.
    ''' </summary>
    Public Property CourtType As String

End Class
