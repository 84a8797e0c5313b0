' Base class for exports that stage audit-derived rows in tblExportReportData under a header row
' in tblExportReport, then write records to a text file. The constructor captures the export
' settings and the database run date. StartExportReport clears the latest report of the same
' export type and inserts a new header, whose identity in miExportReportID scopes every later
' staging, counting and reading query. AddExportReportData stages rows,
' GetExportReportDataByReportType opens the shared reader that ReadData advances, and WriteRecord
' writes msRecord to the writer that OpenFile creates and CloseFile closes.
Option Explicit On
Option Strict On

Imports System.Data.Common
Imports System.IO
Imports System.Xml
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Constants

''' <summary>
''' Derived classes must implement ProcessExportReportData, which receives a report type and one
''' parsed audit row.
''' </summary>
Public MustInherit Class cExport

  ' Public Common Structures
  Public Enum enExportReportDataFields
    ''' <summary>
    ''' Each value is the column ordinal in QueryGetExportReportDataByReportType, so these values
    ''' can index fields of drExportReportData.
    ''' </summary>
    ExportReportDataID = 0
    ExportReportID = 1
    RecordType = 2
    ExportKeyID = 3
    ExportKeyData = 4
    Action = 5
    ''' <summary>
    ''' ActionSort is computed in SQL, not stored: INSERT gives 1, UPDATE gives 2, DELETE gives 3,
    ''' and any other action gives NULL.
    ''' </summary>
    ActionSort = 6
    ActionDate = 7
    ReportData = 8
    CreateByUserID = 9
    CreateDate = 10
  End Enum

#Region "Member Variables"

  Protected mpDB As FENRIZADataBase
  Protected mpGlobal As cGlobal
  ''' <summary>
  ''' GetQuery sets this; it stays Nothing until a matching query is found, which sQueryDescription
  ''' reports.
  ''' </summary>
  Protected tQuery As cQuery = Nothing
  Protected cmQuery As DbCommand = Nothing
  Protected dtExportReport As DataTable = Nothing
  ''' <summary>
  ''' GetExportReportDataByReportType opens this reader and ReadData advances it, so it must be
  ''' opened before the first ReadData call.
  ''' </summary>
  Protected drExportReportData As DbDataReader = Nothing
  Protected row As DataRow = Nothing
  Protected col As DataColumn = Nothing
  Protected miRowIdx As Integer
  Protected miColIdx As Integer
  Protected msLastAction As String
  Protected miLastExportKeyID As Long
  ''' <summary>
  ''' Holds the identity of the header row inserted by AddExportReport; it stays 0 until then, and
  ''' every staging and counting query filters on it.
  ''' </summary>
  Protected miExportReportID As Long
  ''' <summary>
  ''' Holds the identity of the last row actually inserted; it keeps its old value when
  ''' AddExportReportData skips a duplicate.
  ''' </summary>
  Protected miExportReportDataID As Long
  Protected fs As FileStream = Nothing
  ''' <summary>
  ''' Wraps fs; closing this writer in CloseFile also closes the underlying stream.
  ''' </summary>
  Protected sw As StreamWriter = Nothing
  ''' <summary>
  ''' OpenFile resets this to zero, and each WriteRecord call adds one, whatever msRecord holds.
  ''' </summary>
  Protected miWriteTotal As Integer
  Protected miReadTotal As Integer
  Protected mbAppendFile As Boolean
  ''' <summary>
  ''' WriteRecord writes this text verbatim with no line terminator, so any line break must already
  ''' be in the string.
  ''' </summary>
  Protected msRecord As String = String.Empty
  ''' <summary>
  ''' Comes from the database clock at construction, so the header row records when the run was
  ''' created, not when it was saved.
  ''' </summary>
  Protected mdExportRunDate As DateTime
  Protected msExportType As String = String.Empty
  Protected msFormatType As String = String.Empty
  Protected msReportType As String = String.Empty
  Protected mdExportFromDate As DateTime
  Protected mdExportThruDate As DateTime
  Protected msFilePath As String = String.Empty
  Protected msFileName As String = String.Empty
  ''' <summary>
  ''' OpenFile, FileExists and DeleteFile all act on this path, so it must hold the full target path
  ''' before any of them is called.
  ''' </summary>
  Protected msFileNameFullPath As String = String.Empty

