''' <summary>
''' Plain data classes: a response holding status, error text, a record count, a Transcript, PDF
''' bytes and a Transaction with an ID and a decimal amount.
''' </summary>
Public Class TranscriptRecordResponse
    Public Property Status As String = ""
    Public Property Transaction As Transaction
    Public Property RecordCount As Integer = 0
    Public Property [Error] As String = ""
    Public Property Transcript As Transcript = Nothing
    ''' <summary>
    ''' TranscriptPdf has no initializer, so it stays Nothing until assigned, unlike Status and
    ''' Error.
    ''' </summary>
    Public Property TranscriptPdf As Byte()
End Class
Public Class Transaction
    Public Property Transactionid As Integer
    Public Property TransactionAmount As Decimal
End Class
