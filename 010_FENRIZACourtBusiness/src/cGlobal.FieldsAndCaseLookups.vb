Imports System.Collections.Specialized
Imports System.Reflection

' Members of cGlobal that its pieces and callers use: the backing fields of
' the cached global collections (ClearGlobals finds each one by the name "_" & property name), the
' open-case registry, the session flags the hosts set, the due-date helpers and the lookups that
' go through the jail service provider.
Partial Public Class cGlobal

#Region " Backing fields of the cached global collections "

    Private _Abbreviations As cAbbreviations = Nothing
    Private _CheckAccountApprovalLevels As cCheckAccountApprovalLevels = Nothing
    Private _CitationTemplates As cCitationTemplates = Nothing
    Private _CommandMaps As cCommandMaps = Nothing
    Private _Counties As cCounties = Nothing
    Private _CountyBranches As cCountyBranches = Nothing
    Private _CourtTerms As cCourtTerms = Nothing
    Private _CourtTypeDivisions As cCourtTypeDivisions = Nothing
    Private _CourtTypeDocketCodeFees As cCourtTypeDocketCodeFees = Nothing
    Private _CourtTypeDocketCodeRedacts As cCourtTypeDocketCodeRedacts = Nothing
    Private _CourtTypeDocketCodes As cCourtTypeDocketCodes = Nothing
    Private _CourtTypeEventTypes As cCourtTypeEventTypes = Nothing
    Private _CourtTypeFees As cCourtTypeFees = Nothing
    Private _CourtTypeJudges As cCourtTypeJudges = Nothing
    Private _CourtTypePresentations As cCourtTypePresentations = Nothing
    Private _CourtTypeProcessActionTypeFees As cCourtTypeProcessActionTypeFees = Nothing
    Private _CourtTypeProcessActionTypeStatuss As cCourtTypeProcessActionTypeStatuss = Nothing
    Private _CourtTypeProcessActionTypes As cCourtTypeProcessActionTypes = Nothing
    Private _CourtTypeQueries As cCourtTypeQueries = Nothing
    Private _CourtTypeStatutes As cCourtTypeStatutes = Nothing
    Private _CourtTypes As cCourtTypes = Nothing
    Private _Courts As cCourts = Nothing
    Private _CustomAlerts As cCustomAlerts = Nothing
    Private _Departments As cDepartments = Nothing
    Private _Divisions As cDivisions = Nothing
    Private _DocketCodes As cDocketCodes = Nothing
    Private _EmailTypes As cEmailTypes = Nothing
    Private _Endorsements As cEndorsements = Nothing
    Private _EscrowAccounts As cEscrowAccounts = Nothing
    Private _EventTypeFees As cEventTypeFees = Nothing
    Private _EventTypes As cEventTypes = Nothing
    Private _EvidenceTypes As cEvidenceTypes = Nothing
    Private _FeeGroupFees As cFeeGroupFees = Nothing
    Private _FeeGroups As cFeeGroups = Nothing
    Private _FeeStatuteChangeSchedules As cFeeStatuteChangeSchedules = Nothing
    Private _Fees As cFees = Nothing
    Private _GLs As cGLs = Nothing
    Private _Holidays As cHolidays = Nothing
    Private _IcpPresentations As cIcpPresentations = Nothing
    Private _InterestRates As cInterestRates = Nothing
    Private _InterestTypes As cInterestTypes = Nothing
    Private _JudgeDocketHighlights As cJudgeDocketHighlights = Nothing
    Private _Jurisdictions As cJurisdictions = Nothing
    Private _Lookups As cLookups = Nothing
    Private _MasterAccounts As cMasterAccounts = Nothing
    Private _MasterFunds As cMasterFunds = Nothing
    Private _MasterGLs As cMasterGLs = Nothing
    Private _MotionBys As cMotionBys = Nothing
    Private _MotionResults As cMotionResults = Nothing
    Private _MotionTypes As cMotionTypes = Nothing
    Private _NotificationTypes As cNotificationTypes = Nothing
    Private _PaymentPlanActions As cPaymentPlanActions = Nothing
    Private _PaymentPlanStatusActions As cPaymentPlanStatusActions = Nothing
    Private _PaymentPlanStatuses As cPaymentPlanStatuses = Nothing
    Private _PaymentPlanTypes As cPaymentPlanTypes = Nothing
    Private _PaymentProviderSettings As cPaymentProviderSettings = Nothing
    Private _PaymentProviders As cPaymentProviders = Nothing
    Private _PaymentTypes As cPaymentTypes = Nothing
    Private _PersistTexts As cPersistTexts = Nothing
    Private _ProcessActionTypes As cProcessActionTypes = Nothing
    Private _ProsecutorFinalActions As cProsecutorFinalActions = Nothing
    Private _Queries As cQueries = Nothing
    Private _RelatedFees As cRelatedFees = Nothing
    Private _Rights As cRights = Nothing
    Private _Roles As cRoles = Nothing
    Private _ScanBatchQueueTypes As cScanBatchQueueTypes = Nothing
    Private _ScanBatchTypes As cScanBatchTypes = Nothing
    Private _SelectSortModes As cSelectSortModes = Nothing
    Private _SentenceTemplates As cSentenceTemplates = Nothing
    Private _SentencingPresentations As cSentencingPresentations = Nothing
    Private _SequenceNumbers As cSequenceNumbers = Nothing
    Private _FeeDisbursements As cFeeDisbursements = Nothing
    Private _FieldDefaults As cFieldDefaults = Nothing
    Private _workers As SortedList(Of Guid, IPTGBackGroundWorker)
    Private _openingCaseID As Integer = 0

