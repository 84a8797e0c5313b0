' Bundles one recording endorsement: page count, recording date, county and state, clerk, book and
' page references, fees, payment identifiers and the endorsed files. The single constructor fills
' these values once. Every property except RawData is read-only, so after construction the object
' is a fixed snapshot apart from the one free-form RawData string.
Namespace Main
    Public Class RecordingEndorsement

#Region "Private members"

        ''' <summary>
        ''' The constructor writes every field below except _rawData, so the String.Empty
        ''' initializers are always replaced by whatever the caller passes, Nothing included.
        ''' _rawData is the only field that keeps String.Empty until RawData is assigned.
        ''' </summary>
        Private _numberOfPages As Integer
        Private _recordedDate As DateTime
        Private _recordedCounty As String = String.Empty
        Private _recordedState As String = String.Empty
        Private _clerkNumber As String = String.Empty
        Private _bookType As String = String.Empty
        Private _bookNumber As String = String.Empty
        Private _pageNumber As String = String.Empty
        ''' <summary>
        ''' Decimal keeps fee amounts exact in base ten, so a fee such as 12.10 is stored without
        ''' binary rounding.
        ''' </summary>
        Private _recordingFees As Decimal
        ''' <summary>
        ''' Holds the caller's array reference itself rather than a copy. The constructor and
        ''' EndorsedFiles share that one array, so changes a caller makes to its elements after
        ''' construction show through this object.
        ''' </summary>
        Private _endorsedFiles() As File
        Private _paymentType As String = String.Empty
        Private _transactionId As String = String.Empty
        Private _receiptNumber As String = String.Empty
        Private _rawData As String = String.Empty

#End Region

#Region "Public properties"

        ''' <summary>
        ''' Returns the page count as given. The constructor applies no range check, so zero or
        ''' negative counts pass through unchanged.
        ''' </summary>
        Public ReadOnly Property NumberOfPages As Integer
            Get
                Return _numberOfPages
            End Get
        End Property

        Public ReadOnly Property RecordedDate As DateTime
            Get
                Return _recordedDate
            End Get
        End Property

        Public ReadOnly Property County As String
            Get
                Return _recordedCounty
            End Get
        End Property

        Public ReadOnly Property State As String
            Get
                Return _recordedState
            End Get
        End Property

        Public ReadOnly Property ClerkNumber As String
            Get
                Return _clerkNumber
            End Get
        End Property

        Public ReadOnly Property BookType As String
            Get
                Return _bookType
            End Get
        End Property

        ''' <summary>
        ''' Book and page references are kept as text, so leading zeros or non-numeric references
        ''' survive exactly as passed in.
        ''' </summary>
        Public ReadOnly Property BookNumber As String
            Get
                Return _bookNumber
            End Get
        End Property

        Public ReadOnly Property PageNumber As String
            Get
                Return _pageNumber
            End Get
        End Property

        Public ReadOnly Property Fees As Decimal
            Get
                Return _recordingFees
            End Get
        End Property

        Public ReadOnly Property EndorsedFiles() As File()
            Get
                Return _endorsedFiles
            End Get
        End Property

        Public ReadOnly Property PaymentType As String
            Get
                Return _paymentType
            End Get
        End Property

        Public ReadOnly Property TransactionId As String
            Get
                Return _transactionId
            End Get
        End Property

        Public ReadOnly Property ReceiptNumber As String
            Get
                Return _receiptNumber
            End Get
        End Property

        ''' <summary>
        ''' This is the only property with a setter, and the constructor does not touch it, so it
        ''' reads String.Empty until assigned.
        ''' </summary>
        Public Property [RawData] As String
            Get
                Return _rawData
            End Get
            Set(value As String)
                _rawData = value
            End Set
        End Property

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Copies each argument straight into its field with no null, empty or range checks.
        ''' RawData is not a parameter and keeps its default.
        ''' </summary>
        Public Sub New(pageCount As Integer, recordDate As DateTime, recordedCounty As String, recordedState As String, clerkNum As String,
                       recordedBookType As String, book As String, page As String, recordFees As Decimal, files() As File,
                       typeOfPayment As String, transId As String, receiptNum As String)
            _numberOfPages = pageCount
            _recordedDate = recordDate
            _recordedCounty = recordedCounty
            _recordedState = recordedState
            _clerkNumber = clerkNum
            _bookType = recordedBookType
            _bookNumber = book
            _pageNumber = page
            _recordingFees = recordFees
            _endorsedFiles = files
            _paymentType = typeOfPayment
            _transactionId = transId
            _receiptNumber = receiptNum
        End Sub

#End Region

    End Class
End Namespace
