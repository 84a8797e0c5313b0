' Reads and updates e-recording package rows in tbleRecord through Dapper, opening a fresh
' DataConnection from the stored connection string in every method, so no connection or
' transaction spans two calls. Which SELECT runs depends on ePackageType and on the eRecordSystem
' setting: Landmark and OnCore have their own filters, and any other value uses the standard ones.
' GetNextPackage supports stepping through rows: passing the last returned eRecordID back as
' skipId yields the next higher eligible row. The UpdateSubmitted methods write submission
' results, and SaveEndorsement writes the recorded endorsement. SaveEndorsement and
' GetEndorsementUpdateParams branch on the same "Landmark" test, so the parameter object always
' suits the chosen UPDATE. Service status is read from tblService and log rows go to the
' spInsertServiceLog procedure.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports Dapper

Namespace Data

Public Class Packages
    Private Const _notSubmitted_single_sql As String = "SELECT TOP 1 eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, TransactionID, CONVERT(VARCHAR(36), PackageID) AS PackageID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE DateSubmitted IS NULL AND eRecordID > @SkipId AND EXISTS(SELECT * FROM tblDocument WITH(NOLOCK) WHERE eRecordID=tbleRecord.eRecordID) ORDER BY eRecordID"
    ''' <summary>
    ''' Landmark variant: submitted rows (DateSubmitted set, TransactionID &gt;= 0) whose clerk,
    ''' book type, book and page are all NULL or empty, meaning nothing has been recorded back yet.
    ''' Rows with Status 'Error' or 'Suspended' are skipped, but a NULL Status is kept by the
    ''' explicit Is Null branch.
    ''' </summary>
    Private Const _Submitted_single_sql_Landmark As String = "SELECT TOP 1 eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, CONVERT(VARCHAR(36), PackageID) AS PackageID, TransactionID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE (TransactionID >= 0 AND (BookType = '' Or BookType Is Null) AND (BookNumber = '' Or BookNumber Is Null) AND (PageNumber = '' Or PageNumber Is Null) AND (ClerkNumber = '' Or ClerkNumber Is Null) And DateSubmitted Is Not Null) And ((Status <> 'Error' And Status <> 'Suspended') Or Status Is Null) AND eRecordID > @SkipId AND EXISTS(SELECT * FROM tblDocument WITH(NOLOCK) WHERE eRecordID=tbleRecord.eRecordID) ORDER BY eRecordID"
    ''' <summary>
    ''' OnCore variant of the same filter with Status &lt;&gt; 'Unknown'. In SQL, a NULL Status
    ''' makes that comparison unknown, so NULL-status rows are excluded here, unlike the Landmark
    ''' query.
    ''' </summary>
    Private Const _Submitted_single_sql_OnCore As String = "SELECT TOP 1 eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, CONVERT(VARCHAR(36), PackageID) AS PackageID, TransactionID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE TransactionID >= 0 AND (BookType = '' Or BookType Is Null) AND (BookNumber = '' Or BookNumber Is Null) AND (PageNumber = '' Or PageNumber Is Null) AND (ClerkNumber = '' Or ClerkNumber Is Null) And DateSubmitted Is Not Null And Status <> 'Unknown' AND eRecordID > @SkipId AND EXISTS(SELECT * FROM tblDocument WITH(NOLOCK) WHERE eRecordID=tbleRecord.eRecordID) ORDER BY eRecordID"
    ''' <summary>
    ''' Standard variant: only rows without errors pass, because ISNULL maps a NULL Errors value to
    ''' '' and an empty string also matches.
    ''' </summary>
    Private Const _Submitted_single_sql As String = "SELECT TOP 1 eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, CONVERT(VARCHAR(36), PackageID) AS PackageID, TransactionID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE TransactionID >= 0 AND (BookType = '' Or BookType Is Null) AND (BookNumber = '' Or BookNumber Is Null) AND (PageNumber = '' Or PageNumber Is Null) AND (ClerkNumber = '' Or ClerkNumber Is Null) And DateSubmitted Is Not Null AND ISNULL(Errors,'')=''AND eRecordID > @SkipId AND EXISTS(SELECT * FROM tblDocument WITH(NOLOCK) WHERE eRecordID=tbleRecord.eRecordID) ORDER BY eRecordID"
    ''' <summary>
    ''' Unpaged list of every unsubmitted row, with no tblDocument existence check.
    ''' </summary>
    Private Const _notSubmitted_sql As String = "SELECT eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, TransactionID, CONVERT(VARCHAR(36), PackageID) AS PackageID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE DateSubmitted IS NULL"
    Private Const _PackageSubmittedXML_sql As String = "SELECT PackageSubmitted FROM tblERecord with(nolock) WHERE eRecordID = @eRecordID"
    Private Const _PackageRecordedXML_sql As String = "SELECT PackageRecorded FROM tblERecord with(nolock) WHERE eRecordID = @eRecordID"
    Private Const _updateSubmitted_sql As String = "UPDATE tbleRecord SET DateSubmitted = @dateSubmitted, Status = @status, TransactionId = @transactionId, Errors = @errors, ModifyDate = getDate(), PackageID = @packageId WHERE eRecordID = @ID"
    Private Const _updateSubmittedPackageId_sql As String = "UPDATE tbleRecord SET PackageID = @PackageID WHERE eRecordID = @ID"
    Private Const _updateSubmittedPackageXml_sql As String = "UPDATE tbleRecord SET PackageSubmitted = @PackageSubmitted WHERE eRecordID = @ID"
    Private Const _Submitted_sql_Landmark As String = "SELECT eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, CONVERT(VARCHAR(36), PackageID) AS PackageID, TransactionID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE (TransactionID >= 0 AND (BookType = '' Or BookType Is Null) AND (BookNumber = '' Or BookNumber Is Null) AND (PageNumber = '' Or PageNumber Is Null) AND (ClerkNumber = '' Or ClerkNumber Is Null) And DateSubmitted Is Not Null) And ((Status <> 'Error' And Status <> 'Suspended') Or Status Is Null) "
    ''' <summary>
    ''' Unlike _Submitted_single_sql, this list query has no condition on Errors, so rows that carry
    ''' errors are included.
    ''' </summary>
    Private Const _Submitted_sql As String = "SELECT eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, CONVERT(VARCHAR(36), PackageID) AS PackageID, TransactionID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE TransactionID >= 0 AND (BookType = '' Or BookType Is Null) AND (BookNumber = '' Or BookNumber Is Null) AND (PageNumber = '' Or PageNumber Is Null) AND (ClerkNumber = '' Or ClerkNumber Is Null) And DateSubmitted Is Not Null"
    ''' <summary>
    ''' List form of the OnCore filter, so NULL-status rows are excluded here as well.
    ''' </summary>
    Private Const _Submitted_sql_OnCore As String = "SELECT eRecordID, DateSubmitted, NumberOfPages, RecordDate, ClerkNumber, BookType, BookNumber, PageNumber, CONVERT(VARCHAR(36), PackageID) AS PackageID, TransactionID, ReceiptNumber, RecordingFees, Status, Errors, CreateByUserID, CreateDate, ModifyByUserID, ModifyDate, Username, Password FROM tbleRecord  with (nolock) WHERE TransactionID >= 0 AND (BookType = '' Or BookType Is Null) AND (BookNumber = '' Or BookNumber Is Null) AND (PageNumber = '' Or PageNumber Is Null) AND (ClerkNumber = '' Or ClerkNumber Is Null) And DateSubmitted Is Not Null And Status <> 'Unknown'"
    ''' <summary>
    ''' The tab characters are only whitespace to SQL Server. This statement leaves TransactionID
    ''' untouched, and the Landmark statement below sets it.
    ''' </summary>
    Private Const _saveEndorsement_sql As String = "Update tbleRecord set " & vbTab & " PackageRecorded = @packageRecorded " _
        & vbTab & ",NumberOfPages = @numberOfPages " _
        & vbTab & ",RecordDate = @recordDate " _
        & vbTab & ",ClerkNumber = @clerkNumber " _
        & vbTab & ",BookType = @bookType " _
        & vbTab & ",BookNumber = @bookNumber " _
        & vbTab & ",PageNumber = @pageNumber " _
        & vbTab & ",ReceiptNumber = @receiptNumber " _
        & vbTab & ",RecordingFees = @recordingFees " _
        & vbTab & ",Status = @status " _
        & vbTab & ",Errors = @errors " _
        & vbTab & ",ModifyByUserID = 0 " _
        & vbTab & ",ModifyDate = getDate() WHERE " & vbTab & "eRecordID = @eRecordId"

    Private Const _saveLandmarkEndorsement_sql As String = "Update tbleRecord set " _
        & "PackageRecorded = @packageRecorded " _
        & ",NumberOfPages = @numberOfPages " _
        & ",RecordDate = @recordDate " _
        & ",ClerkNumber = @clerkNumber " _
        & ",BookType = @bookType " _
        & ",BookNumber = @bookNumber " _
        & ",PageNumber = @pageNumber " _
        & ",ReceiptNumber = @receiptNumber " _
        & ",TransactionID = @transactionId " _
        & ",RecordingFees = @recordingFees " _
        & ",Status = @status " _
        & ",Errors = @errors " _
        & ",ModifyByUserID = 0 " _
        & ",ModifyDate = GetDate() " _
        & "WHERE erecordID = @eRecordID"
    ''' <summary>
    ''' Set once by the constructor. Each method builds its own DataConnection from it.
    ''' </summary>
    Private connectionString As String = String.Empty
    Private settingsGroup As String = String.Empty

    ''' <summary>
    ''' Selects the query family in GetNextPackage and GetPackages. Recorded is matched only in
    ''' GetPackages.
    ''' </summary>
    Public Enum ePackageType
        Submitted
        NotSubmitted
        Recorded
    End Enum
    ''' <summary>
    ''' Keeps the connection string and settings group for later calls. No database work happens
    ''' here.
    ''' </summary>
    Sub New(ByVal connection As String, settingsGroup As String)
        connectionString = connection
        Me.settingsGroup = settingsGroup
    End Sub

    ''' <summary>
    ''' FirstOrDefault gives False when no row for 'eRecord Service' exists, so a missing service
    ''' row reads as inactive.
    ''' </summary>
    Public Function ServiceActive() As Boolean
        Dim result = False
        Dim sql As String = "SELECT Active FROM tblService WITH(NOLOCK) WHERE ServiceName = 'eRecord Service'"
        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)
            result = dcSQL.Connection.Query(Of Boolean)(sql).FirstOrDefault()
        End Using
        Return result
    End Function

    Public Function GetNextPackage(ByVal packageType As ePackageType, ByVal skipId As Integer) As Common.eRecord
        Dim result As Common.eRecord = Nothing
        Dim sql As String = String.Empty
        ' Compared below by exact string match, so only the values "Landmark" and "OnCore" select
        ' their own queries.
        Dim systemType As String = My.Settings.eRecordSystem.ToString()

        Select Case packageType
            Case ePackageType.Submitted
                If systemType = "Landmark" Then
                    sql = Packages._Submitted_single_sql_Landmark
                ElseIf systemType = "OnCore" Then
                    sql = Packages._Submitted_single_sql_OnCore
                Else
                    sql = Packages._Submitted_single_sql
                End If
            Case ePackageType.NotSubmitted
                sql = Packages._notSubmitted_single_sql
        End Select

        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)
            ' The anonymous object's SkipId binds @SkipId. FirstOrDefault returns Nothing once no
            ' eligible row lies above skipId. For example, with eligible IDs 15 and 22, skipId 0
            ' returns 15, skipId 15 returns 22, and skipId 22 returns Nothing.
            result = dcSQL.Connection.Query(Of Common.eRecord)(sql, New With {.SkipId = skipId}).FirstOrDefault()
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Returns every row matching the chosen list query, wrapped in Common.Packages.
    ''' </summary>
    Public Function GetPackages(ByVal packageType As ePackageType) As Common.Packages
        Dim systemType As String = My.Settings.eRecordSystem.ToString()
        Dim sql As String = String.Empty

        Select Case packageType
            Case ePackageType.Submitted
                If systemType = "Landmark" Then
                    sql = Packages._Submitted_sql_Landmark
                ElseIf systemType = "OnCore" Then
                    sql = Packages._Submitted_sql_OnCore
                Else
                    sql = Packages._Submitted_sql
                End If
            Case ePackageType.NotSubmitted
                sql = Packages._notSubmitted_sql
            Case ePackageType.Recorded
                sql = ""
        End Select

        Dim rows As IEnumerable(Of Common.eRecord) = Nothing
        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)
            ' Dapper buffers results by default, so all rows are read into memory before the Using
            ' block closes the connection.
            rows = dcSQL.Connection.Query(Of Common.eRecord)(sql, Nothing, commandType:=CommandType.Text)
        End Using

        Return New Common.Packages(rows)
    End Function

    ''' <summary>
    ''' bSubmitted picks the column: True reads PackageSubmitted and False reads PackageRecorded.
    ''' Nothing comes back when the row is missing or the column is NULL.
    ''' </summary>
    Public Function GetPackageXML(ByVal eRecordID As Integer, ByVal bSubmitted As Boolean) As String
        Dim sql As String = Nothing
        Dim result As String = Nothing
        If bSubmitted = True Then
            sql = Packages._PackageSubmittedXML_sql
        Else
            sql = Packages._PackageRecordedXML_sql
        End If
        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)
            result = dcSQL.Connection.Query(Of String)(sql, New With {.eRecordID = eRecordID}).FirstOrDefault()
        End Using

        Return result
    End Function

    ''' <summary>
    ''' Returns True when the UPDATE touched at least one row. An unknown id gives False, not an
    ''' exception.
    ''' </summary>
    Public Function UpdateSubmittedPackage(ByVal id As Integer,
                            ByVal dateSubmitted As Date,
                            ByVal errors As String,
                            ByVal status As String,
                            ByVal transactionId As Integer,
                            ByVal packageId As String) As Boolean
        Dim result = False
        Dim packageGuid As Guid? = Nothing

        ' New Guid throws for a malformed string before any database work. Nothing or an empty
        ' string leaves packageGuid as Nothing, so PackageID is set to NULL.
        If Not String.IsNullOrEmpty(packageId) Then
            packageGuid = New Guid(packageId)
        End If


        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)
            result = dcSQL.Connection.Execute(Packages._updateSubmitted_sql, New With {.dateSubmitted = dateSubmitted,
                                                                                      .transactionId = transactionId,
                                                                                      .errors = errors,
                                                                                      .ID = id,
                                                                                      .status = status,
                                                                                      .packageId = packageGuid},
                                                                                      commandType:=CommandType.Text) > 0

        End Using

        Return result
    End Function

    ''' <summary>
    ''' Sends packageId to the database as a string, with no Guid parsing here, and returns the
    ''' outcome of Execute held in result.
    ''' </summary>
    Public Function UpdateSubmittedPackageId(ByVal id As Integer,
                                             ByVal packageId As String)
        Dim result = False

        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)

            result = dcSQL.Connection.Execute(Packages._updateSubmittedPackageId_sql, New With {.PackageID = packageId,
                                                                                        .ID = id},
                                                                                      commandType:=CommandType.Text)
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Stores the submitted package XML for the row, apart from the other submission fields.
    ''' </summary>
    Public Function UpdateSubmittedPackageXml(ByVal id As Integer,
                                ByVal packageSubmittedXml As String)
        Dim result = False

        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)

            ' A 300-second command timeout allows for large XML payloads.
            result = dcSQL.Connection.Execute(Packages._updateSubmittedPackageXml_sql, New With {.PackageSubmitted = packageSubmittedXml,
                                                                                        .ID = id},
                                                                                      commandType:=CommandType.Text,
                                                                                      commandTimeout:=300)
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Parameter set for _saveLandmarkEndorsement_sql, which includes transactionId because that
    ''' statement updates TransactionID.
    ''' </summary>
    Private Function GetEndorsementUpdateParams_Landmark(ByVal e As Common.eRecord, ByVal xml As String)
        Return New With {.eRecordId = e.eRecordID,
            .PackageRecorded = xml,
            .numberOfPages = e.NumberOfPages,
            .RecordDate = e.RecordDate,
            .ClerkNumber = e.ClerkNumber,
            .bookType = e.BookType,
            .bookNumber = e.BookNumber,
            .pageNumber = e.PageNumber,
            .receiptNumber = e.ReceiptNumber,
            .transactionId = e.TransactionID,
            .recordingFees = e.RecordingFees,
            .status = e.Status,
            .errors = e.Errors}
    End Function

    ''' <summary>
    ''' Parameter set for _saveEndorsement_sql. It carries no transactionId, matching that
    ''' statement.
    ''' </summary>
    Private Function GetEndorsementUpdateParams_Standard(ByVal e As Common.eRecord, ByVal xml As String)
        Return New With {.eRecordId = e.eRecordID,
            .PackageRecorded = xml,
            .numberOfPages = e.NumberOfPages,
            .RecordDate = e.RecordDate,
            .ClerkNumber = e.ClerkNumber,
            .bookType = e.BookType,
            .bookNumber = e.BookNumber,
            .pageNumber = e.PageNumber,
            .receiptNumber = e.ReceiptNumber,
            .recordingFees = e.RecordingFees,
            .status = e.Status,
            .errors = e.Errors}
    End Function

    ''' <summary>
    ''' Uses the same "Landmark" test as SaveEndorsement, so the parameters always match the SQL
    ''' chosen there. If either branch changes, the other must change with it.
    ''' </summary>
    Private Function GetEndorsementUpdateParams(ByVal e As Common.eRecord, ByVal xml As String)
        Dim result As Object = Nothing
        If My.Settings.eRecordSystem = "Landmark" Then
            result = GetEndorsementUpdateParams_Landmark(e, xml)
        Else
            result = GetEndorsementUpdateParams_Standard(e, xml)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Writes the recording results from e and the endorsement XML from p onto e's row. Returns
    ''' True if a row was updated, and False when the UPDATE matched nothing or threw.
    ''' </summary>
    Public Function SaveEndorsement(ByVal e As Common.eRecord, ByVal p As eRecord.Main.eRecordPackage) As Boolean
        Dim result = False
        Dim sql As String = ""

        ' Landmark installs also overwrite TransactionID, and all other systems keep the stored
        ' one.
        If My.Settings.eRecordSystem = "Landmark" Then
            sql = Packages._saveLandmarkEndorsement_sql
        Else
            sql = Packages._saveEndorsement_sql
        End If
        Dim packageXml As String = Nothing
        ' For NewVision the endorsement's raw data is parsed and then serialized as a String in
        ' UTF-16. The stored PackageRecorded is therefore an XML document whose root element is
        ' named string and holds the endorsement text with markup escaped ('<' becomes '&lt;').
        ' Readers of that column must deserialize it. LoadXml sits outside the Try below, so
        ' malformed raw data throws to the caller instead of being logged and returning False.
        If My.Settings.eRecordSystem = "NewVision" Then
            ' xd is typed as Object, so LoadXml and InnerXml are bound at run time.
            Dim xd As Object = New XmlDocument
            xd.LoadXml(p.Transaction.Endorsement.RawData)
            packageXml = xd.InnerXml.ToString

            Dim eEncoding As System.Text.Encoding = System.Text.Encoding.Unicode
            packageXml = PrepareForSerializer(packageXml, packageXml.GetType, eEncoding)
        Else
            ' Every system other than NewVision stores the package node's own markup unchanged.
            packageXml = p.PackageNode.OuterXml
        End If

        ' Only building the parameters and executing the UPDATE are guarded, and errors there are
        ' logged and turned into False.
        Try
            Dim parameters = GetEndorsementUpdateParams(e, packageXml)
            Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)
                result = dcSQL.Connection.Execute(sql, parameters, commandType:=CommandType.Text) > 0
            End Using
        Catch ex As Exception
            Business.Logging.WriteError(ex)
            result = False
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Writes one log row through spInsertServiceLog. Exceptions are not caught here and reach the
    ''' caller.
    ''' </summary>
    Public Sub InsertServiceLog(ByVal info As String, ByVal action As String, ByVal actionParameters As String, ByVal actionResult As String, ByVal errorInfo As String)
        Using dcSQL As New FENRIZA.AppServices.Database.DataConnection(connectionString)
            ' Each property becomes a procedure parameter of the same name. Create and modify
            ' times both use local DateTime.Now, user IDs are 0, and IPADDRESS is always empty.
            Dim parameters As Object = New With {.SERVICENAME = "eRecord Service",
                                                 .SERVICEACTION = action,
                                                 .ACTIONPARAMETERS = actionParameters,
                                                 .ACTIONRESULT = actionResult,
                                                 .INFO = info,
                                                 .ERRORINFO = errorInfo,
                                                 .SERVICEVERSION = eRecordServiceInfo.ServiceVersion,
                                                 .SERVICEAPPLICATIONPATH = eRecordServiceInfo.ServiceApplicationPath,
                                                 .MACHINENAME = eRecordServiceInfo.MachineName,
                                                 .OSVERSION = eRecordServiceInfo.OSVersion,
                                                 .IPADDRESS = String.Empty,
                                                 .CREATEBYUSERID = 0,
                                                 .CREATEDATE = DateTime.Now,
                                                 .MODIFYBYUSERID = 0,
                                                 .MODIFYDATE = DateTime.Now}
            dcSQL.Connection.Execute("spInsertServiceLog", parameters,
           commandType:=CommandType.StoredProcedure)
        End Using
    End Sub

    ''' <summary>
    ''' Builds one eRecord per reader row, in reader order. Columns are read by name, so the SELECT
    ''' must supply these names.
    ''' </summary>
    Private Function DataReaderToPackages(ByVal dr As FENRIZA.AppServices.Database.DataReader) As Common.Packages
        Dim result As New Common.Packages
        Dim package As Common.eRecord = Nothing

        While dr.Read
            package = New Common.eRecord
            package.eRecordID = dr.ReadInt32("eRecordId")
            ' Each Read call passes a default that takes effect if the column has no value:
            ' Nothing for dates, -1 for page count and transaction ID, 0 for fees and empty
            ' strings for text.
            package.DateSubmitted = dr.ReadDateTime("DateSubmitted", Nothing)
            package.NumberOfPages = dr.ReadInt32("NumberOfPages", -1)
            package.RecordDate = dr.ReadDateTime("RecordDate", Nothing)
            package.ClerkNumber = dr.ReadString("ClerkNumber", String.Empty)
            package.BookType = dr.ReadString("BookType", String.Empty)
            package.BookNumber = dr.ReadString("BookNumber", String.Empty)
            package.PageNumber = dr.ReadString("PageNumber", String.Empty)
            ' PackageID is read as text, matching the CONVERT(VARCHAR(36)) used by the SELECT
            ' statements.
            package.PackageID = dr.ReadString("PackageID", String.Empty)
            package.TransactionID = dr.ReadInt32("TransactionId", -1)
            package.ReceiptNumber = dr.ReadString("ReceiptNumber", String.Empty)
            package.RecordingFees = dr.ReadDecimal("RecordingFees", 0)
            package.Status = dr.ReadString("Status", String.Empty)
            package.Errors = dr.ReadString("Errors", String.Empty)
            package.UserName = dr.ReadString("Username", String.Empty)
            package.Password = dr.ReadString("Password", String.Empty)
            result.Add(package)
        End While

        Return result
    End Function

    ''' <summary>
    ''' Serializes source with XmlSerializer for the given type into memory, then reads the bytes
    ''' back as text in the same encoding.
    ''' </summary>
    Private Function PrepareForSerializer(ByVal source As Object, ByVal type As Type, ByVal encoding As System.Text.Encoding) As String
        Using nStream As New System.IO.MemoryStream
            Dim serializer As Object = New XmlSerializer(type)
            Using writer As New XmlTextWriter(nStream, encoding)
                serializer.Serialize(writer, source)
                ' Flush pushes buffered output into nStream, and without it the read below could
                ' miss the end of the document.
                writer.Flush()
                Using reader As New StreamReader(nStream, encoding)
                    ' The writer leaves the stream position at the end, so rewinding to 0 is
                    ' needed for ReadToEnd to return the whole document rather than an empty
                    ' string.
                    nStream.Position = 0
                    Return reader.ReadToEnd
                End Using
            End Using
        End Using
    End Function
End Class
End Namespace