#End Region

#Region " Session flags set by the hosts "

    ''' <summary>Set by the jail import service; some case rules are skipped while it runs.</summary>
    Public Property IsRunningFromJailSerivce As Boolean
    Public Property IsRunningFromCitationSerivce As Boolean
    Public Property IsRunningFromBondSerivce As Boolean
    Public Property IsRunningFromPaymentSerivce As Boolean
    Public Property InCourtPrinting As Boolean
    ''' <summary>While True, rules that would show an error to the user only log it.</summary>
    Public Property DontShowError As Boolean
    Public Property SuppressRefresh As Boolean
    Private _PreserveUserEnteredValues As Boolean
    ''' <summary>Query prompts keep the values the user typed when the query is run again.</summary>
    Public Property PreserveUserEnteredValues As Boolean
        Get
            Return _PreserveUserEnteredValues
        End Get
        Set(value As Boolean)
            _PreserveUserEnteredValues = value
        End Set
    End Property
    Private _SuppressMultiEdit As Boolean
    Public Property SuppressMultiEdit As Boolean
        Get
            Return _SuppressMultiEdit
        End Get
        Set(value As Boolean)
            _SuppressMultiEdit = value
        End Set
    End Property
    ''' <summary>The host's handler for log messages (see LogMessage).</summary>
    Public delegateLogMessage As delegatetypeLogMessage
    Public delSelectTemplate As SelectTemplateDelegate
    Public delSelectPartyAttorney As SelectPartyAttorneyDelegate

#End Region

