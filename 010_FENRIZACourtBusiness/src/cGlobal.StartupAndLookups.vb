' Builds the shared court-side context that the rest of the program reads reference data from, and
' draws simple text images. The constructor resets every flag, delegate and cache. It then starts
' a BackgroundWorker that reads tblLookup into two in-memory indexes and sets SortedLookupsReady
' when the read succeeds. Each lookup collection property loads its table on first access and
' wraps the load in PreGlobalLoad/PostGlobalLoad. A failed load leaves the cache empty so a later
' access tries again. The two auto-action helpers run the actions queued on a list of cases, then
' clear the queues and close the cases that were opened along the way.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Threading
Imports Aspose.Words
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.COM.FENRIZAErrorHandler
Imports FENRIZA.eRecord
Imports FENRIZA.COM
Imports FENRIZA.SharedRemoting.Enumerations
Imports FENRIZA.COM.FENRIZAFileUtils
Imports System.Data.SqlClient
Imports FENRIZA.Court.Enumerations
Imports FENRIZA.COM.Interfaces
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports FENRIZA.Court.GlobalVars

Partial Public Class cGlobal
    Implements IDisposable

#Region "General Variables"

    Private _AccountInfoKey As String = "<ACCOUNT_INFO_KEY>"
    ''' <summary>
    ''' Backing fields for the AutoDocketing, AutoTasking, AutoCompliancing and AutoFeeing
    ''' properties, plus the party-merge flag. They start False, so no automatic processing is
    ''' marked as in progress when the object is created.
    ''' </summary>
    Private _autoDocketing As Boolean = False
    Private _ADStackCount As Integer = 0
    Private _InPartyMerge As Boolean = False
    Private _autoTasking As Boolean = False
    Private _autoCompliancing As Boolean = False
    Private _autoFeeing As Boolean = False
    ''' <summary>
    ''' Declared WithEvents, so any handler bound to it with Handles attaches when
    ''' PreloadBackGroundWorker assigns a new instance.
    ''' </summary>
    Private WithEvents _preloadBGW As BackgroundWorker = Nothing
    ''' <summary>
    ''' Cached reference collections. Nothing means the table has not been loaded yet, and the
    ''' matching property loads it on its next access.
    ''' </summary>
    Private _Actions As cActions = Nothing
    Private _AgencyJurisdictions As cAgencyJurisdictions = Nothing
    Private _AgencyStatutes As cAgencyStatutes = Nothing
    Private _AlertTypeDocketCodes As cAlertTypeDocketCodes = Nothing
    Private _AutoDocketFields As cAutoDocketFields = Nothing
    Private _AutoAssignAttorneyGroups As cAutoAssignAttorneyGroups = Nothing
    Private _AutoAssignJudgeGroups As cAutoAssignJudgeGroups = Nothing
    Private _AutoAlertFields As cAutoAlertFields = Nothing
    Private _AutoTaskFields As cAutoTaskFields = Nothing
    Private _AutoComplianceFields As cAutoComplianceFields = Nothing
    Private _AutoFeeFields As cAutoFeeFields = Nothing
    Private _AutoEmailFields As cAutoEmailFields = Nothing
    Private _AutoActionFields As cAutoActionFields = Nothing
    Private _Banks As cBanks = Nothing
    Private _BondActions As cBondActions = Nothing
    Private _BondStatuses As cBondStatuses = Nothing
    Private _BondStatusBondActions As cBondStatusBondActions = Nothing
    Private _BondTypes As cBondTypes = Nothing
    Private _BondTypeBondStatuses As cBondTypeBondStatuses = Nothing
    Private _Breaches As cBreaches = Nothing
    Private _CaseFileLocations As cCaseFileLocations = Nothing
    Private _CaseTypes As cCaseTypes = Nothing
    Private _CasePartyTypes As cCasePartyTypes = Nothing
    Private _CheckAccounts As cCheckAccounts = Nothing
    Private _CashierPaymentLocations As cLookups = Nothing
    Private _RefundReasons As cLookups = Nothing
    Private _exportTypes As cExportTypes = Nothing
    ''' <summary>
    ''' Lookup IDs keyed by lower-cased LookupGroup, in DisplayOrder then Code order, for example
    ''' "casestatus" -&gt; {12, 15, 9}. A background thread fills it after construction, so read it
    ''' only once SortedLookupsReady is True.
    ''' </summary>
    Public SortedLookupsGroup As New SortedList(Of String, List(Of Integer))
    ''' <summary>
    ''' Lower-cased LookupGroup -&gt; lower-cased Code -&gt; LookupID. When a code repeats within a
    ''' group, the first row read keeps the entry. Filled on the same thread and with the same
    ''' readiness rule as SortedLookupsGroup.
    ''' </summary>
    Public SortedLookupsCode As New SortedList(Of String, SortedList(Of String, Integer))
    ''' <summary>
    ''' Guards only the _sortedLookupsReady flag, not the two lists, so the worker thread's write of
    ''' the flag is visible to readers on other threads.
    ''' </summary>
    Private _sortedLookupLock As New ReaderWriterLockSlim
    Private _sortedLookupsReady As Boolean = False
    ''' <summary>
    ''' Copy of the full connection string, taken on the constructing thread so the worker thread
    ''' never has to touch Database.
    ''' </summary>
    Private _connstring As String = String.Empty

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Puts every flag, delegate slot and cached collection into its starting state so the lazy
    ''' properties load on first use. FillSortedLookups runs last, after all the state above is set.
    ''' </summary>
    Public Sub New()
        IsRunningFromJailSerivce = False
        IsRunningFromCitationSerivce = False
        IsRunningFromBondSerivce = False
        IsRunningFromPaymentSerivce = False
        InCourtPrinting = False
        _PreserveUserEnteredValues = False
        _SuppressMultiEdit = False
        delSelectTemplate = Nothing
        delSelectPartyAttorney = Nothing
        ' Fresh containers for tracked background workers, open cases and open restitutions, keyed
        ' by Guid, case and integer ID. Each new context starts with none.
        _workers = New SortedList(Of Guid, IPTGBackGroundWorker)
        _OpenCases = New ListDictionary
        _openingCaseID = 0
        _OpenRestitutions = New Dictionary(Of Integer, OpenRestitutionInfo)
        SaveCount = 0
        ' Automatic docketing, tasking, compliance, fees, alerts, emails and actions start
        ' enabled. The separate Auto* in-progress flags start False.
        _enableAutoDocketing = True
        _enableAutoTasking = True
        _enableAutoCompliancing = True
        _enableAutoFeeing = True
        EnableAutoAlerting = True
        EnableAutoEmailing = True
        EnableAutoActions = True
        DontShowError = False
        SuppressRefresh = False
        _BaseAppPath = ""
        _Multithreaded = False
        _BaseReportPath = ""
        _DatalayerBackHandle = Nothing
        _sSettingGroup = ""
        _ScannerInUse = False
        _delShowOverrideForm = Nothing
        _delShowCourtException = Nothing
        _delShowReport = Nothing
        _delShowMessageBox = Nothing
        _delShowValuePrompt = Nothing
        _delShowSearchParty = Nothing
        _delShowSearchPartyByCode = Nothing
        _delShowEditParty = Nothing
        _delShowSearchCase = Nothing
        _delShowSearchCaseCharge = Nothing
        _delPDFStreamFromReport = Nothing
        _delGetPrinterName = Nothing
        _delGetSignature = Nothing
        _delPDFStreamFromReportAndAutoDocket = Nothing
        _delShowNextEvent = Nothing
        _delSelectFeeGroup = Nothing
        _delDisplayStampedImages = Nothing
        _delSelectFeeFromList = Nothing
        _delSelectDivision = Nothing
        _CheckAccountApprovalLevels = Nothing
        _CitationTemplates = Nothing
        _CommandMaps = Nothing
        _Counties = Nothing
        _CountyBranches = Nothing
        _Courts = Nothing
        _CourtTerms = Nothing
        _CourtTypeDivisions = Nothing
        _CourtTypeDocketCodes = Nothing
        _CourtTypeDocketCodeFees = Nothing
        _CourtTypeDocketCodeRedacts = Nothing
        _CourtTypeEventTypes = Nothing
        _CourtTypeFees = Nothing
        _CourtTypeJudges = Nothing
        _CourtTypeQueries = Nothing
        _CourtTypes = Nothing
        _CourtTypePresentations = Nothing
        _CourtTypeProcessActionTypes = Nothing
        _CourtTypeProcessActionTypeStatuss = Nothing
        _CourtTypeProcessActionTypeFees = Nothing
        _CourtTypeStatutes = Nothing
        _CustomAlerts = Nothing
        _Departments = Nothing
        _Divisions = Nothing
        _DocketCodes = Nothing
        _EmailTypes = Nothing
        _Endorsements = Nothing
        _EscrowAccounts = Nothing
        _EventTypes = Nothing
        _EventTypeFees = Nothing
        _EvidenceTypes = Nothing
        _FeeDisbursements = Nothing
        _FeeGroupFees = Nothing
        _FeeGroups = Nothing
        _Fees = Nothing
        _FeeStatuteChangeSchedules = Nothing
        _FieldDefaults = Nothing
        _GLs = Nothing
        _Holidays = Nothing
        _IcpPresentations = Nothing
        _InterestRates = Nothing
        _InterestTypes = Nothing
        _JudgeDocketHighlights = Nothing
        _Jurisdictions = Nothing
        _Lookups = Nothing
        _MasterAccounts = Nothing
        _MasterFunds = Nothing
        _MasterGLs = Nothing
        _MotionTypes = Nothing
        _MotionBys = Nothing
        _MotionResults = Nothing
        _NotificationTypes = Nothing
        _PartyTypes = Nothing
        _PaymentPlanActions = Nothing
        _PaymentPlanStatuses = Nothing
        _PaymentPlanStatusActions = Nothing
        _PaymentPlanTypes = Nothing
        _PaymentProviders = Nothing
        _PaymentProviderSettings = Nothing
        _PaymentTypes = Nothing
        _PersistTexts = Nothing
        _ProcessActionTypes = Nothing
        _ProsecutorFinalActions = Nothing
        _Queries = Nothing
        _Abbreviations = Nothing
        _RelatedFees = Nothing
        _Roles = Nothing
        _ScanBatchTypes = Nothing
        _ScanBatchQueueTypes = Nothing
        _SelectSortModes = Nothing
        _SentencingPresentations = Nothing
        _SentenceTemplates = Nothing
        _SequenceNumbers = Nothing
        _Settings = Nothing
        _CaseListPartyTracker = Nothing
        _RecordingDocumentTypes = Nothing
        _ServiceSettings = Nothing
        _Services = Nothing
        _Statutes = Nothing
        _StorageLocations = Nothing
        _StorageItemTypes = Nothing
        _TaskTypes = Nothing
        _TaskTypeDocketCodes = Nothing
        _ComplianceTypes = Nothing
        _ComplianceTypeDocketCodes = Nothing
        _TemplateObjects = Nothing
        _Templates = Nothing
        _UserPreferences = Nothing
        _WaiveReasons = Nothing
        _EssentialFacts = Nothing
        _ValidationRules = Nothing
        _Attorneys = Nothing
        _County = Nothing
        _CountyClerk = Nothing
        _PartyAgencies = Nothing
        _PartyAttorneys = Nothing
        _PartyBondDepositors = Nothing
        _PartyBondInsurances = Nothing
        _PartyJudges = Nothing
        _PartyJudges_Active = Nothing
        _PartyLawFirms = Nothing
        _PartyOfficers = Nothing
        _PartyOfficers_Active = Nothing
        _PartyOfficers_ActiveCombo = Nothing
        _PartyUsers = Nothing
        _PartyClerks = Nothing
        _PartyCounties = Nothing
        _PartyMagistrates = Nothing
        _PartyPublishers = Nothing
        ' Per-instance lookup tables that start empty rather than Nothing, so callers can add to
        ' them without a null check.
        FieldDefaultManager = New SortedList(Of String, cFieldDefaults)
        IdentifierCollection = New SortedList(Of Integer, String)
        _interestpaymentpriority = -1
        _alternateErecordStoredProcedure_1 = String.Empty
        _alternate_1_set = False
        _alternateErecordStoredProcedure_2 = String.Empty
        _alternate_2_set = False
        _reviewStampedImages = False
        _reviewStampedImages_set = False
        _LoggedInParty = Nothing
        delegateLogMessage = Nothing
        disposedValue = False
        _sentencingCodes = Nothing
        ' Marks that the global preload has not finished for this instance.
        _preLoadGlobalsComplete = False
        PartiesCollection = New SortedList(Of Integer, DataTable)
        _sealedParty = Nothing
        _expungedParty = Nothing
        _confidentialParty = Nothing
        TempPayments = Nothing
        ' Starts the asynchronous tblLookup read. The constructor returns without waiting for it.
        FillSortedLookups()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Creates the worker on first access. Because the field is WithEvents, assigning it here
    ''' attaches any Handles-bound event handlers at that moment.
    ''' </summary>
    Private ReadOnly Property PreloadBackGroundWorker As BackgroundWorker
        Get
            If _preloadBGW Is Nothing Then _preloadBGW = New BackgroundWorker
            Return _preloadBGW
        End Get
    End Property

    Public Property AccountInfoKey As String
        Get
            Return _AccountInfoKey
        End Get
        Set(value As String)
            _AccountInfoKey = value
        End Set
    End Property

    Public Property InPartyMerge As Boolean
        Get
            Return _InPartyMerge
        End Get
        Set(value As Boolean)
            _InPartyMerge = value
        End Set
    End Property

    Public Property AutoDocketing As Boolean
        Get
            Return _autoDocketing
        End Get
        Set(value As Boolean)
            _autoDocketing = value
        End Set
    End Property

    Public Property AutoTasking As Boolean
        Get
            Return _autoTasking
        End Get
        Set(value As Boolean)
            _autoTasking = value
        End Set
    End Property

    Public Property AutoCompliancing As Boolean
        Get
            Return _autoCompliancing
        End Get
        Set(value As Boolean)
            _autoCompliancing = value
        End Set
    End Property

    Public Property AutoAlerting As Boolean = False

    Public Property AutoFeeing As Boolean
        Get
            Return _autoFeeing
        End Get
        Set(value As Boolean)
            _autoFeeing = value
        End Set
    End Property

    Public Property AutoEmailing As Boolean = False

    Public Property AutoActioning As Boolean = False

    Public Shared Property Force32BitScanning As Boolean

    ''' <summary>
    ''' Auto-implemented flag, default False. Nothing in this class reads it.
    ''' </summary>
    Public Property SuppressObtsInAudit As Boolean = False

    Private Property ADStackCount As Integer
        Get
            Return _ADStackCount
        End Get
        Set(value As Integer)
            _ADStackCount = value
        End Set
    End Property

    Public Property UpdatingDefendantCasesCustodyLocation As Boolean

    ''' <summary>
    ''' Prefers the database's notion of now, so timestamps agree across workstations. It falls back
    ''' to the local clock only when no Database is attached.
    ''' </summary>
    Public ReadOnly Property GetCurrentDateTime As DateTime
        Get
            If Database IsNot Nothing Then
                Return Database.GetCurrentDateTime()
            Else
                Return DateTime.Now
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same time source as GetCurrentDateTime, formatted with the current culture's long date
    ''' pattern, for example "Monday, June 3, 2024" under en-US.
    ''' </summary>
    Public ReadOnly Property GetCurrentDateTime_Long As String
        Get
            If Database IsNot Nothing Then
                Return Database.GetCurrentDateTime().ToLongDateString()
            Else
                Return DateTime.Now.ToLongDateString()
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same time source, formatted with the current culture's short date pattern, for example
    ''' "6/3/2024" under en-US.
    ''' </summary>
    Public ReadOnly Property GetCurrentDateTime_Short As String
        Get
            If Database IsNot Nothing Then
                Return Database.GetCurrentDateTime().ToShortDateString()
            Else
                Return DateTime.Now.ToShortDateString()
            End If
        End Get
    End Property

    ''' <summary>
    ''' Built from the "ReportType" queries the first time they exist. When there are none, the
    ''' result stays Nothing and the query lookup repeats on every access. This property does not go
    ''' through PreGlobalLoad/PostGlobalLoad.
    ''' </summary>
    Public ReadOnly Property ExportTypes As cExportTypes
        Get
            If _exportTypes Is Nothing Then
                Dim reportQueries As cQueries = Queries.GetByQueryType("ReportType")
                ' Count() > 0 keeps an empty query set from caching an empty export list, so a
                ' later access can still pick up report queries.
                If reportQueries IsNot Nothing AndAlso reportQueries.Count() > 0 Then _exportTypes = cExportTypes.GetExportTypesForQueries(reportQueries)
            End If
            Return _exportTypes
        End Get
    End Property

    Public Property Disposing As Boolean

#End Region

#Region "Text Image"

    ''' <summary>
    ''' Draws Text in bold black serif on a white Width x Height bitmap. The font shrinks until the
    ''' text fits the width or reaches the 8-point floor. The caller owns the returned bitmap and
    ''' must dispose it.
    ''' </summary>
    Public Shared Function GenerateTextImageBitmap(Text As String, Width As Integer, Height As Integer) As Bitmap
        Dim bmp As New Bitmap(Width, Height, PixelFormat.Format32bppArgb)
        ' Treats the image as an 8.5 x 11 inch page. A 850 x 1100 image gets 100 dpi on both axes,
        ' so point sizes scale with the image.
        bmp.SetResolution(Convert.ToSingle(Width / 8.5), Convert.ToSingle(Height / 11))
        Dim xPos, yPos As Long
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim fontName As String = "Times New Roman"
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim rect As New Rectangle(0, 0, Width, Height)
        g.FillRectangle(Brushes.White, rect)
        Dim textSize As SizeF
        ' Starts one point taller than the image. On any image, even a single character fails the
        ' first measurement unless it fits.
        Dim fontSize As Double = rect.Height + 1
        Dim textFont As System.Drawing.Font
        ' Only tests whether the named font can be created. The loop below always uses the generic
        ' serif family.
        Try
            textFont = New System.Drawing.Font(fontName, 12)
        Catch ex As Exception
            fontName = FontFamily.GenericSerif.Name
        End Try
        ' Each pass measures the text and steps down by 1 plus the overflow ratio. For a 400 px
        ' wide image, text measuring 800 px at 101 pt drops the size to 101 - (1 + 2) = 98. The
        ' loop stops once the text fits or the size reaches 8 or below.
        Do
            textFont = New System.Drawing.Font(FontFamily.GenericSerif, Convert.ToSingle(fontSize), FontStyle.Bold)
            textSize = g.MeasureString(Text, textFont)
            ' textSize and textFont still describe the font just measured, not the reduced
            ' fontSize. Positioning below therefore uses the last measured width.
            fontSize -= 1 + textSize.Width / rect.Width
        Loop While textSize.Width > rect.Width And fontSize > 8
        ' A size pushed below 8 falls back to an 8-point bold font. textSize is not re-measured
        ' for it.
        If fontSize < 8 Then textFont = New System.Drawing.Font(FontFamily.GenericSerif, Convert.ToSingle(8), FontStyle.Bold)
        ' Centres horizontally. Text wider than the image is pinned to the left edge instead of
        ' starting off-canvas.
        xPos = CLng(rect.Width / 2) - CLng(textSize.Width / 2)
        If xPos < 0 Then xPos = 0
        ' Places the top of the text one eleventh of the way down, which is one inch at the
        ' resolution set above. For a 1100 px image that is y = 100.
        yPos = CLng(Height / 11)
        If yPos > Height Then yPos = Height - CLng(textSize.Height)
        If yPos < 0 Then yPos = 0
        g.DrawString(Text, textFont, Brushes.Black, xPos, yPos)
        ' Disposes the font and Graphics but not the bitmap, which is returned to the caller.
        textFont.Dispose()
        g.Dispose()
        Return bmp
    End Function

