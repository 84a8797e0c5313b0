' Keeps the shared reference-data globals of the court business layer. It hands a cached
' collection out by name or by table, decides whether an accounting date is still open for entry,
' and lets callers clear cached globals. Clearing works by reflection: each global property marked
' with GlobalItem is tied to a private backing field, which is disposed and set to Nothing.
' Changing SettingsGroup drops the cached settings. ClearGlobals rebuilds the lookup sort caches
' and field defaults when its table filter includes them, and then raises GlobalsReloaded so
' listeners can react.
Imports System.Linq
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.BusinessObjects
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Abstract
Imports BMDL.DataTransferObjects
Imports FENRIZA.Court.BusinessObjects.Abstract
Imports System.ComponentModel
Imports ExceptionHelper

Partial Public Class cGlobal

    ''' <summary>
    ''' Maps a collection name to the global property of the same name, so callers holding only a
    ''' string can reach any listed collection; the name must be one of the literal Case values, and
    ''' the underscore variants such as PartyJudges_Active are separate entries.
    ''' </summary>
    Public Function GetGlobalCollection(pCollectionPropertyName As String) As IPTGBaseClassCollection
        Select Case pCollectionPropertyName
            Case "Actions"
                Return Actions
            Case "AgencyJurisdictions"
                Return AgencyJurisdictions
            Case "AutoDocketFields"
                Return AutoDocketFields
            Case "AutoAssignAttorneyGroups"
                Return AutoAssignAttorneyGroups
            Case "Banks"
                Return Banks
            Case "BondActions"
                Return BondActions
            Case "BondStatuses"
                Return BondStatuses
            Case "BondStatusBondActions"
                Return BondStatusBondActions
            Case "BondTypeBondStatuses"
                Return BondTypeBondStatuses
            Case "BondTypes"
                Return BondTypes
            Case "CaseFileLocations"
                Return CaseFileLocations
            Case "CaseTypes"
                Return CaseTypes
            Case "CasePartyTypes"
                Return CasePartyTypes
            Case "CheckAccounts"
                Return CheckAccounts
            Case "CommandMaps"
                Return CommandMaps
            Case "Counties"
                Return Counties
            Case "CountyBranches"
                Return CountyBranches
            Case "CourtTerms"
                Return CourtTerms
            Case "CourtTypeDivisions"
                Return CourtTypeDivisions
            Case "CourtTypeEventTypes"
                Return CourtTypeEventTypes
            Case "CourtTypeFees"
                Return CourtTypeFees
            Case "CourtTypeJudges"
                Return CourtTypeJudges
            Case "CourtTypeQueries"
                Return CourtTypeQueries
            Case "CourtTypes"
                Return CourtTypes
            Case "CourtTypeProcessActionTypes"
                Return CourtTypeProcessActionTypes
            Case "Departments"
                Return Departments
            Case "Divisions"
                Return Divisions
            Case "DocketCodes"
                Return DocketCodes
            Case "EscrowAccounts"
                Return EscrowAccounts
            Case "EventTypes"
                Return EventTypes
            Case "EvidenceTypes"
                Return EvidenceTypes
            Case "FeeGroupFees"
                Return FeeGroupFees
            Case "FeeGroups"
                Return FeeGroups
            Case "Fees"
                Return Fees
            Case "GLs"
                Return GLs
            Case "Holidays"
                Return Holidays
            Case "InterestRates"
                Return InterestRates
            Case "InterestTypes"
                Return InterestTypes
            Case "JudgeDocketHighlights"
                Return JudgeDocketHighlights
            Case "Jurisdictions"
                Return Jurisdictions
            Case "Lookups"
                Return Lookups
            Case "MasterAccounts"
                Return MasterAccounts
            Case "MasterFunds"
                Return MasterFunds
            Case "MasterGLs"
                Return MasterGLs
            Case "PartyTypes"
                Return PartyTypes
            Case "PaymentPlanActions"
                Return PaymentPlanActions
            Case "PaymentPlanStatuses"
                Return PaymentPlanStatuses
            Case "PaymentTypes"
                Return PaymentTypes
            Case "ProcessActionTypes"
                Return ProcessActionTypes
            Case "ProsecutorFinalActions"
                Return ProsecutorFinalActions
            Case "Queries"
                Return Queries
            Case "Abbreviations"
                Return Abbreviations
            Case "RelatedFees"
                Return RelatedFees
            Case "Rights"
                Return Rights
            Case "Roles"
                Return Roles
            Case "SequenceNumbers"
                Return SequenceNumbers
            Case "Settings"
                Return Settings
            Case "ServiceSettings"
                Return ServiceSettings
            Case "Services"
                Return Services
            Case "Statutes"
                Return Statutes
            Case "StorageLocations"
                Return StorageLocations
            Case "StorageItemTypes"
                Return StorageItemTypes
            Case "TaskTypes"
                Return TaskTypes
            Case "TemplateObjects"
                Return TemplateObjects
            Case "Templates"
                Return Templates
            Case "UserPreferences"
                Return UserPreferences
            Case "WaiveReasons"
                Return WaiveReasons
            Case "PartyAgencies"
                Return PartyAgencies
            Case "PartyClerks"
                Return PartyClerks
            Case "PartyJudges"
                Return PartyJudges
            Case "PartyAttorneys"
                Return PartyAttorneys
            Case "PartyBondDepositors"
                Return PartyBondDepositors
            Case "PartyBondInsurances"
                Return PartyBondInsurances
            Case "PartyJudges_Active"
                Return PartyJudges_Active
            Case "PartyLawFirms"
                Return PartyLawFirms
            Case "PartyOfficers"
                Return PartyOfficers
            Case "PartyOfficers_Active"
                Return PartyOfficers_Active
            Case "PartyUsers"
                Return PartyUsers
            Case "FeeStatuteChangeSchedules"
                Return FeeStatuteChangeSchedules
        End Select

        ' Any name not listed above falls through to here, so callers must handle a Nothing result
        ' rather than expect an exception.
        Return Nothing
    End Function


    ''' <summary>
    ''' Determines if the Accounting Date is Open for entry.
    ''' </summary>
    ''' <param name="pAccountingdate">The Date to determine open status.</param>
    ''' <returns>
    '''   <c>true</c> When the Accounting date is Open;
    '''   otherwise <c>false</c>.
    ''' </returns>
    Public Function AccountingDateIsOpen(pAccountingdate As DateTime) As Boolean
        ' Two modes: with AutoCloseAccountingDate off, a date is open until a close date is
        ' recorded for it in tblAccountingdate; with it on, only the current day is open.
        If Not Settings.AutoCloseAccountingDate Then
            ' Nothing compared with a DateTime is the default value, so an unset date is treated
            ' as open without any database query.
            If pAccountingdate = Nothing Then
                Return True
            Else
                Dim lsSQL As String
                Dim pClosedate As DateTime

                ' The date is matched on its year, month and day parts, so any time of day stored
                ' in accountingdate or passed in pAccountingdate does not affect the match.
                lsSQL = "SELECT CloseDate " & _
                    "FROM tblAccountingdate WITH (NOLOCK) " & _
                    "WHERE YEAR(accountingdate) = " & pAccountingdate.Year & " AND MONTH(AccountingDate) = " & pAccountingdate.Month & " AND DAY(AccountingDate) = " & pAccountingdate.Day

                pClosedate = ElvaRo.Conversion.CDateFromObj(Database.ExecuteScalar(lsSQL))
                ' A default DateTime close date counts as no recorded close, so the date is open;
                ' any real close date makes it closed.
                If pClosedate = Nothing Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            ' The current date comes from the database rather than the local machine clock, so
            ' every client judges against the same day.
            Dim CurrentDate As DateTime = Database.GetCurrentDateTime()

            ' Only the calendar day is compared, so any earlier or later day is closed in this
            ' mode, whatever the table holds.
            If CurrentDate.Day = pAccountingdate.Day AndAlso CurrentDate.Month = pAccountingdate.Month AndAlso CurrentDate.Year = pAccountingdate.Year Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Disposes the cached settings before dropping the reference; the null check lets this run
    ''' repeatedly without error.
    ''' </summary>
    Public Sub ClearSettings()
        If _Settings IsNot Nothing Then
            _Settings.Dispose()
        End If
        _Settings = Nothing
    End Sub

    ''' <summary>
    ''' The settings group must be set before settings are used; preloading is optional and happens
    ''' only after the group is in place.
    ''' </summary>
    Public Sub Load(psSettingsGroup As String, Optional pbPreloadGlobals As Boolean = False)
        Me.SettingsGroup = psSettingsGroup

        If pbPreloadGlobals Then PreLoadGlobals()
    End Sub

    Public Property SettingsGroup As String
        Get
            Return _sSettingGroup
        End Get
        Set(value As String)
            ' Settings are cleared only when the group actually changes, so assigning the same
            ' group again keeps the current cache.
            If _sSettingGroup <> value Then
                _sSettingGroup = value
                ClearSettings()
            End If
        End Set
    End Property

    Public Sub LogMessage(psMessage As String, Optional pEx As Exception = Nothing, Optional pErrorType As System.Diagnostics.TraceEventType = TraceEventType.Error, Optional pShownToUser As Boolean = False)
        ' Logging is only forwarded; with no delegate assigned the message and exception are
        ' silently dropped.
        If delegateLogMessage IsNot Nothing Then delegateLogMessage.Invoke(psMessage, pEx, pErrorType, pShownToUser)
    End Sub

    ''' <summary>
    ''' Clears the globals.
    ''' </summary>
    ''' <param name="pTableName">Name of the table.</param>
    ''' <remarks>This was made public presuming that for performance purposes we'd want to clear the large globals only when they need to be cleared.
    ''' This is not the case it turns out and very possibly the system slow down might be the affect of this function called too often.
    ''' This was not previously known due to poorly written core code. Most changes to the code were comparing the number of rows before doing
    ''' this function which are commented out hoping to see more stable performance.</remarks>
    Public Sub ClearGlobals(Optional pTableName As String = "")
        'When we reset globals the LoggedInParty may not removed from memory, so trying to call this causes the private variable _LoggedInParty
        'to be set to nothing without being disposed.  
        If _LoggedInParty IsNot Nothing Then CloseGlobalParty(_LoggedInParty)

        ' Each entry's value is a PropertyDescriptor for a global property; its GlobalItem
        ' attribute supplies the table the global is loaded from.
        Dim lGlobals As Hashtable = GetGlobalProperties(), lGlobalEnumerator As IDictionaryEnumerator = lGlobals.GetEnumerator(), DictEntry As DictionaryEntry
        While lGlobalEnumerator.MoveNext()
            DictEntry = lGlobalEnumerator.Current()

            Dim lGlobalProperty As PropertyDescriptor = DictEntry.Value,
                gAttribute As GlobalItem = lGlobalProperty.Attributes(GetType(GlobalItem)),
                pType As Type = lGlobalProperty.PropertyType,
                MemberName As String

            ' An empty table name clears every global, otherwise only those whose table matches
            ' ignoring case, so "TBLLOOKUP" clears the global for "tblLookup".
            If pTableName = "" OrElse pTableName.ToLower() = gAttribute.TableName.ToLower() Then

                ' Relies on the convention that property Lookups is backed by field _Lookups;
                ' IgnoreCase also accepts _lookups.
                MemberName = "_" & lGlobalProperty.Name
                Try
                    ' A missing field leaves MemberInfo as Nothing, and a field value that is not
                    ' IDisposable fails the cast; both failures surface through the catch below as
                    ' an ApplicationException naming the property.
                    Dim MemberInfo As FieldInfo = GetType(cGlobal).GetField(MemberName, BindingFlags.NonPublic Or BindingFlags.IgnoreCase Or BindingFlags.Instance)
                    Dim value = CType(MemberInfo.GetValue(Me), IDisposable)
                    If value IsNot Nothing Then
                        value.Dispose()
                    End If
                    ' The backing field is set to Nothing after disposal, so the disposed object
                    ' is no longer referenced through it.
                    MemberInfo.SetValue(Me, Nothing)
                Catch e As Exception
                    Throw New ApplicationException("Member " & lGlobalProperty.Name & " does not exist, make sure property name (" & lGlobalProperty.Name & ") matches Private Member variable name (" & MemberName & ")", e)
                End Try
            End If
        End While

        ' The lookup sort caches are refilled right away, not lazily, whenever all globals or
        ' tbllookup are cleared; this comparison does not trim the name, unlike the
        ' tblfielddefault check below.
        If pTableName.Length = 0 OrElse pTableName.ToLower = "tbllookup" Then
            SortedLookupsReady = False
            SortedLookupsCode.Clear()
            SortedLookupsGroup.Clear()
            FillSortedLookups()
        End If
        ' These e-record and stamped-image values are reset on every call, whatever table was
        ' named, and their _set flags are cleared so they read as not yet set.
        _alternateErecordStoredProcedure_1 = String.Empty
        _alternateErecordStoredProcedure_2 = String.Empty
        _alternate_1_set = False
        _alternate_2_set = False
        _reviewStampedImages = False
        _reviewStampedImages_set = False

        ' Cashier payment locations are also disposed on every call, independent of pTableName.
        If _CashierPaymentLocations IsNot Nothing Then
            _CashierPaymentLocations.Dispose()
            _CashierPaymentLocations = Nothing
        End If

        'these have to be reinitialized after resetting globals list
        If pTableName.Length = 0 OrElse pTableName.ToLower.Trim = "tblfielddefault" Then
            ' Each field-default manager is disposed before the dictionary is emptied, so none
            ' stays alive after the defaults are instantiated again.
            If FieldDefaultManager IsNot Nothing Then
                For Each tableName In FieldDefaultManager.Keys
                    FieldDefaultManager(tableName).Dispose()
                Next
                FieldDefaultManager.Clear()
            End If
            If IdentifierCollection IsNot Nothing Then IdentifierCollection.Clear()
            InstantiateFieldDefaults()
        End If

        ' Raised on every call, even when no global matched the table name, after all clearing and
        ' rebuilding is done.
        RaiseEvent GlobalsReloaded(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Looks first for the court-type-specific group formed by appending the code, such as base
    ''' "Status" with code "CR" giving "StatusCR"; only if that yields no lookups does it return the
    ''' base group's lookups, which may also be empty.
    ''' </summary>
    Public Function GetCourtTypeLookupGroupLookups(lookupGroupBase As String, courtTypeCode As String) As List(Of cLookup)
        Dim lookupList As List(Of cLookup) = (From l As cLookup In Lookups Where l.LookupGroup = lookupGroupBase & courtTypeCode).ToList
        If lookupList.Count > 0 Then
            Return lookupList
        Else
            lookupList = (From l As cLookup In Lookups Where l.LookupGroup = lookupGroupBase).ToList
            Return lookupList
        End If
    End Function

    ''' <summary>
    ''' Shared, so it needs no instance; true when CourtTypeLookupGroups holds an entry exactly
    ''' equal to lookupGroup, and duplicates in that list do not change the result.
    ''' </summary>
    Public Shared Function IsCourtTypeLookupGroup(lookupGroup As String) As Boolean
        Dim bIs As Boolean = False
        Dim cList As List(Of String) = (From l As String In CourtTypeLookupGroups Where l = lookupGroup).ToList
        bIs = (cList.Count > 0)
        cList.Clear()
        cList = Nothing
        Return bIs
    End Function

    ''' <summary>
    ''' Passes all four arguments unchanged to GetGlobalFromTableName and returns its result, so any
    ''' behaviour for unknown tables or subtypes comes from that method.
    ''' </summary>
    Public Function GetGlobalFromTableNameForDelegate(psTableName As String, psSubType As String, lookupGroup As String, courtTypeCode As String) As FENRIZA.SharedRemoting.IPTGBaseClassCollection

        Return GetGlobalFromTableName(psTableName, psSubType, lookupGroup, courtTypeCode)

    End Function
End Class