#End Region

  ''' <summary>
  ''' Holds one tblAudit row as read by ParseAuditData. The reader's column order differs from the
  ''' order declared here.
  ''' </summary>
  Protected Structure mAuditDataStructure
    Public iAuditID As Long
    Public sSourceTableName As String
    Public sParentTableName As String
    Public iSourceTableID As Long
    Public iParentTableID As Long
    Public sAction As String
    Public sOldXml As String
    Public sNewXml As String
    Public bOBTS As Boolean
    Public dCreateDate As Date
  End Structure

#Region "Constructors and Destructors"

  ''' <summary>
  ''' Both dates are kept with their time parts, but AddExportReport stores only their date parts.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase,
    ByVal pGlobal As cGlobal,
    ByVal psExportType As String,
    ByVal psFormatType As String,
    ByVal psFilePath As String,
    ByVal pdExportFromDate As Date,
    ByVal pdExportThruDate As Date)

    mpDB = pDB
    mpGlobal = pGlobal

    ' The types are uppercased, so a value such as "daily" becomes "DAILY" in the header insert,
    ' the clear filter and the "DAILY%" prefix used by GetExportReports.
    msExportType = psExportType.ToUpper
    msFormatType = psFormatType.ToUpper
    msFilePath = psFilePath
    mdExportFromDate = pdExportFromDate
    mdExportThruDate = pdExportThruDate
    mdExportRunDate = pDB.GetCurrentDateTime

  End Sub

#End Region