#End Region

#Region "Sorted Lookups"

    ''' <summary>
    ''' Reads take the read lock and writes take the write lock. The Finally blocks release the lock
    ''' even if the body throws.
    ''' </summary>
    Public Property SortedLookupsReady As Boolean
        Get
            Try
                _sortedLookupLock.EnterReadLock()
                Return _sortedLookupsReady
            Finally
                _sortedLookupLock.ExitReadLock()
            End Try
        End Get
        Set(value As Boolean)
            Try
                _sortedLookupLock.EnterWriteLock()
                _sortedLookupsReady = value
            Finally
                _sortedLookupLock.ExitWriteLock()
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Does nothing when Database is not yet set, in which case SortedLookupsReady stays False.
    ''' Handlers are attached before RunWorkerAsync so the completion event cannot be missed.
    ''' </summary>
    Private Sub FillSortedLookups()
        If Database IsNot Nothing Then
            ' Captured here because StartAsyncLoadSortedLookups runs on a thread-pool thread and
            ' reads only this field.
            _connstring = Database.GetConnectionStringFull()
            Dim bgw As New BackgroundWorker
            AddHandler bgw.DoWork, AddressOf StartAsyncLoadSortedLookups
            AddHandler bgw.RunWorkerCompleted, AddressOf EndAsyncLoadSortedLookups
            bgw.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' DoWork handler. It fills the public lists in place rather than building new ones.
    ''' </summary>
    Private Sub StartAsyncLoadSortedLookups(sender As Object, e As DoWorkEventArgs)
        SortedLookups_Fill(_connstring, SortedLookupsGroup, SortedLookupsCode)
    End Sub

    ''' <summary>
    ''' Runs when the load finishes. It detaches both handlers and disposes the worker so the
    ''' one-shot BackgroundWorker keeps no references to this instance. It does not inspect e.Error.
    ''' </summary>
    Private Sub EndAsyncLoadSortedLookups(sender As Object, e As RunWorkerCompletedEventArgs)
        Dim bgw As BackgroundWorker = TryCast(sender, BackgroundWorker)
        If bgw IsNot Nothing Then
            RemoveHandler bgw.DoWork, AddressOf StartAsyncLoadSortedLookups
            RemoveHandler bgw.RunWorkerCompleted, AddressOf EndAsyncLoadSortedLookups
            bgw.Dispose()
        End If
        bgw = Nothing
    End Sub

    ''' <summary>
    ''' Streams tblLookup ordered by group, display order and code into the two indexes. Rows with a
    ''' null or empty group, or a null or zero ID, are skipped. A null code is stored under the
    ''' empty-string key. The lists are not cleared first, so a second fill into the same lists
    ''' would repeat IDs in the group lists while the code maps keep their first entries.
    ''' </summary>
    Private Sub SortedLookups_Fill(connstring As String, sortedLookupsGroup As SortedList(Of String, List(Of Integer)), sortedLookupsCode As SortedList(Of String, SortedList(Of String, Integer)))
        Using conn As New SqlConnection(connstring)
            Try
                conn.Open()
                ' NOLOCK reads without waiting on writers. The ORDER BY fixes the sequence the IDs
                ' are appended in, and decides which ID wins a duplicate code.
                Dim sql As String = "SELECT LookupGroup,LookupID,Code FROM tblLookup WITH (NOLOCK) ORDER BY LookupGroup,DisplayOrder,Code"
                Using cmd As New SqlCommand(sql, conn)
                    Dim lookupGroup As String = String.Empty
                    Dim lookupID As Integer = 0
                    Dim code As String = String.Empty
                    ' CloseConnection makes disposing the reader also close the connection. The
                    ' conn.Close in Finally then has nothing left to do.
                    Using rdr As SqlDataReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)
                        While rdr.Read()
                            If Not rdr.IsDBNull(0) Then
                                ' Lower-casing both group and code makes every later key lookup
                                ' case-insensitive, as long as callers also lower-case their keys.
                                lookupGroup = rdr.GetString(0).ToLower()
                            Else
                                lookupGroup = String.Empty
                            End If
                            ' Empty groups are skipped before the ID is read, so the ID column is
                            ' never read for those rows.
                            If lookupGroup.Length = 0 Then Continue While
                            If Not rdr.IsDBNull(1) Then
                                lookupID = rdr.GetInt32(1)
                            Else
                                lookupID = 0
                            End If
                            If lookupID = 0 Then Continue While
                            If Not rdr.IsDBNull(2) Then
                                code = rdr.GetString(2).ToLower()
                            Else
                                code = String.Empty
                            End If
                            ' Example: rows (Court, 5, A) then (court, 7, a) give group "court"
                            ' the ID list {5, 7} and the code map {"a": 5}.
                            If Not sortedLookupsGroup.ContainsKey(lookupGroup) Then sortedLookupsGroup.Add(lookupGroup, New List(Of Integer))
                            sortedLookupsGroup(lookupGroup).Add(lookupID)
                            If Not sortedLookupsCode.ContainsKey(lookupGroup) Then sortedLookupsCode.Add(lookupGroup, New SortedList(Of String, Integer))
                            ' The first ID for a code is kept, which is the one with the lowest
                            ' DisplayOrder because of the ORDER BY.
                            If Not sortedLookupsCode(lookupGroup).ContainsKey(code) Then sortedLookupsCode(lookupGroup).Add(code, lookupID)
                        End While
                        rdr.Close()
                    End Using
                End Using
                ' Reached only when every row was read. Any exception skips this, is caught
                ' without being rethrown, and leaves the flag False.
                SortedLookupsReady = True
            Catch ex As Exception
            Finally
                conn.Close()
            End Try
        End Using
    End Sub

#End Region

#Region "Global Collections"

    ''' <summary>
    ''' Keeps the active CashierPaymentLocations lookups the current user may access, sorted by
    ''' Description. The rights check runs once, on the first load, so the cached list keeps
    ''' reflecting the user who was current at that time.
    ''' </summary>
    Public ReadOnly Property CashierPaymentLocations As cLookups
        Get
            If _CashierPaymentLocations Is Nothing Then
                PreGlobalLoad()
                Try
                    _CashierPaymentLocations = New cLookups(Database, Me)
                    ' Pulls from the Lookups collection, which itself may load on first use inside
                    ' this PreGlobalLoad/PostGlobalLoad pair.
                    For Each lkp As cLookup In Lookups.GetLookups("CashierPaymentLocations", "", "")
                        ' A location is kept only if the user has the right named
                        ' "PaymentLocation_" followed by its code, for example
                        ' PaymentLocation_MAIN, and the lookup is active.
                        If Database.CurrentUser.Rights.CanAccess("PaymentLocation_" & lkp.Code) AndAlso lkp.Active Then _CashierPaymentLocations.Add(lkp)
                    Next
                    _CashierPaymentLocations.Sort("Description")
                Catch
                    ' Resetting to Nothing before rethrowing means a partially filled list is
                    ' never cached, and the next access retries the whole load.
                    _CashierPaymentLocations = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _CashierPaymentLocations
        End Get
    End Property

    ''' <summary>
    ''' Caches the RefundReasons group from Lookups, sorted by Description. Unlike
    ''' CashierPaymentLocations, it applies no active or rights filter.
    ''' </summary>
    Public ReadOnly Property RefundReasons As cLookups
        Get
            If _RefundReasons Is Nothing Then
                PreGlobalLoad()
                Try
                    ' Sort is applied to the collection returned by GetLookups, not to a new
                    ' collection built here.
                    _RefundReasons = Lookups.GetLookups("RefundReasons", "", "")
                    _RefundReasons.Sort("Description")
                Catch
                    _RefundReasons = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _RefundReasons
        End Get
    End Property

    ''' <summary>
    ''' Every lazy collection below follows this pattern: test the cache, call PreGlobalLoad,
    ''' construct the collection with Database and this context, Load it, and on any exception clear
    ''' the cache and rethrow. PostGlobalLoad in Finally runs exactly once for each PreGlobalLoad,
    ''' whether the load succeeds or fails.
    ''' </summary>
    <GlobalItem("tblAction", False)>
    Public ReadOnly Property Actions As cActions
        Get
            If _Actions Is Nothing Then
                PreGlobalLoad()
                Try
                    ' Load runs after the field is assigned, so code reached during Load that
                    ' reads Actions sees the collection that is still loading rather than starting
                    ' a second load.
                    _Actions = New cActions(Database, Me)
                    _Actions.Load()
                Catch
                    ' Clearing before the rethrow keeps a half-loaded collection out of the cache.
                    _Actions = Nothing
                    Throw
                Finally
                    ' Runs on success and failure alike, so Pre/Post calls stay balanced even when
                    ' Load throws.
                    PostGlobalLoad()
                End Try
            End If
            Return _Actions
        End Get
    End Property

    <GlobalItem("tblAgencyJurisdictions", False)>
    Public ReadOnly Property AgencyJurisdictions As cAgencyJurisdictions
        Get
            If _AgencyJurisdictions Is Nothing Then
                PreGlobalLoad()
                Try
                    _AgencyJurisdictions = New cAgencyJurisdictions(Database, Me)
                    _AgencyJurisdictions.Load()
                Catch
                    _AgencyJurisdictions = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AgencyJurisdictions
        End Get
    End Property

    <GlobalItem("tblAgencyStatutes", False)>
    Public ReadOnly Property AgencyStatutes As cAgencyStatutes
        Get
            If _AgencyStatutes Is Nothing Then
                PreGlobalLoad()
                Try
                    _AgencyStatutes = New cAgencyStatutes(Database, Me)
                    _AgencyStatutes.Load()
                Catch
                    _AgencyStatutes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AgencyStatutes
        End Get
    End Property

    <GlobalItem("tblAgencyStatutes", False)>
    Public ReadOnly Property AlertTypeDocketCodes As cAlertTypeDocketCodes
        Get
            If _AlertTypeDocketCodes Is Nothing Then
                PreGlobalLoad()
                Try
                    _AlertTypeDocketCodes = New cAlertTypeDocketCodes(Database, Me)
                    _AlertTypeDocketCodes.Load()
                Catch
                    _AlertTypeDocketCodes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AlertTypeDocketCodes
        End Get
    End Property

    ''' <summary>
    ''' Attorney and judge auto-assign groups load independently. Reading one does not load the
    ''' other.
    ''' </summary>
    <GlobalItem("tblAutoAssignAttorneyGroup", False)>
    Public ReadOnly Property AutoAssignAttorneyGroups As cAutoAssignAttorneyGroups
        Get
            If _AutoAssignAttorneyGroups Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoAssignAttorneyGroups = New cAutoAssignAttorneyGroups(Database, Me)
                    _AutoAssignAttorneyGroups.Load()
                Catch
                    _AutoAssignAttorneyGroups = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoAssignAttorneyGroups
        End Get
    End Property

    <GlobalItem("tblAutoAssignJudgeGroup", False)>
    Public ReadOnly Property AutoAssignJudgeGroups As cAutoAssignJudgeGroups
        Get
            If _AutoAssignJudgeGroups Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoAssignJudgeGroups = New cAutoAssignJudgeGroups(Database, Me)
                    _AutoAssignJudgeGroups.Load()
                Catch
                    _AutoAssignJudgeGroups = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoAssignJudgeGroups
        End Get
    End Property

    ''' <summary>
    ''' Constructs cAutoAlertFields using the same Database and context as the auto-docket
    ''' collection below, each cached in its own field.
    ''' </summary>
    <GlobalItem("tblAutoDocketField", False)>
    Public ReadOnly Property AutoAlertFields As cAutoAlertFields
        Get
            If _AutoAlertFields Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoAlertFields = New cAutoAlertFields(Database, Me)
                    _AutoAlertFields.Load()
                Catch
                    _AutoAlertFields = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoAlertFields
        End Get
    End Property

    <GlobalItem("tblAutoDocketField", False)>
    Public ReadOnly Property AutoDocketFields As cAutoDocketFields
        Get
            If _AutoDocketFields Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoDocketFields = New cAutoDocketFields(Database, Me)
                    _AutoDocketFields.Load()
                Catch
                    _AutoDocketFields = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoDocketFields
        End Get
    End Property

    <GlobalItem("tblAutoTaskField", False)>
    Public ReadOnly Property AutoTaskFields As cAutoTaskFields
        Get
            If _AutoTaskFields Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoTaskFields = New cAutoTaskFields(Database, Me)
                    _AutoTaskFields.Load()
                Catch
                    _AutoTaskFields = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoTaskFields
        End Get
    End Property

    <GlobalItem("tblAutoComplianceField", False)>
    Public ReadOnly Property AutoComplianceFields As cAutoComplianceFields
        Get
            If _AutoComplianceFields Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoComplianceFields = New cAutoComplianceFields(Database, Me)
                    _AutoComplianceFields.Load()
                Catch
                    _AutoComplianceFields = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoComplianceFields
        End Get
    End Property

    <GlobalItem("tblAutoFeeField", False)>
    Public ReadOnly Property AutoFeeFields As cAutoFeeFields
        Get
            If _AutoFeeFields Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoFeeFields = New cAutoFeeFields(Database, Me)
                    _AutoFeeFields.Load()
                Catch
                    _AutoFeeFields = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoFeeFields
        End Get
    End Property

    <GlobalItem("tblAutoEmailField", False)>
    Public ReadOnly Property AutoEmailFields As cAutoEmailFields
        Get
            If _AutoEmailFields Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoEmailFields = New cAutoEmailFields(Database, Me)
                    _AutoEmailFields.Load()
                Catch
                    _AutoEmailFields = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoEmailFields
        End Get
    End Property

    <GlobalItem("tblAutoActionField", False)>
    Public ReadOnly Property AutoActionFields As cAutoActionFields
        Get
            If _AutoActionFields Is Nothing Then
                PreGlobalLoad()
                Try
                    _AutoActionFields = New cAutoActionFields(Database, Me)
                    _AutoActionFields.Load()
                Catch
                    _AutoActionFields = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _AutoActionFields
        End Get
    End Property

    <GlobalItem("tblBank", False)>
    Public ReadOnly Property Banks As cBanks
        Get
            If _Banks Is Nothing Then
                PreGlobalLoad()
                Try
                    _Banks = New cBanks(Database, Me)
                    _Banks.Load()
                Catch
                    _Banks = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _Banks
        End Get
    End Property

    <GlobalItem("tblBondAction", False)>
    Public ReadOnly Property BondActions As cBondActions
        Get
            If _BondActions Is Nothing Then
                PreGlobalLoad()
                Try
                    _BondActions = New cBondActions(Database, Me)
                    _BondActions.Load()
                Catch
                    _BondActions = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _BondActions
        End Get
    End Property

    <GlobalItem("tblBondStatus", False)>
    Public ReadOnly Property BondStatuses As cBondStatuses
        Get
            If _BondStatuses Is Nothing Then
                PreGlobalLoad()
                Try
                    _BondStatuses = New cBondStatuses(Database, Me)
                    _BondStatuses.Load()
                Catch
                    _BondStatuses = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _BondStatuses
        End Get
    End Property

    <GlobalItem("tblBondType", False)>
    Public ReadOnly Property BondTypes As cBondTypes
        Get
            If _BondTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _BondTypes = New cBondTypes(Database, Me)
                    _BondTypes.Load()
                Catch
                    _BondTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _BondTypes
        End Get
    End Property

    ''' <summary>
    ''' The bond status-action and type-status collections each load in their own call. Touching
    ''' BondStatusBondActions does not load BondStatuses or BondActions as part of this property.
    ''' </summary>
    <GlobalItem("tblBondStatusBondAction", False)>
    Public ReadOnly Property BondStatusBondActions As cBondStatusBondActions
        Get
            If _BondStatusBondActions Is Nothing Then
                PreGlobalLoad()
                Try
                    _BondStatusBondActions = New cBondStatusBondActions(Database, Me)
                    _BondStatusBondActions.Load()
                Catch
                    _BondStatusBondActions = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _BondStatusBondActions
        End Get
    End Property

    <GlobalItem("tblBondTypeBondStatus", False)>
    Public ReadOnly Property BondTypeBondStatuses As cBondTypeBondStatuses
        Get
            If _BondTypeBondStatuses Is Nothing Then
                PreGlobalLoad()
                Try
                    _BondTypeBondStatuses = New cBondTypeBondStatuses(Database, Me)
                    _BondTypeBondStatuses.Load()
                Catch
                    _BondTypeBondStatuses = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _BondTypeBondStatuses
        End Get
    End Property

    <GlobalItem("tblBreach", False)>
    Public ReadOnly Property Breaches As cBreaches
        Get
            If _Breaches Is Nothing Then
                PreGlobalLoad()
                Try
                    _Breaches = New cBreaches(Database, Me)
                    _Breaches.Load()
                Catch
                    _Breaches = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _Breaches
        End Get
    End Property

    <GlobalItem("tblCaseFileLocation", False)>
    Public ReadOnly Property CaseFileLocations As cCaseFileLocations
        Get
            If _CaseFileLocations Is Nothing Then
                PreGlobalLoad()
                Try
                    _CaseFileLocations = New cCaseFileLocations(Database, Me)
                    _CaseFileLocations.Load()
                Catch
                    _CaseFileLocations = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _CaseFileLocations
        End Get
    End Property

    <GlobalItem("tblCaseType", False)>
    Public ReadOnly Property CaseTypes As cCaseTypes
        Get
            If _CaseTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _CaseTypes = New cCaseTypes(Database, Me)
                    _CaseTypes.Load()
                Catch
                    _CaseTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _CaseTypes
        End Get
    End Property

    <GlobalItem("tblCasePartyType", False)>
    Public ReadOnly Property CasePartyTypes As cCasePartyTypes
        Get
            If _CasePartyTypes Is Nothing Then
                PreGlobalLoad()
                Try
                    _CasePartyTypes = New cCasePartyTypes(Database, Me)
                    _CasePartyTypes.Load()
                Catch
                    _CasePartyTypes = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _CasePartyTypes
        End Get
    End Property

    ''' <summary>
    ''' The last lazy collection here. The pattern is identical to Actions, including the retry
    ''' after a failed Load.
    ''' </summary>
    <GlobalItem("tblCheckAccount", False)>
    Public ReadOnly Property CheckAccounts As cCheckAccounts
        Get
            If _CheckAccounts Is Nothing Then
                PreGlobalLoad()
                Try
                    _CheckAccounts = New cCheckAccounts(Database, Me)
                    _CheckAccounts.Load()
                Catch
                    _CheckAccounts = Nothing
                    Throw
                Finally
                    PostGlobalLoad()
                End Try
            End If
            Return _CheckAccounts
        End Get
    End Property