#Region " Open cases "

    Public Event OpenCasesChanged As OpenCasesChangedEventHandler

    ''' <summary>The open cases by CaseID; each value is an OpenCaseInfo.</summary>
    Public ReadOnly Property OpenCases As ListDictionary
        Get
            Return _OpenCases
        End Get
    End Property

    ''' <summary>True while the case is open in this session (opened and not yet closed).</summary>
    Public Function CaseIsReferenced(ByVal caseID As Integer) As Boolean
        Return _OpenCases IsNot Nothing AndAlso _OpenCases.Contains(caseID)
    End Function

    ''' <summary>The open instance of the case; Nothing when the case is not open.</summary>
    Public Function GetGlobalCase(ByVal caseID As Integer) As cCase
        If Not CaseIsReferenced(caseID) Then Return Nothing
        Return CType(_OpenCases(caseID), OpenCaseInfo).CaseObject
    End Function

    ''' <summary>Opens the case with this ID: the open instance (its count raised) or, when the case is not
    ''' open yet, the case loaded from the database. Nothing when no case has the ID.</summary>
    Public Function OpenGlobalCase(ByVal caseID As Integer) As cCase
        Dim openCase As cCase = GetGlobalCase(caseID)
        If openCase Is Nothing Then openCase = LoadCaseByID(caseID)
        If openCase Is Nothing Then Return Nothing
        Return OpenGlobalCase(openCase)
    End Function

    ''' <summary>One row per open case: CaseID, Count (references), CaseNumber, UniformCaseNumber,
    ''' CourtTypeCode and LastModified.</summary>
    Public Function GetOpenCasesTable() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("CaseID", GetType(Integer))
        dt.Columns.Add("Count", GetType(Integer))
        dt.Columns.Add("CaseNumber", GetType(String))
        dt.Columns.Add("UniformCaseNumber", GetType(String))
        dt.Columns.Add("CourtTypeCode", GetType(String))
        dt.Columns.Add("LastModified", GetType(DateTime))
        For Each entry As DictionaryEntry In _OpenCases
            Dim info As OpenCaseInfo = CType(entry.Value, OpenCaseInfo)
            dt.Rows.Add(info.CaseID, info.ReferenceCounter, info.CaseNumber, info.UniformCaseNumber, info.CourtTypeCode, info.LastModified)
        Next
        Return dt
    End Function

#End Region

#Region " Globals by name "

    ''' <summary>The cached global collection properties (those marked GlobalItem), by property name.</summary>
    Public Function GetGlobalProperties() As Hashtable
        Dim result As New Hashtable
        For Each prop As PropertyDescriptor In TypeDescriptor.GetProperties(GetType(cGlobal))
            If prop.Attributes(GetType(GlobalItem)) IsNot Nothing Then result(prop.Name) = prop
        Next
        Return result
    End Function

    ''' <summary>True when the named global collection was already loaded in this session.</summary>
    Public Function IsGlobalLoaded(ByVal propertyName As String) As Boolean
        Dim field As FieldInfo = GetType(cGlobal).GetField("_" & propertyName, BindingFlags.NonPublic Or BindingFlags.IgnoreCase Or BindingFlags.Instance)
        Return field IsNot Nothing AndAlso field.GetValue(Me) IsNot Nothing
    End Function

    ''' <summary>Drops the cached globals of the table so they load again on their next read.</summary>
    Public Sub ReloadGlobals(Optional ByVal pTableName As String = "")
        ClearGlobals(pTableName)
    End Sub

    ''' <summary>
    ''' The cached global collection of a table: the GlobalItem property whose table name matches
    ''' (ignoring case) and, when psSubType is given, whose SubType matches it; without a sub type
    ''' the property without one is preferred. Nothing when no global holds the table.
    ''' </summary>
    Public Function GetGlobalFromTableName(ByVal psTableName As String, ByVal psSubType As String, ByVal lookupGroup As String, ByVal courtTypeCode As String) As IPTGBaseClassCollection
        Dim fallback As PropertyDescriptor = Nothing
        For Each entry As DictionaryEntry In GetGlobalProperties()
            Dim prop As PropertyDescriptor = CType(entry.Value, PropertyDescriptor)
            Dim attr As GlobalItem = CType(prop.Attributes(GetType(GlobalItem)), GlobalItem)
            If attr.IsSingleItem OrElse String.Compare(attr.TableName, psTableName, True) <> 0 Then Continue For
            If Not GetType(IPTGBaseClassCollection).IsAssignableFrom(prop.PropertyType) Then Continue For
            Dim subType As String = If(attr.SubType, "")
            If String.Compare(subType, If(psSubType, ""), True) = 0 Then Return CType(prop.GetValue(Me), IPTGBaseClassCollection)
            If fallback Is Nothing OrElse (subType.Length = 0) Then fallback = prop
        Next
        If fallback Is Nothing Then Return Nothing
        Return CType(fallback.GetValue(Me), IPTGBaseClassCollection)
    End Function

    ''' <summary>Lookup groups that have a court-type variant (group base &amp; court type code).</summary>
    Public Shared ReadOnly CourtTypeLookupGroups As New List(Of String)

    ''' <summary>
    ''' An instance of the class named by a provider setting: "File.dll;Namespace.Class" loads the
    ''' file from the application folder, a bare "Namespace.Class" is searched in the loaded
    ''' assemblies. Nothing when the setting is empty.
    ''' </summary>
    Public Shared Function CreateNewInstance(ByVal creationInfo As String) As Object
        If String.IsNullOrWhiteSpace(creationInfo) Then Return Nothing
        Dim parts As String() = creationInfo.Split(";"c)
        If parts.Length > 1 Then
            Dim asm As Assembly = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, parts(0).Trim))
            Return asm.CreateInstance(parts(1).Trim)
        End If
        For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim t As Type = asm.GetType(creationInfo.Trim, False, True)
            If t IsNot Nothing Then Return Activator.CreateInstance(t)
        Next
        Throw New TypeLoadException("Provider class not found: " & creationInfo)
    End Function

#End Region

#Region " Background workers "

    ''' <summary>Keeps the worker until it reports WorkIsCompleted; then it is disposed.</summary>
    Public Sub AddWorker(ByVal worker As IPTGBackGroundWorker)
        If worker Is Nothing Then Return
        If worker.Globals Is Nothing Then worker.Globals = Me
        If worker.GUID = Guid.Empty Then worker.GUID = Guid.NewGuid()
        AddHandler worker.WorkIsCompleted, AddressOf WorkerCompleted
        SyncLock _workers
            _workers(worker.GUID) = worker
        End SyncLock
    End Sub

    ''' <summary>Converts the PDF documents of the collection to TIFF pages on a background worker.</summary>
    Public Sub ConvertPDFToTiffsAsync(ByVal pDocuments As cDocuments)
        Dim worker As New ConvertPDFToTiffsBackgroundWorker(pDocuments, Me)
        AddWorker(worker)
        worker.RunWorkerAsync()
    End Sub

    ''' <summary>Renders and stores the check's image on a background worker.</summary>
    Public Sub CreateCheckImageAsync(ByVal pCheck As cCheck)
        Dim worker As New CreateCheckImageBackgroundWorker(pCheck, Me)
        AddWorker(worker)
        worker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Renders each page of the PDF to a TIFF work file (300 dpi, as the conversion worker does) and
    ''' returns the file paths. An error comes back in psErrors; unless pbKeepFilesOnError, the
    ''' pages already written are then deleted. A progress line goes to pWriter when one is given.
    ''' </summary>
    Public Function ConvertPDFToTiff(ByVal pPdfStream As Stream, ByRef psErrors As String, Optional ByVal pWriter As StreamWriter = Nothing, Optional ByVal pbKeepFilesOnError As Boolean = False) As List(Of String)
        psErrors = String.Empty
        Dim converter As New ConvertPDFToTiffsBackgroundWorker(Nothing, Me)
        Dim files As List(Of String) = converter.ConvertPdfToTiff(pPdfStream, psErrors)
        If pWriter IsNot Nothing Then pWriter.WriteLine("CONVERT_PDF: {0} page(s) written{1}", files.Count, If(psErrors.Length > 0, ", error: " & psErrors, ""))
        If psErrors.Length > 0 AndAlso Not pbKeepFilesOnError Then
            For Each f As String In files
                If File.Exists(f) Then File.Delete(f)
            Next
            files.Clear()
        End If
        Return files
    End Function

    ''' <summary>Removes and disposes the finished worker with this GUID.</summary>
    Public Sub WorkerCompleted(ByVal pGuid As Guid, ByVal e As EventArgs)
        Dim worker As IPTGBackGroundWorker = Nothing
        SyncLock _workers
            If _workers.TryGetValue(pGuid, worker) Then _workers.Remove(pGuid)
        End SyncLock
        If worker IsNot Nothing Then worker.Dispose()
    End Sub