#Region "Properties"

  ''' <summary>
  ''' Counts successful ReadData calls since the last OpenFile, because OpenFile resets it.
  ''' </summary>
  Public ReadOnly Property iReadTotal() As Integer
    Get
      Return miReadTotal
    End Get
  End Property

  Public Property iWriteTotal() As Integer
    Get
      Return miWriteTotal
    End Get
    Set(ByVal Value As Integer)
      miWriteTotal = Value
    End Set
  End Property

  Public ReadOnly Property sExportType() As String
    Get
      Return msExportType
    End Get
  End Property

  Public Property sReportType() As String
    Get
      Return msReportType
    End Get
    Set(ByVal Value As String)
      msReportType = Value
    End Set
  End Property

  Public Property sFileName() As String
    Get
      Return msFileName
    End Get
    Set(ByVal Value As String)
      msFileName = Value
    End Set
  End Property

  Public ReadOnly Property sFilePath() As String
    Get
      Return msFilePath
    End Get
  End Property

  Public ReadOnly Property sFileNameFullPath() As String
    Get
      Return msFileNameFullPath
    End Get
  End Property

  Public ReadOnly Property dExportFromDate() As DateTime
    Get
      Return mdExportFromDate
    End Get
  End Property

  Public ReadOnly Property dExportThruDate() As DateTime
    Get
      Return mdExportThruDate
    End Get
  End Property

  Public ReadOnly Property sQueryDescription As String
    Get
      ' Returns placeholder text, not Nothing, when GetQuery has not run or found no query.
      If tQuery Is Nothing Then Return "Query Description Not Found"

      Return tQuery.Description
    End Get
  End Property

#End Region

#Region "Methods"

#Region "Database Methods"

#Region "ReadData"

  ''' <summary>
  ''' Returns False at the end of the result set without closing the reader. It counts only rows
  ''' actually read.
  ''' </summary>
  Public Function ReadData() As Boolean

    Try


      ' Read Next Record
      If drExportReportData.Read() = False Then Return False

      ' Increment Read Counter
      miReadTotal += 1

      ' Return Success
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#End Region

#Region "AddExportReport"

  ''' <summary>
  ''' Inserts the header row and reads back its identity in the same batch. StartExportReport calls
  ''' this after clearing, so this header becomes the report that all later staging uses.
  ''' </summary>
  Public Function AddExportReport() As Boolean

    Dim cmAddExport As DbCommand = Nothing

    Try
      ' Create The Database Command
      cmAddExport = mpDB.GetCommand(QueryAddExportReport)

      ' Add Parameters
      cmAddExport.Parameters.Add(mpDB.Param("@ExportRunDate", mdExportRunDate))
      cmAddExport.Parameters.Add(mpDB.Param("@ExportType", msExportType))
      cmAddExport.Parameters.Add(mpDB.Param("@FormatType", msFormatType))
      ' ToShortDateString formats by the current culture, so the stored start and end values carry
      ' no time and depend on that culture's date pattern.
      cmAddExport.Parameters.Add(mpDB.Param("@ExportStartDate", mdExportFromDate.Date.ToShortDateString))
      cmAddExport.Parameters.Add(mpDB.Param("@ExportEndDate", mdExportThruDate.Date.ToShortDateString))
      cmAddExport.Parameters.Add(mpDB.Param("@CreateByUserID", mpGlobal.Database.CurrentUser.PartyID))
      cmAddExport.Parameters.Add(mpDB.Param("@CreateDate", mpGlobal.Database.GetCurrentDateTime))

      ' Add The Export Report
      miExportReportID = Convert.ToInt32(mpDB.ExecuteScalar(cmAddExport))

      cmAddExport.Dispose()

      ' Return Success
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Two statements run as one batch: the INSERT, then a SELECT that returns the identity created
  ''' in this scope.
  ''' </summary>
  Private Const QueryAddExportReport As String = "" &
    "INSERT INTO tblExportReport " &
    "(" &
    "ExportRunDate," &
    "ExportType," &
    "FormatType," &
    "ExportStartDate," &
    "ExportEndDate," &
    "CreateByUserID," &
    "CreateDate" &
    ") " &
    "VALUES " &
    "(" &
    "@ExportRunDate," &
    "@ExportType," &
    "@FormatType," &
    "@ExportStartDate," &
    "@ExportEndDate," &
    "@CreateByUserID," &
    "@CreateDate" &
    ");" &
    "SELECT CAST(SCOPE_IDENTITY() AS int);"

#End Region

#Region "AddExportReportData"

  ''' <summary>
  ''' Returns True both when it inserts and when it skips an existing row. The duplicate test
  ''' matches on report, uppercased record type and key only, so a second action for a key already
  ''' staged in this report is not added.
  ''' </summary>
  Public Function AddExportReportData(ByVal psRecordType As String, ByVal psExportKeyID As Int64, ByVal psExportKeyData As String, ByVal psAction As String, ByVal pdActionDate As Date, ByVal psReportData As String) As Boolean

    Dim bReportDataExists As Boolean
    Dim cmAddExportReportData As DbCommand = Nothing

    Try

      ' Make Sure The Record Does Not Already Exist
      bReportDataExists = CheckIfExportReportDataExists(psRecordType, psExportKeyID, psAction)

      If bReportDataExists = False Then

        ' Create The Database Command
        cmAddExportReportData = mpDB.GetCommand(QueryAddExportReportData)

        ' Add Parameters
        cmAddExportReportData.Parameters.Add(mpDB.Param("@ExportReportID", miExportReportID))
        ' The record type is stored uppercased, matching the uppercased value that
        ' CheckIfExportReportDataExists searches for.
        cmAddExportReportData.Parameters.Add(mpDB.Param("@RecordType", psRecordType.ToUpper))
        cmAddExportReportData.Parameters.Add(mpDB.Param("@ExportKeyID", psExportKeyID))
        cmAddExportReportData.Parameters.Add(mpDB.Param("@ExportKeyData", psExportKeyData))
        cmAddExportReportData.Parameters.Add(mpDB.Param("@Action", psAction))
        cmAddExportReportData.Parameters.Add(mpDB.Param("@ActionDate", pdActionDate))
        cmAddExportReportData.Parameters.Add(mpDB.Param("@ReportData", psReportData))
        cmAddExportReportData.Parameters.Add(mpDB.Param("@CreateByUserID", mpGlobal.Database.CurrentUser.PartyID))
        cmAddExportReportData.Parameters.Add(mpDB.Param("@CreateDate", mpGlobal.Database.GetCurrentDateTime))

        ' Add The Export Report Data
        miExportReportDataID = Convert.ToInt32(mpDB.ExecuteScalar(cmAddExportReportData))

        cmAddExportReportData.Dispose()

      End If

      ' Return Success
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

  ''' <summary>
  ''' The query always returns a single 1 or 0, so the result is True only for 1. The action
  ''' argument is not sent to the query.
  ''' </summary>
  Public Function CheckIfExportReportDataExists(ByVal psRecordType As String, ByVal psExportKeyID As Int64, ByVal psAction As String) As Boolean

    Dim cmCheckExportReportData As DbCommand = Nothing
    Dim iReportDataExists As Long = 0

    Try

      ' Create The Database Command
      cmCheckExportReportData = mpDB.GetCommand(QueryCheckIfExportReportDataExists)

      ' Add Parameters
      cmCheckExportReportData.Parameters.Add(mpDB.Param("@ExportReportID", miExportReportID))
      cmCheckExportReportData.Parameters.Add(mpDB.Param("@RecordType", psRecordType.ToUpper))
      cmCheckExportReportData.Parameters.Add(mpDB.Param("@ExportKeyID", psExportKeyID))

      ' Check If Record Exists
      iReportDataExists = Convert.ToInt32(mpDB.ExecuteScalar(cmCheckExportReportData))

      cmCheckExportReportData.Dispose()

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

    ' Return Results
    Return iReportDataExists = 1

  End Function

  ''' <summary>
  ''' The query has no ExportReportID filter, so it can match rows from any report with the same
  ''' uppercased record type, key and action. When several rows match, the first row's value is
  ''' returned.
  ''' </summary>
  Public Function GetExportReportDataID(ByVal psRecordType As String, ByVal psExportKeyID As Int64, ByVal psAction As String) As Long

    Dim lExportReportDataID As Long = 0
    Dim cmGetExportReportDataID As DbCommand = Nothing

    Try

      ' Populate Command Object With Query
      cmGetExportReportDataID = mpDB.GetCommand(QueryGetExportReportDataID)

      ' Add Parameters To Command Object
      cmGetExportReportDataID.Parameters.Add(mpDB.Param("@RecordType", psRecordType.ToUpper))
      cmGetExportReportDataID.Parameters.Add(mpDB.Param("@ExportKeyID", psExportKeyID))
      cmGetExportReportDataID.Parameters.Add(mpDB.Param("@Action", psAction.ToUpper))

      ' Execute Query To Get The Export Report Data ID
      lExportReportDataID = Convert.ToInt32(mpDB.ExecuteScalar(cmGetExportReportDataID))

      cmGetExportReportDataID.Dispose()

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

    Return lExportReportDataID

  End Function

#Region "GetExportReportDataByReportType"

  ''' <summary>
  ''' Replaces drExportReportData with rows for this report and record type, ordered by ExportKeyID
  ''' then ActionDate, so all actions for one key are adjacent and in date order. The record type is
  ''' passed as given, not uppercased.
  ''' </summary>
  Public Function GetExportReportDataByReportType(ByVal psReportType As String) As Boolean

    Dim cmGetExportReportData As DbCommand = Nothing

    Try

      ' Create The Database Command
      cmGetExportReportData = mpDB.GetCommand(QueryGetExportReportDataByReportType)

      ' Add Parameters
      cmGetExportReportData.Parameters.Add(mpDB.Param("@ExportReportID", miExportReportID))
      cmGetExportReportData.Parameters.Add(mpDB.Param("@RecordType", psReportType))

      ' Create DataReader
      drExportReportData = mpDB.GetDataReader(cmGetExportReportData)

      ' Dispose Of Query
      cmGetExportReportData.Dispose()

      ' Return
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#End Region