#End Region

#Region "Handle Case Actions"

    ''' <summary>
    ''' Runs every queued action of every case in caseList against the same pcItem. The action IDs
    ''' are stored as strings in each case's ActionCollection.
    ''' </summary>
    Private Sub PerformActionsForCasesInList(pcItem As FENRIZABaseClassItem, caseList As ArrayList)
        ' caseList is iterated as cCase. Any element that is not a cCase makes the For Each throw
        ' an InvalidCastException.
        For Each ccase As cCase In caseList
            For Each actionID As String In ccase.ActionCollection
                ' Convert.ToInt32 throws on a non-numeric string. The Actions property loads the
                ' action table the first time this runs.
                Dim ca As cAction = Actions.GetByActionID(Convert.ToInt32(actionID))
                ' IDs with no matching action are skipped silently, so a stale ID in a queue does
                ' not stop the other actions.
                If ca IsNot Nothing Then
                    ca.PerformAction(pcItem, True, True)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Clears each case's queued actions, closes every case except the one whose ID is caseID, and
    ''' then ends the auto-action state. Call it after PerformActionsForCasesInList, on the same
    ''' list.
    ''' </summary>
    Private Sub CleanUpAfterAutoAction(ByRef caseList As ArrayList, caseID As Integer)
        For Each ccase As cCase In caseList
            ' Emptying the queue means a later pass over the same case objects will not run these
            ' actions again.
            ccase.ActionCollection.Clear()
            ' The case matching caseID stays open, and CloseGlobalCase receives False for every
            ' case it closes.
            If Not ccase.CaseID = caseID Then
                CloseGlobalCase(ccase, False)
            End If
        Next
        caseList.Clear()
        ' caseList is ByRef, so the caller's variable becomes Nothing. The Clear above also
        ' empties any other reference to the same list.
        caseList = Nothing
        ' Reset last, after all other cases are closed, so AutoActioning stays True for the whole
        ' cleanup.
        AutoActioning = False
    End Sub
#End Region

End Class