#End Region

#Region " Dates "

    ''' <summary>True when the date is a Saturday or Sunday.</summary>
    Public Shared Function IsWeekend(ByVal pDate As Date) As Boolean
        Return pDate.DayOfWeek = DayOfWeek.Saturday OrElse pDate.DayOfWeek = DayOfWeek.Sunday
    End Function

    ''' <summary>True when tblHoliday holds the date.</summary>
    Public Function IsHoliday(ByVal pDate As Date) As Boolean
        Return Holidays.GetByHolidayDate(pDate.Date) IsNot Nothing
    End Function

    ''' <summary>
    ''' The date, moved forward past weekends (when excludeWeekends is 1 or more) and holidays (when
    ''' excludeHolidays is 1 or more) to the first day that is neither.
    ''' </summary>
    Public Function GetNextNonWeekendNonHolidayDate(ByVal pDate As Date, Optional ByVal excludeWeekends As Integer = 1, Optional ByVal excludeHolidays As Integer = 1) As Date
        Dim result As Date = pDate
        Do While (excludeWeekends >= 1 AndAlso IsWeekend(result)) OrElse (excludeHolidays >= 1 AndAlso IsHoliday(result))
            result = result.AddDays(1)
        Loop
        Return result
    End Function

    ''' <summary>
    ''' The start date plus pDays days. Where excludeWeekends or excludeHolidays is 2, weekend days
    ''' or holidays are not counted (business days only); where it is 1, only the final date is
    ''' moved off a weekend or holiday.
    ''' </summary>
    Public Shared Function GetDueDate2(ByVal pStart As Date, ByVal pDays As Integer, ByVal excludeHolidays As Integer, ByVal excludeWeekends As Integer, ByVal pGlobal As cGlobal) As Date
        Dim result As Date = pStart
        Dim stepDays As Integer = If(pDays < 0, -1, 1)
        Dim counted As Integer = 0
        Do While counted < Math.Abs(pDays)
            result = result.AddDays(stepDays)
            If excludeWeekends = 2 AndAlso IsWeekend(result) Then Continue Do
            If excludeHolidays = 2 AndAlso pGlobal IsNot Nothing AndAlso pGlobal.IsHoliday(result) Then Continue Do
            counted += 1
        Loop
        If pGlobal IsNot Nothing Then
            Return pGlobal.GetNextNonWeekendNonHolidayDate(result, If(excludeWeekends >= 1, 1, 0), If(excludeHolidays >= 1, 1, 0))
        End If
        Do While excludeWeekends >= 1 AndAlso IsWeekend(result)
            result = result.AddDays(1)
        Loop
        Return result
    End Function

    ''' <summary>GetDueDate2 with the court's DefaultExcludeHolidays and DefaultExcludeWeekends settings.</summary>
    Public Shared Function GetDueDate2(ByVal pStart As Date, ByVal pDays As Integer, ByVal pGlobal As cGlobal) As Date
        Return GetDueDate2(pStart, pDays, pGlobal.Settings.DefaultExcludeHolidays, pGlobal.Settings.DefaultExcludeWeekends, pGlobal)
    End Function

    ''' <summary>Whole days from the first date to the second (negative when the second is earlier).</summary>
    Public Function GetDateDiff(ByVal pFrom As Date, ByVal pTo As Date) As Integer
        Return CInt((pTo.Date - pFrom.Date).TotalDays)
    End Function

#End Region

#Region " Service log and schema "

    ''' <summary>Writes one row to tblServiceLog for the named service.</summary>
    Public Sub WriteToServiceLog(ByVal psInfo As String, ByVal psServiceName As String, ByVal psErrorInfo As String)
        Dim cmd As DbCommand = Database.GetCommand("INSERT INTO tblServiceLog (ServiceName, Info, ErrorInfo, MachineName, CreateDate) VALUES (@ServiceName, @Info, @ErrorInfo, @MachineName, GETDATE())")
        cmd.Parameters.Add(Database.Param("@ServiceName", If(psServiceName, "")))
        cmd.Parameters.Add(Database.Param("@Info", If(psInfo, "")))
        cmd.Parameters.Add(Database.Param("@ErrorInfo", If(psErrorInfo, "")))
        cmd.Parameters.Add(Database.Param("@MachineName", Environment.MachineName))
        Database.ExecuteNonQuery(cmd)
        cmd.Dispose()
    End Sub

    ''' <summary>True when the database has a table (or view) with this column.</summary>
    Public Function TableNameColumnNameExists(ByVal psTableName As String, ByVal psColumnName As String) As Boolean
        Dim cmd As DbCommand = Database.GetCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = @TableName AND COLUMN_NAME = @ColumnName")
        cmd.Parameters.Add(Database.Param("@TableName", psTableName))
        cmd.Parameters.Add(Database.Param("@ColumnName", psColumnName))
        Dim count As Integer = CIntFromObj(Database.ExecuteScalar(cmd))
        cmd.Dispose()
        Return count > 0
    End Function

#End Region

#Region " Case lookups "

    Private Function LoadCaseByID(ByVal caseID As Integer) As cCase
        If caseID <= 0 Then Return Nothing
        Dim newCase As New cCase(Database, Me)
        newCase.Load(caseID)
        If newCase.CaseID <= 0 Then Return Nothing
        Return newCase
    End Function

    Private Function ScalarCaseID(ByVal sql As String, ByVal paramName As String, ByVal value As Object) As Integer
        Dim cmd As DbCommand = Database.GetCommand(sql)
        cmd.Parameters.Add(Database.Param(paramName, value))
        Dim id As Integer = CIntFromObj(Database.ExecuteScalar(cmd))
        cmd.Dispose()
        Return id
    End Function

    ''' <summary>The case with this case number; Nothing when there is none.</summary>
    Public Function GetCaseFromCaseNumber(ByVal caseNumber As String) As cCase
        If String.IsNullOrWhiteSpace(caseNumber) Then Return Nothing
        Return LoadCaseByID(ScalarCaseID("SELECT TOP 1 CaseID FROM tblCase WITH(NOLOCK) WHERE CaseNumber = @CaseNumber", "@CaseNumber", caseNumber.Trim))
    End Function

    ''' <summary>The case whose number, with the spaces taken out, equals the given number without spaces.</summary>
    Public Function GetCaseFromCaseNumberNoSpaces(ByVal caseNumber As String) As cCase
        If String.IsNullOrWhiteSpace(caseNumber) Then Return Nothing
        Return LoadCaseByID(ScalarCaseID("SELECT TOP 1 CaseID FROM tblCase WITH(NOLOCK) WHERE REPLACE(CaseNumber, ' ', '') = @CaseNumber", "@CaseNumber", caseNumber.Replace(" ", "")))
    End Function

    ''' <summary>
    ''' The case of a number written in another form: the letters and digits of the number are
    ''' compared with the letters and digits of the case numbers and of the uniform case numbers.
    ''' </summary>
    Public Function GetCaseFromParsedCaseNumber(ByVal caseNumber As String) As cCase
        If String.IsNullOrWhiteSpace(caseNumber) Then Return Nothing
        Dim parsed As String = New String(caseNumber.Where(Function(c) Char.IsLetterOrDigit(c)).ToArray()).ToUpper
        If parsed.Length = 0 Then Return Nothing
        Return LoadCaseByID(ScalarCaseID("SELECT TOP 1 CaseID FROM tblCase WITH(NOLOCK) WHERE REPLACE(REPLACE(REPLACE(CaseNumber, ' ', ''), '-', ''), '/', '') = @Parsed OR REPLACE(REPLACE(REPLACE(UniformCaseNumber, ' ', ''), '-', ''), '/', '') = @Parsed", "@Parsed", parsed))
    End Function

    ''' <summary>The case that a converted system's case ID maps to (FENRIZA_CaseXRef.cgn to CaseID).</summary>
    Public Function GetCaseFromOldCaseID(ByVal oldCaseID As String) As cCase
        If String.IsNullOrWhiteSpace(oldCaseID) Then Return Nothing
        Return LoadCaseByID(ScalarCaseID("SELECT TOP 1 CaseID FROM FENRIZA_CaseXRef WITH(NOLOCK) WHERE cgn = @cgn", "@cgn", oldCaseID.Trim))
    End Function

    ''' <summary>The cases that hold a process action with this warrant number.</summary>
    Public Function GetCasesFromWarrantNumber(ByVal warrantNumber As String) As List(Of cCase)
        Dim result As New List(Of cCase)
        If String.IsNullOrWhiteSpace(warrantNumber) Then Return result
        Dim ids As New List(Of Integer)
        Dim cmd As DbCommand = Database.GetCommand("SELECT DISTINCT CaseID FROM tblCaseProcessAction WITH(NOLOCK) WHERE WarrantNumber = @WarrantNumber")
        cmd.Parameters.Add(Database.Param("@WarrantNumber", warrantNumber))
        Using reader As DbDataReader = Database.GetDataReader(cmd)
            While reader.Read()
                ids.Add(CIntFromObj(reader("CaseID")))
            End While
        End Using
        cmd.Dispose()
        For Each id As Integer In ids
            Dim c As cCase = If(GetGlobalCase(id), LoadCaseByID(id))
            If c IsNot Nothing Then result.Add(c)
        Next
        Return result
    End Function

#End Region

#Region " Jail and party lookups "

    ''' <summary>
    ''' The jail data provider named by the JailServiceProvider setting ("File.dll;Namespace.Class");
    ''' the tblJailBooking staging table (JailPullFromStagingTable) when the setting is empty.
    ''' </summary>
    Public Function GetJailServiceProvider() As BMJailInterface.IBMJailInterface
        Dim providerName As String = Settings.JailServiceProvider
        If String.IsNullOrWhiteSpace(providerName) Then Return New JailPullFromStagingTable()
        Return CType(CreateNewInstance(providerName.Trim), BMJailInterface.IBMJailInterface)
    End Function

    Private Function FindPartyID(ByVal column As String, ByVal value As String) As Integer
        If String.IsNullOrWhiteSpace(value) Then Return 0
        Return ScalarCaseID("SELECT TOP 1 PartyID FROM tblParty WITH(NOLOCK) WHERE " & column & " = @Value ORDER BY PartyID DESC", "@Value", value.Trim)
    End Function

    ''' <summary>The court's party for a jail party: by its PartyID, else by SSN, else by driver's licence number.</summary>
    Private Function PartyFromJailDTO(ByVal dto As SydeRen.PartyDTO) As cParty
        If dto Is Nothing Then Return Nothing
        Dim partyID As Integer = dto.PartyID
        If partyID <= 0 Then partyID = FindPartyID("SSN", dto.SSN)
        If partyID <= 0 Then partyID = FindPartyID("DriversLicenseNumber", dto.DriversLicenseNumber)
        If partyID <= 0 Then Return Nothing
        Return OpenGlobalParty(partyID)
    End Function

    ''' <summary>The court's party of the inmate of the booking; Nothing when none is found.</summary>
    Public Function GetPartyFromSvcByBookingNumber(ByVal bookingNumber As String) As cParty
        If String.IsNullOrWhiteSpace(bookingNumber) Then Return Nothing
        Dim parties As List(Of SydeRen.PartyDTO) = GetJailServiceProvider().GetPartiesByBookingNumber(bookingNumber)
        If parties Is Nothing OrElse parties.Count = 0 Then Return Nothing
        Return PartyFromJailDTO(parties(0))
    End Function

    ''' <summary>The court's party with this social security number; Nothing when none is found.</summary>
    Public Function GetPartyFromSvcBySSN(ByVal ssn As String) As cParty
        Dim partyID As Integer = FindPartyID("SSN", ssn)
        If partyID <= 0 Then Return Nothing
        Return OpenGlobalParty(partyID)
    End Function

    ''' <summary>The court's party with this driver's licence number; Nothing when none is found.</summary>
    Public Function GetPartyFromSvcByDLNumber(ByVal dlNumber As String) As cParty
        Dim partyID As Integer = FindPartyID("DriversLicenseNumber", dlNumber)
        If partyID <= 0 Then Return Nothing
        Return OpenGlobalParty(partyID)
    End Function

    ''' <summary>
    ''' Takes the booking with this number from the jail provider into the case: its inmate becomes
    ''' the case's first defendant (created as DEF when the case has none).
    ''' </summary>
    Public Sub ProcessJailData(ByVal pCase As cCase, ByVal bookingNumber As String)
        If pCase Is Nothing OrElse String.IsNullOrWhiteSpace(bookingNumber) Then Return
        Dim booking As SydeRen.BookingDTO = GetJailServiceProvider().GetJailDataFromBookingNumber(bookingNumber)
        If booking Is Nothing Then Return
        Dim inmate As cParty = PartyFromJailDTO(booking.Inmate)
        If inmate IsNot Nothing Then
            Dim defendant As cCaseParty = pCase.FirstDefendant
            If defendant Is Nothing Then defendant = pCase.CaseParties.CreateNew("DEF")
            defendant.Party = inmate
        End If
    End Sub

#End Region

End Class