#Region "GetExportReportCount"

  ''' <summary>
  ''' Counts staged rows for the current report and the given record type. Before a header exists
  ''' the report ID is 0.
  ''' </summary>
  Public Function GetExportReportCount(ByVal psReportType As String) As Integer

    Dim iCount As Integer = 0
    Dim cmGetExportReportCount As DbCommand = Nothing

    Try
      ' Get The Query
      cmGetExportReportCount = mpDB.GetCommand(QueryGetExportReportDataCount)

      ' Add Parameters
      cmGetExportReportCount.Parameters.Add(mpDB.Param("@ExportReportID", miExportReportID))
      cmGetExportReportCount.Parameters.Add(mpDB.Param("@RecordType", psReportType))

      ' Get The Count
      iCount = Convert.ToInt32(mpDB.ExecuteScalar(cmGetExportReportCount))

      ' Dispose Of Query
      cmGetExportReportCount.Dispose()

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

    ' Return Count
    Return iCount

  End Function

#End Region

#Region "GetExportReports"

  ''' <summary>
  ''' Appends to the caller's list without clearing it. It adds the QueryKey of each Export-type
  ''' query whose key starts with the export type, so "DAILY" matches "DAILY" plus any suffix.
  ''' </summary>
  Public Function GetExportReports(ByRef psReports As ArrayList) As Boolean

    Dim cmGetExportReports As DbCommand = Nothing
    Dim drGetExportReports As DbDataReader = Nothing

    Try

      ' Create The Database Command
      cmGetExportReports = mpDB.GetCommand(QueryGetExportReports)

      ' Add Parameters
      cmGetExportReports.Parameters.Add(mpDB.Param("@QueryKey", msExportType & "%"))

      ' Create DataReader
      drGetExportReports = mpDB.GetDataReader(cmGetExportReports)

      ' Read Records
      If drGetExportReports.HasRows = True Then
        ' The HasRows test skips the loop when there are no rows; Read alone would also end the
        ' loop at once.
        While drGetExportReports.Read
          ' Add Query Key To The ArrayList
          psReports.Add(drGetExportReports.GetString(0))
        End While
      End If

      ' Close/Dispose DataReader/Database Command
      mpDB.CloseDataReader(drGetExportReports, cmGetExportReports)
      cmGetExportReports.Dispose()

      ' Return
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#End Region

