''' <summary>
''' Objects that returns the results of a batch party address update.
''' </summary>
Public Class PartyAddressUpdateResult
    ''' <summary>
    ''' With no initializers, strings start as Nothing and numbers at 0, unlike the empty-string
    ''' defaults elsewhere.
    ''' </summary>
    Public Property CaseNumber As String
    Public Property Address As String
    Public Property CourtTypeID As Integer
    Public Property CasePartyID As Integer
    Public Property [Checked] As Boolean
    Public Property CaseStatus As String

End Class 'PartyAddressUpdateResult
