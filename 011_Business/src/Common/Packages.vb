' Holds e-recording package data. Each eRecord carries one package's submission, recording, book
' and page, and fee details. Packages is a list of them that can start empty or be filled from any
' sequence of records.
Namespace Common
Public Class Packages
    Inherits List(Of Common.eRecord)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies the items in enumeration order. A null sequence makes AddRange throw.
    ''' </summary>
    Public Sub New(ByVal items As IEnumerable(Of Common.eRecord))
        Me.AddRange(items)
    End Sub

End Class

Public Class eRecord

#Region "Properties"

    Property eRecordID() As Integer
    Property PackageSubmitted() As String
    Property DateSubmitted() As DateTime
    Property PackageRecorded() As String
    Property RecordDate() As DateTime
    Property NumberOfPages() As Integer
    Property ClerkNumber() As String
    Property BookType() As String
    Property BookNumber() As String
    Property PageNumber() As String
    Property PackageID() As String
    Property TransactionID() As Integer
    Property ReceiptNumber() As String
    Property RecordingFees() As Decimal
    Property Status() As String
    Property Errors() As String
    Property UserName() As String = String.Empty
    Property Password() As String = String.Empty


#End Region

End Class
End Namespace