#Region "StartExportReport"

  ''' <summary>
  ''' Clearing must come first: the delete targets the newest header of this export type, so if the
  ''' new header were inserted first, its empty data would be cleared and the previous run's rows
  ''' would remain.
  ''' </summary>
  Public Function StartExportReport() As Boolean

    Try
      ' Clears The Export Report Tables
      If ClearExportReportTables() = False Then
        Return False
      End If

      ' Adds The Daily Export
      Return AddExportReport()
    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#Region "ClearExportReportTables"

  ''' <summary>
  ''' Deletes only data rows, and only those under the most recent header of this export type by
  ''' CreateDate. Header rows are kept, and when no header exists the subquery yields NULL and
  ''' nothing is deleted.
  ''' </summary>
  Private Function ClearExportReportTables() As Boolean

    Dim cmClearExport As DbCommand = Nothing

    Try

      ' Create The Database Command
      cmClearExport = mpDB.GetCommand(QueryClearExportReportData)

      ' Add Parameters
      cmClearExport.Parameters.Add(mpDB.Param("@ExportType", msExportType))

      ' Clear The Export Report Data
      mpDB.ExecuteNonQuery(cmClearExport)

      cmClearExport.Dispose()

      ' Return Success
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#End Region

#End Region

#Region "GetFileCreationCount"

  ''' <summary>
  ''' Counts header rows whose ExportRunDate falls on the server's current day, as given by
  ''' GETDATE(). After StartExportReport has run, the current run is included in the count.
  ''' </summary>
  Protected Function GetFileCreationCount() As Integer

    Dim iCount As Integer
    Dim cmExportReportCount As DbCommand = Nothing

    Try
      ' Get The Query
      cmExportReportCount = mpDB.GetCommand(QueryExportReportCount)

      ' Get The Number Of Exports Run Today
      iCount = Convert.ToInt32(mpDB.ExecuteScalar(cmExportReportCount))

      ' Dispose Of Query
      cmExportReportCount.Dispose()

      ' Return Count
      Return iCount

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#End Region

