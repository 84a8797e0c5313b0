' Defines the shared state and abstract operations of a recording-package submitter. It stores the
' Package being sent, credentials, a URL, status and error text, payment settings, case and
' reference numbers, state and county FIPS codes, a submitter party and a consideration amount.
' Subclasses supply the actual work through the abstract Submit overloads, Retrieve, GetStatus,
' DocumentTypes, RequiredFields, the certificate and endorsement calls, and the image check. Two
' shared helpers convert between MIME strings, eFileType values and file extensions.
' eRecordSubmitterParty is a plain holder of the submitter's name, phone and address.
Imports eRecord.RecordEnums
Imports System.Xml
Imports eRecord.Main

Namespace Main

    Public MustInherit Class eRecordPackage

		''' <summary>
		''' Created in the constructor, so Transaction is not Nothing unless a caller assigns
		''' Nothing.
		''' </summary>
		Private _package As Package
        ''' <summary>
        ''' Credentials, URL, status and error text are plain strings with no validation, and each
        ''' starts empty.
        ''' </summary>
        Private _username As String = String.Empty
        Private _password As String = String.Empty
        Private _errors As String = String.Empty
        Private _url As String = String.Empty
        Private _status As String = String.Empty
        Private _reference As String = String.Empty
        ''' <summary>
        ''' The payment defaults are strings, not numbers: type "ACH", minimum "0" and maximum
        ''' "10000.00". Nothing in this class parses or checks them.
        ''' </summary>
        Private _paymentType As String = "ACH"
        Private _minAmount As String = "0"
        Private _maxAmount As String = "10000.00"
        Private _referenceNum As String = String.Empty
        Private _caseNumber As String = String.Empty
        ''' <summary>
        ''' Starts empty, unlike Document.PriaVersion, which starts at "1.2".
        ''' </summary>
        Private _priaVersion As String = String.Empty
        Private _stateCode As String = String.Empty
        Private _stateFIPSCode As String = String.Empty
        Private _countyFIPSCode As String = String.Empty
        ''' <summary>
        ''' Nothing until assigned.
        ''' </summary>
        Private _submitterParty As eRecordSubmitterParty = Nothing
		Public Property Transaction() As Package
			Get
				Return _package
			End Get
			Set(ByVal value As Package)
				_package = value
			End Set
		End Property
		Public Property Password() As String
			Get
				Return _password
			End Get
			Set(ByVal Value As String)
				_password = Value
			End Set
		End Property
		Public Property Username() As String
			Get
				Return _username
			End Get
			Set(ByVal Value As String)
				_username = Value
			End Set
		End Property
		Public Property Reference() As String
			Get
				Return _reference
			End Get
			Set(ByVal value As String)
				_reference = value
			End Set
		End Property
		Public Property Errors() As String
			Get
				Return _errors
			End Get
			Set(ByVal Value As String)
				_errors = Value
			End Set
		End Property
		Public Property URL() As String
			Get
				Return _url
			End Get
			Set(ByVal Value As String)
				_url = Value
			End Set
		End Property
		Public Property Status() As String
			Get
				Return _status
			End Get
			Set(ByVal Value As String)
				_status = Value
			End Set
		End Property
		Public Property PaymentType() As String
			Get
				Return _paymentType
			End Get
			Set(ByVal value As String)
				_paymentType = value
			End Set
		End Property
		Public Property MinAmount() As String
			Get
				Return _minAmount
			End Get
			Set(ByVal value As String)
				_minAmount = value
			End Set
		End Property
		Public Property MaxAmount() As String
			Get
				Return _maxAmount
			End Get
			Set(ByVal value As String)
				_maxAmount = value
			End Set
		End Property
		Public Property PaymentReferenceNumber() As String
			Get
				Return _referenceNum
			End Get
			Set(ByVal value As String)
				_referenceNum = value
			End Set
		End Property
		Public Property CaseNumber() As String
			Get
				Return _caseNumber
			End Get
			Set(ByVal value As String)
				_caseNumber = value
			End Set
		End Property
		Public Property PriaVersion() As String
			Get
                Return _priaVersion
			End Get
			Set(ByVal Value As String)
				_priaVersion = Value
			End Set
		End Property
		Public Property StateCode() As String
			Get
				Return _stateCode
			End Get
			Set(ByVal Value As String)
				_stateCode = Value
			End Set
		End Property
		''' <summary>
		''' Gets or sets the state FIPS Code
		''' </summary>
		''' <value>Specifies the 2 digit state FIPS code.</value>
		''' <remarks></remarks>
		Public Property StateFIPSCode() As String
			Get
				Return _stateFIPSCode
			End Get
			Set(ByVal value As String)
				_stateFIPSCode = value
			End Set
		End Property

		''' <summary>
		''' Gets or sets the county FIPS Code
		''' </summary>
		''' <value>Specifies the 3 digit County FIPS code.</value>
		''' <remarks></remarks>
		Public Property CountyFIPSCode() As String
			Get
				Return _countyFIPSCode
			End Get
			Set(ByVal value As String)
				_countyFIPSCode = value
			End Set
		End Property

        Public Property SubmitterParty() As eRecordSubmitterParty
            Get
                Return _submitterParty
            End Get
            Set(ByVal value As eRecordSubmitterParty)
                _submitterParty = value
            End Set
        End Property
        ''' <summary>
        ''' A Decimal that starts at 0, unlike the string-typed payment amounts above.
        ''' </summary>
        Private _ConsiderationAmount As Decimal
        Public Property ConsiderationAmount() As Decimal
            Get
                Return _ConsiderationAmount
            End Get
            Set(ByVal value As Decimal)
                _ConsiderationAmount = value
            End Set
        End Property
        ''' <summary>
        ''' When implemented in an inherited class, returns the root Package node.
        ''' </summary>
        ''' <value>Sometimes this will be of type <value>XmlNode</value>, other times of type <value>XmlElement</value>.</value>
        ''' <remarks></remarks>
        Public MustOverride Property PackageNode() As XmlNode

		''' <summary>
		''' When implemented in an inherited class, formats the package and submits it for processing.
		''' </summary>
		''' <returns><c>True</c> if the document was successfully submitted, otherwise
		''' false.</returns>
		''' <remarks></remarks>
		Public MustOverride Function Submit() As Boolean
		''' <summary>
		''' When implemented in an inherited class, formats the package and submits it for processing.
		''' </summary>
		''' <returns><c>True</c> if the document was successfully submitted, otherwise
		''' false.</returns>
		''' <remarks></remarks>
		Public MustOverride Function Submit(ByVal wait As Boolean) As Boolean
		Public MustOverride Function Submit(ByVal document As XmlDocument) As Boolean
		''' <summary>
		''' When implemented in an inherited class, authenticates the user, formats the package 
		''' and submits it for processing.
		''' </summary>
		''' <remarks></remarks>
        Public MustOverride Function Submit(ByVal document As XmlDocument, ByVal Guid As String) As Boolean

        ''' <summary>
        ''' These overloads take the package as a string with an id, optionally with an XmlDocument
        ''' as well, or as an XmlDocument with a Guid and an explicit URL. The base class supplies
        ''' no default for any of them.
        ''' </summary>
        Public MustOverride Function Submit(ByVal doc As String, ByVal id As String) As Boolean
        Public MustOverride Function Submit(ByVal doc As String, ByVal id As String, ByVal document As XmlDocument) As Boolean
        Public MustOverride Function Submit(ByVal document As XmlDocument, ByVal Guid As String, ByVal sUrl As String) As Boolean

        ''' <summary>
        ''' referenceNumber is typed Object, as in GetStatus, so each subclass decides which
        ''' identifier form it accepts.
        ''' </summary>
        Public MustOverride Function Retrieve(ByVal referenceNumber As Object) As Boolean
		''' <summary>
		''' When implemented in an inherited class, retrieves the eRecord Document 
		''' Types and the date they were last updated.
		''' </summary>
		''' <param name="dateStamp">When this method returns, contains a <c>String</c> 
		''' value specifying the date the Document Types were last modified.</param>
		''' <remarks></remarks>
        Public MustOverride Function DocumentTypes(ByRef dateStamp As String) As String
        ''' <summary>
        ''' Returns a DataSet describing the fields for the given document type string; its shape is
        ''' set by the subclass.
        ''' </summary>
        Public MustOverride Function RequiredFields(ByVal documentType As String) As DataSet
		Public MustOverride Overloads Function Version() As String
		''' <summary>
		''' Reports success as a Boolean and passes the certificate bytes back through the ByRef
		''' array.
		''' </summary>
		Public MustOverride Overloads Function CountyCertificate(ByRef certificate() As Byte) As Boolean
		''' <summary>
		''' MustOverride Overrides forces every concrete subclass to supply its own ToString instead
		''' of inheriting Object's.
		''' </summary>
		Public MustOverride Overrides Function ToString() As String
		Public MustOverride Overloads Function GetStatus(ByVal referenceNumber As Object) As String
        Public MustOverride Function CreateEndorsement(obj As Object, rawData As String) As RecordingEndorsement
        ''' <summary>
        ''' Compares the sent XML with the recordedFiles array and reports the outcome as a Boolean.
        ''' </summary>
        Public MustOverride Function CheckForImageMatch(ByVal sentXml As String, ByVal recordedFiles() As File) As Boolean
        ''' <summary>
        ''' Protected, so only subclasses can construct an instance; each one starts with a new
        ''' Package.
        ''' </summary>
        Protected Sub New()
            _package = New Package
        End Sub


        ''' <summary>
        ''' Matches case-insensitively, so "IMAGE/TIFF" gives Tiff; for the four types listed it
        ''' inverts File.MimeType. An unknown string leaves fileType unassigned and returns the
        ''' enum's zero value, and a Nothing argument throws on ToLower.
        ''' </summary>
        Public Shared Function MIMEStringToFileType(ByVal type As String) As eFileType
            Dim fileType As eFileType
            Select Case type.ToLower
                Case "image/tiff"
                    fileType = eFileType.Tiff
                Case "application/pdf"
                    fileType = eFileType.PDF
                Case "application/msword"
                    fileType = eFileType.Word
                Case "image/bmp"
                    fileType = eFileType.Bitmap
            End Select
            Return fileType
        End Function

        ''' <summary>
        ''' Convert eFileType to the corresponding file extension
        ''' </summary>
        ''' <param name="eType"></param>
        ''' <returns>string containing the file extension</returns>
        ''' <remarks></remarks>
        Public Shared Function eFileTypeToFileExtension(ByVal eType As eFileType) As String
            ' A type without a case returns an empty string.
            Dim sExt As String = String.Empty

            Select Case eType
                Case eFileType.Bitmap
                    sExt = ".bmp"
                ' Html has its own extension here, but Document.AddFile classifies .html files as
                ' Bitmap. A file added from "page.html" therefore maps back to ".bmp".
                Case eFileType.Html
                    sExt = ".html"
                Case eFileType.PDF
                    sExt = ".pdf"
                Case eFileType.Tiff
                    sExt = ".tif"
                Case eFileType.Word
                    sExt = ".doc"
            End Select

            Return sExt
        End Function

    End Class

    ''' <summary>
    ''' A plain property bag with a public parameterless constructor; every field starts as Nothing,
    ''' not as an empty string.
    ''' </summary>
    Public Class eRecordSubmitterParty
        Private _UnparsedName As String
        Private _PhoneNumber As String
        Private _Address As String
        Private _City As String
        Private _State As String
        Private _Zip As String
        Public Sub New()
        End Sub
        Public Property UnparsedName() As String
            Get
                Return _UnparsedName
            End Get
            Set(ByVal value As String)
                _UnparsedName = value
            End Set
        End Property
        Public Property PhoneNumber() As String
            Get
                Return _PhoneNumber
            End Get
            Set(ByVal value As String)
                _PhoneNumber = value
            End Set
        End Property
        Public Property Address() As String
            Get
                Return _Address
            End Get
            Set(ByVal value As String)
                _Address = value
            End Set
        End Property
        Public Property City() As String
            Get
                Return _City
            End Get
            Set(ByVal value As String)
                _City = value
            End Set
        End Property
        Public Property State() As String
            Get
                Return _State
            End Get
            Set(ByVal value As String)
                _State = value
            End Set
        End Property
        Public Property Zip() As String
            Get
                Return _Zip
            End Get
            Set(ByVal value As String)
                _Zip = value
            End Set
        End Property
    End Class
End Namespace