#End Region

  ''' <summary>
  ''' The vbTab only separates the table name from WHERE, because the concatenated text has no space
  ''' there.
  ''' </summary>
  Private Const QueryClearExportReportData As String = "" &
    "DELETE FROM tblExportReportData " &
    "WHERE ExportReportID = " &
    "(" &
    "SELECT TOP(1) ExportReportID " &
    "FROM tblExportReport" & vbTab &
    "WHERE ExportType = @ExportType " &
    "ORDER BY CreateDate DESC" &
    ");"

  ''' <summary>
  ''' IF EXISTS stops at the first match and always yields exactly one row holding 1 or 0.
  ''' </summary>
  Private Const QueryCheckIfExportReportDataExists As String = "" &
    "IF EXISTS ( SELECT * FROM tblExportReportData  WHERE ExportReportID=@ExportReportID AND RecordType=@RecordType AND ExportKeyID=@ExportKeyID) SELECT 1 ELSE SELECT 0;"

  Private Const QueryGetExportReportDataCount As String = "" &
    "SELECT COUNT(ExportReportDataID) " &
    "FROM tblExportReportData " &
    "WHERE ExportReportID=@ExportReportID " &
    "AND RecordType=@RecordType"

  Private Const QueryGetExportReportDataByReportType As String = "" &
    "SELECT " &
    "ExportReportDataID," &
    "ExportReportID," &
    "RecordType," &
    "ExportKeyID," &
    "ExportKeyData," &
    "[Action]," &
    "CASE [Action] WHEN 'INSERT' THEN 1 WHEN 'UPDATE' THEN 2 WHEN 'DELETE' THEN 3 END ActionSort," &
    "ActionDate," &
    "ReportData," &
    "CreateByUserID," &
    "CreateDate " &
    "FROM tblExportReportData " &
    "WHERE ExportReportID=@ExportReportID " &
    "AND RecordType=@RecordType " &
    "ORDER BY ExportKeyID, ActionDate"

  ''' <summary>
  ''' ISNULL covers only a NULL column value in a matching row; it does not create a row when
  ''' nothing matches.
  ''' </summary>
  Private Const QueryGetExportReportDataID As String = "SELECT ISNULL(ExportReportDataID,0) " &
    "FROM tblExportReportData " &
    "WHERE RecordType=@RecordType " &
    "AND ExportKeyID=@ExportKeyID " &
    "AND [Action]=@Action;"

  Private Const QueryAddExportReportData As String = "INSERT INTO tblExportReportData " &
    "(ExportReportID,RecordType,ExportKeyID,ExportKeyData,Action,ActionDate,ReportData,CreateByUserID,CreateDate) " &
    "VALUES (@ExportReportID,@RecordType,@ExportKeyID,@ExportKeyData,@Action,@ActionDate,@ReportData,@CreateByUserID,@CreateDate);SELECT CAST(SCOPE_IDENTITY() AS int);"

  Private Const QueryGetExportReports As String = "SELECT QueryKey FROM tblQuery WHERE QueryType = 'Export' AND QueryKey LIKE @QueryKey;"

  ''' <summary>
  ''' The range includes the from date and excludes the thru date, and rows come in audit order. The
  ''' column order is the one ParseAuditData reads by ordinal.
  ''' </summary>
  Private Const QueryLoadExportReportData As String = "SELECT " &
    "AuditID," &
    "SourceTableName," &
    "SourceTableID," &
    "ParentTableName," &
    "ParentTableID," &
    "[Action]," &
    "OldXml," &
    "NewXml," &
    "OBTS," &
    "CreateDate " &
    "FROM tblAudit " &
    "WHERE CreateDate >= @FromDate " &
    "AND CreateDate < @ThruDate " &
    "ORDER BY CreateDate;"

  ''' <summary>
  ''' Style 112 turns both dates into eight-digit year-month-day strings, so the time of day is
  ''' ignored and only the calendar day is compared.
  ''' </summary>
  Private Const QueryExportReportCount As String = "SELECT COUNT(*) FROM tblExportReport WHERE(Convert(VARCHAR(8), ExportRunDate, 112) = Convert(VARCHAR(8), GETDATE(), 112));"

#End Region

#Region "Meta-Data Methods"

  ''' <summary>
  ''' Expects a reader positioned on a row in QueryLoadExportReportData's column order, where
  ''' SourceTableID is at 2 and ParentTableName at 3. Any NULL column makes a typed getter throw,
  ''' and the struct is reset before the exception passes on.
  ''' </summary>
  Protected Shared Function ParseAuditData(ByVal pdr As DbDataReader) As mAuditDataStructure

    Dim tAuditData As mAuditDataStructure = Nothing

    Try

      ' Read The Audit Fields
      tAuditData.iAuditID = pdr.GetInt32(0)
      tAuditData.sSourceTableName = pdr.GetString(1)
      tAuditData.iSourceTableID = pdr.GetInt32(2)
      tAuditData.sParentTableName = pdr.GetString(3)
      tAuditData.iParentTableID = pdr.GetInt32(4)
      tAuditData.sAction = pdr.GetString(5)
      tAuditData.sOldXml = pdr.GetString(6)
      tAuditData.sNewXml = pdr.GetString(7)
      tAuditData.bOBTS = pdr.GetBoolean(8)
      tAuditData.dCreateDate = pdr.GetDateTime(9)

    Catch
      ' Clear The Audit Data
      tAuditData = Nothing
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

    Return tAuditData

  End Function

  ''' <summary>
  ''' Takes pipe-separated element names and returns True at the first name that occurs anywhere in
  ''' the XML fragment. For example, "Name|DOB" against "&lt;DOB&gt;x&lt;/DOB&gt;" gives True, and
  ''' an empty fragment gives False.
  ''' </summary>
  Public Shared Function CheckIfContentExists(ByVal psColumnNames As String, ByVal psNewXml As String) As Boolean

    Dim oXmlDoc As New XmlDocument
    Dim oXmlNodeList As XmlNodeList
    Dim oColumns() As String = psColumnNames.Split("|"c)

    Try

      ' Load The XML
      oXmlDoc.XmlResolver = Nothing
      ' Wrapping in a root element lets a fragment with several top-level elements parse as one
      ' document. Malformed content throws an XmlException to the caller.
      oXmlDoc.LoadXml("<root>" & psNewXml & "</root>")


      ' GetElementsByTagName matches qualified names case-sensitively, so the column names must
      ' match the element names' case exactly.
      For Each oColName As String In oColumns
        ' Find All The Elements With This Column Name
        oXmlNodeList = oXmlDoc.GetElementsByTagName(oColName)

        ' If We Found Any Elements, They Were OBTS'd
        If oXmlNodeList.Count <> 0 Then
          Return True
        End If
      Next

      Return False

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#End Region

#Region "Helper Methods"

#Region "GetQuery"

  ''' <summary>
  ''' Looks up an Export-type query keyed by sReportType, so that property must be set first. The
  ''' result is cached in tQuery for sQueryDescription.
  ''' </summary>
  Public Function GetQuery() As Boolean

    Try
      ' Get The Query
      tQuery = mpGlobal.Queries.GetByQueryKeyQueryType(msReportType, "Export")

      ' Check If The Query Exists
      If tQuery Is Nothing Then
        Return False
      Else
        Return True
      End If

    Catch
      ' ... pass exception to calling procedure
      Throw
    End Try

  End Function

#End Region

#Region "File Methods"

  Public Function FileExists() As Boolean

    Try
      ' Check If The File Exists
      If File.Exists(msFileNameFullPath) Then
        Return True
      Else
        Return False
      End If

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Returns False when there was no file to delete and True after deleting it; a failed delete
  ''' throws.
  ''' </summary>
  Public Function DeleteFile() As Boolean

    Try
      ' Check If The File Exists
      If System.IO.File.Exists(msFileNameFullPath) Then
        ' Delete The File
        System.IO.File.Delete(msFileNameFullPath)
        Return True
      Else
        Return False
      End If

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Both branches truncate an existing file: File.Create and FileMode.Create each overwrite. The
  ''' directory is created only when the file does not yet exist.
  ''' </summary>
  Public Function OpenFile() As Boolean

    Try

      ' Create The Destination File
      If File.Exists(msFileNameFullPath) = False Then
        If System.IO.Directory.Exists(msFilePath) = False Then
          ' Make Sure The Directory Exists
          System.IO.Directory.CreateDirectory(msFilePath)
        End If

        ' Create The File
        fs = File.Create(msFileNameFullPath)
      Else
        ' Overwrite The Existing File
        fs = New FileStream(msFileNameFullPath, FileMode.Create, FileAccess.Write)
      End If

      ' Create A New Write Object
      sw = New StreamWriter(fs)

      ' Set The Counters
      miReadTotal = 0
      ' Both counters reset here, so OpenFile must come before reading, or earlier ReadData counts
      ' are lost.
      miWriteTotal = 0

      ' Return Success
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Flush then Close writes buffered text and releases the file; the writer cannot be reused
  ''' afterwards, so writing again requires another OpenFile.
  ''' </summary>
  Public Function CloseFile() As Boolean

    Try

      ' Close Output File
      sw.Flush()
      sw.Close()
      sw.Dispose()

      ' Return Success
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Writes msRecord exactly as built and counts one record per call, even when msRecord is empty.
  ''' </summary>
  Public Function WriteRecord() As Boolean

    Try

      ' Write The Record
      sw.Write(msRecord)

      ' Increment The Counter
      miWriteTotal += 1

      ' Return Success
      Return True

    Catch
      ' ... Pass Exception To Calling Procedure
      Throw
    End Try

  End Function

#End Region

#End Region

#End Region

#Region "Methods For The Inheritor To Implement"

  ' Methods
  Protected MustOverride Sub ProcessExportReportData(ByVal psReportType As String, ByVal pAuditData As mAuditDataStructure)

#End Region

End Class
