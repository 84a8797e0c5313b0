Imports FENRIZA.AccessControl
Imports FENRIZA.SharedRemoting.Attributes

Partial Public Class cGlobal
    Implements IDisposable

#Region "Global Collection Fields"

    ''' <summary>
    ''' Every property below follows the same lazy pattern. Nothing is read from the database
    ''' until the property is first read. The loaded collection is then kept in its backing
    ''' field for the life of this cGlobal instance. Rows changed in the database after that
    ''' first read are not reflected in the cached copy.
    ''' </summary>
    <GlobalItem("tblCheckAccountApprovalLevel", False)> _
    Public ReadOnly Property CheckAccountApprovalLevels() As cCheckAccountApprovalLevels
        Get
            ' The backing field is the only load guard. Nothing means "not loaded yet", and
            ' any other value is returned as is from then on. A table with zero rows therefore
            ' yields an empty collection that is loaded once, not on every access.
            If (_CheckAccountApprovalLevels Is Nothing) Then
                ' PreGlobalLoad runs before the collection is built, and PostGlobalLoad runs
                ' only after Load returns normally. Each property keeps this pair around its
                ' load. The hooks therefore fire once per table on its first read and never on
                ' cached reads.
                Me.PreGlobalLoad()
                ' The field is assigned before Load runs. If Load throws, the field still
                ' holds the partly filled collection and PostGlobalLoad is skipped. Every
                ' later read then returns that same collection without trying to load again. A
                ' read of this same property from inside Load also gets the partly filled
                ' object rather than starting a second load.
                _CheckAccountApprovalLevels = New cCheckAccountApprovalLevels(Database, Me)
                ' Load is called with no argument here. FeeStatuteChangeSchedules is the only
                ' table that passes its own SQL to filter rows.
                _CheckAccountApprovalLevels.Load()
                ' This line is reached only when Load completes without an exception. That is
                ' what keeps the pre-load and post-load hooks paired for a successful load.
                Me.PostGlobalLoad()
            End If
            ' Every call after the first returns this same instance, so all callers share one
            ' collection object.
            Return _CheckAccountApprovalLevels
        End Get
    End Property

    <GlobalItem("tblCitationTemplate", False)> _
    Public ReadOnly Property CitationTemplates() As cCitationTemplates
        Get
            If (_CitationTemplates Is Nothing) Then
                Me.PreGlobalLoad()
                _CitationTemplates = New cCitationTemplates(Database, Me)
                _CitationTemplates.Load()
                Me.PostGlobalLoad()
            End If
            Return _CitationTemplates
        End Get
    End Property

    <GlobalItem("tblCommandMap", False)> _
    Public ReadOnly Property CommandMaps() As cCommandMaps
        Get
            If (_CommandMaps Is Nothing) Then
                Me.PreGlobalLoad()
                _CommandMaps = New cCommandMaps(Database, Me)
                _CommandMaps.Load()
                Me.PostGlobalLoad()
            End If
            Return _CommandMaps
        End Get
    End Property

    <GlobalItem("tblCounty", False)> _
    Public ReadOnly Property Counties() As cCounties
        Get
            If (_Counties Is Nothing) Then
                Me.PreGlobalLoad()
                ' Counties and CountyBranches load independently. A branch lookup can trigger
                ' its own load without the county table being loaded first.
                _Counties = New cCounties(Database, Me)
                _Counties.Load()
                Me.PostGlobalLoad()
            End If
            Return _Counties
        End Get
    End Property

    <GlobalItem("tblCountyBranch", False)> _
    Public ReadOnly Property CountyBranches() As cCountyBranches
        Get
            If (_CountyBranches Is Nothing) Then
                Me.PreGlobalLoad()
                _CountyBranches = New cCountyBranches(Database, Me)
                _CountyBranches.Load()
                Me.PostGlobalLoad()
            End If
            Return _CountyBranches
        End Get
    End Property

    <GlobalItem("tblCourtT", False)> _
    Public ReadOnly Property Courts() As cCourts
        Get
            If (_Courts Is Nothing) Then
                Me.PreGlobalLoad()
                ' Courts and CourtTypes have separate backing fields. Reading one of these
                ' properties loads only that table.
                _Courts = New cCourts(Database, Me)
                _Courts.Load()
                Me.PostGlobalLoad()
            End If
            Return _Courts
        End Get
    End Property

    <GlobalItem("tblCourtTerm", False)> _
    Public ReadOnly Property CourtTerms() As cCourtTerms
        Get
            If (_CourtTerms Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTerms = New cCourtTerms(Database, Me)
                _CourtTerms.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTerms
        End Get
    End Property

    <GlobalItem("tblCourtTypeDivision", False)> _
    Public ReadOnly Property CourtTypeDivisions() As cCourtTypeDivisions
        Get
            If (_CourtTypeDivisions Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeDivisions = New cCourtTypeDivisions(Database, Me)
                _CourtTypeDivisions.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeDivisions
        End Get
    End Property

    <GlobalItem("tblCourtTypeDocketCode", False)> _
    Public ReadOnly Property CourtTypeDocketCodes() As cCourtTypeDocketCodes
        Get
            If (_CourtTypeDocketCodes Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeDocketCodes = New cCourtTypeDocketCodes(Database, Me)
                _CourtTypeDocketCodes.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeDocketCodes
        End Get
    End Property

    <GlobalItem("tblCourtTypeDocketCodeFee", False)> _
    Public ReadOnly Property CourtTypeDocketCodeFees() As cCourtTypeDocketCodeFees
        Get
            If (_CourtTypeDocketCodeFees Is Nothing) Then
                ' Docket code fees are cached apart from DocketCodes and CourtTypeDocketCodes.
                ' Each property triggers only its own table's load.
                Me.PreGlobalLoad()
                _CourtTypeDocketCodeFees = New cCourtTypeDocketCodeFees(Database, Me)
                _CourtTypeDocketCodeFees.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeDocketCodeFees
        End Get
    End Property

    <GlobalItem("tblCourtTypeDocketCodeRedact", False)> _
    Public ReadOnly Property CourtTypeDocketCodeRedacts() As cCourtTypeDocketCodeRedacts
        Get
            If (_CourtTypeDocketCodeRedacts Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeDocketCodeRedacts = New cCourtTypeDocketCodeRedacts(Database, Me)
                _CourtTypeDocketCodeRedacts.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeDocketCodeRedacts
        End Get
    End Property

    <GlobalItem("tblCourtTypeEventType", False)> _
    Public ReadOnly Property CourtTypeEventTypes() As cCourtTypeEventTypes
        Get
            If (_CourtTypeEventTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeEventTypes = New cCourtTypeEventTypes(Database, Me)
                _CourtTypeEventTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeEventTypes
        End Get
    End Property

    <GlobalItem("tblCourtTypeFee", False)> _
    Public ReadOnly Property CourtTypeFees() As cCourtTypeFees
        Get
            If (_CourtTypeFees Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeFees = New cCourtTypeFees(Database, Me)
                _CourtTypeFees.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeFees
        End Get
    End Property

    <GlobalItem("tblCourtTypeJudge", False)> _
    Public ReadOnly Property CourtTypeJudges() As cCourtTypeJudges
        Get
            If (_CourtTypeJudges Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeJudges = New cCourtTypeJudges(Database, Me)
                _CourtTypeJudges.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeJudges
        End Get
    End Property

    <GlobalItem("tblCourtTypeQuery", False)> _
    Public ReadOnly Property CourtTypeQueries() As cCourtTypeQueries
        Get
            If (_CourtTypeQueries Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeQueries = New cCourtTypeQueries(Database, Me)
                _CourtTypeQueries.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeQueries
        End Get
    End Property

    <GlobalItem("tblCourtType", False)> _
    Public ReadOnly Property CourtTypes() As cCourtTypes
        Get
            If (_CourtTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypes = New cCourtTypes(Database, Me)
                _CourtTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypes
        End Get
    End Property

    <GlobalItem("tblCourtTypePresentation", False)> _
    Public ReadOnly Property CourtTypePresentations() As cCourtTypePresentations
        Get
            If (_CourtTypePresentations Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypePresentations = New cCourtTypePresentations(Database, Me)
                _CourtTypePresentations.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypePresentations
        End Get
    End Property

    <GlobalItem("tblCourtTypeProcessActionTypes", False)> _
    Public ReadOnly Property CourtTypeProcessActionTypes() As cCourtTypeProcessActionTypes
        Get
            If (_CourtTypeProcessActionTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeProcessActionTypes = New cCourtTypeProcessActionTypes(Database, Me)
                _CourtTypeProcessActionTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeProcessActionTypes
        End Get
    End Property

    <GlobalItem("tblCourtTypeProcessActionTypeFee", False)> _
    Public ReadOnly Property CourtTypeProcessActionTypeFees() As cCourtTypeProcessActionTypeFees
        Get
            If (_CourtTypeProcessActionTypeFees Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeProcessActionTypeFees = New cCourtTypeProcessActionTypeFees(Database, Me)
                _CourtTypeProcessActionTypeFees.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeProcessActionTypeFees
        End Get
    End Property

    <GlobalItem("tblCourtTypeProcessActionTypeStatus", False)> _
    Public ReadOnly Property CourtTypeProcessActionTypeStatuss() As cCourtTypeProcessActionTypeStatuss
        Get
            If (_CourtTypeProcessActionTypeStatuss Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeProcessActionTypeStatuss = New cCourtTypeProcessActionTypeStatuss(Database, Me)
                _CourtTypeProcessActionTypeStatuss.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeProcessActionTypeStatuss
        End Get
    End Property

    <GlobalItem("tblCourtTypeStatute", False)> _
    Public ReadOnly Property CourtTypeStatutes() As cCourtTypeStatutes
        Get
            If (_CourtTypeStatutes Is Nothing) Then
                Me.PreGlobalLoad()
                _CourtTypeStatutes = New cCourtTypeStatutes(Database, Me)
                _CourtTypeStatutes.Load()
                Me.PostGlobalLoad()
            End If
            Return _CourtTypeStatutes
        End Get
    End Property

    <GlobalItem("tblCustomAlert", False)> _
    Public ReadOnly Property CustomAlerts() As cCustomAlerts
        Get
            If (_CustomAlerts Is Nothing) Then
                Me.PreGlobalLoad()
                _CustomAlerts = New cCustomAlerts(Database, Me)
                _CustomAlerts.Load()
                Me.PostGlobalLoad()
            End If
            Return _CustomAlerts
        End Get
    End Property

    <GlobalItem("tblDepartment", False)> _
    Public ReadOnly Property Departments() As cDepartments
        Get
            If (_Departments Is Nothing) Then
                Me.PreGlobalLoad()
                _Departments = New cDepartments(Database, Me)
                _Departments.Load()
                Me.PostGlobalLoad()
            End If
            Return _Departments
        End Get
    End Property

    <GlobalItem("tblDivision", False)> _
    Public ReadOnly Property Divisions() As cDivisions
        Get
            If (_Divisions Is Nothing) Then
                Me.PreGlobalLoad()
                _Divisions = New cDivisions(Database, Me)
                _Divisions.Load()
                Me.PostGlobalLoad()
            End If
            Return _Divisions
        End Get
    End Property

    <GlobalItem("tblDocketCode", False)> _
    Public ReadOnly Property DocketCodes() As cDocketCodes
        Get
            If (_DocketCodes Is Nothing) Then
                Me.PreGlobalLoad()
                _DocketCodes = New cDocketCodes(Database, Me)
                _DocketCodes.Load()
                Me.PostGlobalLoad()
            End If
            Return _DocketCodes
        End Get
    End Property

    <GlobalItem("tblEmailType", False)> _
    Public ReadOnly Property EmailTypes() As cEmailTypes
        Get
            If (_EmailTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _EmailTypes = New cEmailTypes(Database, Me)
                _EmailTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _EmailTypes
        End Get
    End Property

    <GlobalItem("tblEndorsement", False)> _
    Public ReadOnly Property Endorsements() As cEndorsements
        Get
            If (_Endorsements Is Nothing) Then
                Me.PreGlobalLoad()
                _Endorsements = New cEndorsements(Database, Me)
                _Endorsements.Load()
                Me.PostGlobalLoad()
            End If
            Return _Endorsements
        End Get
    End Property

    <GlobalItem("tblEscrowAccount", False)> _
    Public ReadOnly Property EscrowAccounts() As cEscrowAccounts
        Get
            If (_EscrowAccounts Is Nothing) Then
                Me.PreGlobalLoad()
                _EscrowAccounts = New cEscrowAccounts(Database, Me)
                _EscrowAccounts.Load()
                Me.PostGlobalLoad()
            End If
            Return _EscrowAccounts
        End Get
    End Property

    <GlobalItem("tblEventType", False)> _
    Public ReadOnly Property EventTypes() As cEventTypes
        Get
            If (_EventTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _EventTypes = New cEventTypes(Database, Me)
                _EventTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _EventTypes
        End Get
    End Property

    <GlobalItem("tblEventTypeFee", False)> _
    Public ReadOnly Property EventTypeFees() As cEventTypeFees
        Get
            If (_EventTypeFees Is Nothing) Then
                Me.PreGlobalLoad()
                _EventTypeFees = New cEventTypeFees(Database, Me)
                _EventTypeFees.Load()
                Me.PostGlobalLoad()
            End If
            Return _EventTypeFees
        End Get
    End Property

    <GlobalItem("tblEvidenceType", False)> _
    Public ReadOnly Property EvidenceTypes() As cEvidenceTypes
        Get
            If (_EvidenceTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _EvidenceTypes = New cEvidenceTypes(Database, Me)
                _EvidenceTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _EvidenceTypes
        End Get
    End Property

    <GlobalItem("tblFeeGroupFee", False)> _
    Public ReadOnly Property FeeGroupFees() As cFeeGroupFees
        Get
            If (_FeeGroupFees Is Nothing) Then
                Me.PreGlobalLoad()
                _FeeGroupFees = New cFeeGroupFees(Database, Me)
                _FeeGroupFees.Load()
                Me.PostGlobalLoad()
            End If
            Return _FeeGroupFees
        End Get
    End Property

    <GlobalItem("tblFeeGroup", False)> _
    Public ReadOnly Property FeeGroups() As cFeeGroups
        Get
            If (_FeeGroups Is Nothing) Then
                Me.PreGlobalLoad()
                ' FeeGroups, FeeGroupFees and Fees each load on first access to their own
                ' property. Reading one does not populate the others.
                _FeeGroups = New cFeeGroups(Database, Me)
                _FeeGroups.Load()
                Me.PostGlobalLoad()
            End If
            Return _FeeGroups
        End Get
    End Property

    <GlobalItem("tblFee", False)> _
    Public ReadOnly Property Fees() As cFees
        Get
            If (_Fees Is Nothing) Then
                Me.PreGlobalLoad()
                _Fees = New cFees(Database, Me)
                _Fees.Load()
                Me.PostGlobalLoad()
            End If
            Return _Fees
        End Get
    End Property

    <GlobalItem("tblFeeStatuteChangeSchedule", False)> _
    Public ReadOnly Property FeeStatuteChangeSchedules() As cFeeStatuteChangeSchedules
        Get
            If (_FeeStatuteChangeSchedules Is Nothing) Then
                Me.PreGlobalLoad()
                _FeeStatuteChangeSchedules = New cFeeStatuteChangeSchedules(Database, Me)
                ' Unlike the other tables, this one loads through an explicit query. It keeps
                ' only schedule rows whose StartDateTime is at or after GETDATE(), which is
                ' the database server's clock at the moment of first access. The result is
                ' cached like the rest, so the filter is not re-applied later. For example, on
                ' a first read at 09:00, a row starting at 10:00 is included and is still in
                ' the collection at 11:00. A row starting at 08:59 is left out for the life of
                ' this object.
                Call _FeeStatuteChangeSchedules.Load("SELECT * FROM tblFeeStatuteChangeSchedule WHERE StartDateTime >= GETDATE()")
                Me.PostGlobalLoad()
            End If
            Return _FeeStatuteChangeSchedules
        End Get
    End Property

    ''' <summary>
    ''' The System.ComponentModel Category and Description attributes only affect how designers
    ''' and property grids list this property. They have no effect on when or how the table
    ''' loads.
    ''' </summary>
    <GlobalItem("tblGL", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("GLs Object within Globals")> _
    Public ReadOnly Property GLs() As cGLs
        Get
            If (_GLs Is Nothing) Then
                Me.PreGlobalLoad()
                _GLs = New cGLs(Database, Me)
                _GLs.Load()
                Me.PostGlobalLoad()
            End If
            Return _GLs
        End Get
    End Property

    <GlobalItem("tblHoliday", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("Holidays Object within Globals")> _
    Public ReadOnly Property Holidays() As cHolidays
        Get
            ' Holidays load in full on first use and stay cached. Any date checks against this
            ' collection use the rows present at that moment.
            If (_Holidays Is Nothing) Then
                Me.PreGlobalLoad()
                _Holidays = New cHolidays(Database, Me)
                _Holidays.Load()
                Me.PostGlobalLoad()
            End If
            Return _Holidays
        End Get
    End Property

    <GlobalItem("tblIcpPresentation", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("IcpPresentations Object within Globals")> _
    Public ReadOnly Property IcpPresentations() As cIcpPresentations
        Get
            If (_IcpPresentations Is Nothing) Then
                Me.PreGlobalLoad()
                _IcpPresentations = New cIcpPresentations(Database, Me)
                _IcpPresentations.Load()
                Me.PostGlobalLoad()
            End If
            Return _IcpPresentations
        End Get
    End Property

    <GlobalItem("tblInterestRate", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("InterestRates Object within Globals")> _
    Public ReadOnly Property InterestRates() As cInterestRates
        Get
            ' Interest rates are read once per cGlobal instance. A rate row added or changed
            ' after first access is seen only by a newly created cGlobal.
            If (_InterestRates Is Nothing) Then
                Me.PreGlobalLoad()
                _InterestRates = New cInterestRates(Database, Me)
                _InterestRates.Load()
                Me.PostGlobalLoad()
            End If
            Return _InterestRates
        End Get
    End Property

    <GlobalItem("tblInterestType", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("InterestTypes Object within Globals")> _
    Public ReadOnly Property InterestTypes() As cInterestTypes
        Get
            If (_InterestTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _InterestTypes = New cInterestTypes(Database, Me)
                _InterestTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _InterestTypes
        End Get
    End Property

    <GlobalItem("tblJudgeDocketHighlight", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("JudgeDocketHighlights Object within Globals")> _
    Public ReadOnly Property JudgeDocketHighlights() As cJudgeDocketHighlights
        Get
            If (_JudgeDocketHighlights Is Nothing) Then
                Me.PreGlobalLoad()
                _JudgeDocketHighlights = New cJudgeDocketHighlights(Database, Me)
                _JudgeDocketHighlights.Load()
                Me.PostGlobalLoad()
            End If
            Return _JudgeDocketHighlights
        End Get
    End Property

    <GlobalItem("tblJurisdiction", False)> _
    Public ReadOnly Property Jurisdictions() As cJurisdictions
        Get
            If (_Jurisdictions Is Nothing) Then
                Me.PreGlobalLoad()
                _Jurisdictions = New cJurisdictions(Database, Me)
                _Jurisdictions.Load()
                Me.PostGlobalLoad()
            End If
            Return _Jurisdictions
        End Get
    End Property

    <GlobalItem("tblLookup", False)> _
    Public ReadOnly Property Lookups() As cLookups
        Get
            If (_Lookups Is Nothing) Then
                Me.PreGlobalLoad()
                _Lookups = New cLookups(Database, Me)
                _Lookups.Load()
                Me.PostGlobalLoad()
            End If
            Return _Lookups
        End Get
    End Property

    <GlobalItem("tblMasterAccount", False)> _
    Public ReadOnly Property MasterAccounts() As cMasterAccounts
        Get
            If (_MasterAccounts Is Nothing) Then
                Me.PreGlobalLoad()
                _MasterAccounts = New cMasterAccounts(Database, Me)
                _MasterAccounts.Load()
                Me.PostGlobalLoad()
            End If
            Return _MasterAccounts
        End Get
    End Property

    <GlobalItem("tblMasterFund", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("MasterFunds Object within Globals")> _
    Public ReadOnly Property MasterFunds() As cMasterFunds
        Get
            If (_MasterFunds Is Nothing) Then
                Me.PreGlobalLoad()
                _MasterFunds = New cMasterFunds(Database, Me)
                _MasterFunds.Load()
                Me.PostGlobalLoad()
            End If
            Return _MasterFunds
        End Get
    End Property

    <GlobalItem("tblMasterGL", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("MasterGLs Object within Globals")> _
    Public ReadOnly Property MasterGLs() As cMasterGLs
        Get
            If (_MasterGLs Is Nothing) Then
                Me.PreGlobalLoad()
                _MasterGLs = New cMasterGLs(Database, Me)
                _MasterGLs.Load()
                Me.PostGlobalLoad()
            End If
            Return _MasterGLs
        End Get
    End Property

    <GlobalItem("tblMotionType", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("MotionTypes Object within Globals")> _
    Public ReadOnly Property MotionTypes() As cMotionTypes
        Get
            If (_MotionTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _MotionTypes = New cMotionTypes(Database, Me)
                _MotionTypes.Load()
                ' This sort runs once, right after Load and before PostGlobalLoad. The
                ' post-load hook and every later caller see rows ordered by CourtTypeID, then
                ' CaseTypeID, then DisplaySequence. Callers rely on this order already being
                ' in place, so the sort must stay inside the load block and ahead of the hook.
                _MotionTypes.Sort("CourtTypeID,CaseTypeID,DisplaySequence")
                Me.PostGlobalLoad()
            End If
            Return _MotionTypes
        End Get
    End Property

    <GlobalItem("tblMotionBy", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description("MotionBys Object within Globals")> _
    Public ReadOnly Property MotionBys() As cMotionBys
        Get
            If (_MotionBys Is Nothing) Then
                Me.PreGlobalLoad()
                ' MotionBys is loaded separately from MotionTypes. Touching one does not sort
                ' or load the other.
                _MotionBys = New cMotionBys(Database, Me)
                _MotionBys.Load()
                ' This uses the same three-key order as MotionTypes, applied before the
                ' post-load hook runs. The sort happens only on the first load, so cached
                ' reads keep whatever order the collection holds afterwards.
                _MotionBys.Sort("CourtTypeID,CaseTypeID,DisplaySequence")
                Me.PostGlobalLoad()
            End If
            Return _MotionBys
        End Get
    End Property

    <GlobalItem("tbl MotionResult", False)> _
    <System.ComponentModel.Category("Global Collections")> _
    <System.ComponentModel.Description(" MotionResults Object within Globals")> _
    Public ReadOnly Property MotionResults() As cMotionResults
        Get
            If (_MotionResults Is Nothing) Then
                Me.PreGlobalLoad()
                _MotionResults = New cMotionResults(Database, Me)
                _MotionResults.Load()
                ' Motion results sort on DisplaySequence alone, with no court type or case
                ' type key. Rows with equal DisplaySequence values end up next to each other
                ' whatever their other columns. For example, sequences 2, 1, 1 load and come
                ' back as 1, 1, 2.
                _MotionResults.Sort("DisplaySequence")
                Me.PostGlobalLoad()
            End If
            Return _MotionResults
        End Get
    End Property

    <GlobalItem("tblNotificationType", False)> _
    Public ReadOnly Property NotificationTypes() As cNotificationTypes
        Get
            If (_NotificationTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _NotificationTypes = New cNotificationTypes(Database, Me)
                _NotificationTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _NotificationTypes
        End Get
    End Property

    <GlobalItem("tblPaymentPlanAction", False)> _
    Public ReadOnly Property PaymentPlanActions() As cPaymentPlanActions
        Get
            If (_PaymentPlanActions Is Nothing) Then
                Me.PreGlobalLoad()
                _PaymentPlanActions = New cPaymentPlanActions(Database, Me)
                _PaymentPlanActions.Load()
                Me.PostGlobalLoad()
            End If
            Return _PaymentPlanActions
        End Get
    End Property

    <GlobalItem("tblPaymentPlanStatus", False)> _
    Public ReadOnly Property PaymentPlanStatuses() As cPaymentPlanStatuses
        Get
            If (_PaymentPlanStatuses Is Nothing) Then
                Me.PreGlobalLoad()
                _PaymentPlanStatuses = New cPaymentPlanStatuses(Database, Me)
                _PaymentPlanStatuses.Load()
                Me.PostGlobalLoad()
            End If
            Return _PaymentPlanStatuses
        End Get
    End Property

    <GlobalItem("tblPaymentPlanStatusAction", False)> _
    Public ReadOnly Property PaymentPlanStatusActions() As cPaymentPlanStatusActions
        Get
            If (_PaymentPlanStatusActions Is Nothing) Then
                Me.PreGlobalLoad()
                _PaymentPlanStatusActions = New cPaymentPlanStatusActions(Database, Me)
                _PaymentPlanStatusActions.Load()
                Me.PostGlobalLoad()
            End If
            Return _PaymentPlanStatusActions
        End Get
    End Property

    <GlobalItem("tblPaymentPlanTypes", False)> _
    Public ReadOnly Property PaymentPlanTypes() As cPaymentPlanTypes
        Get
            If (_PaymentPlanTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _PaymentPlanTypes = New cPaymentPlanTypes(Database, Me)
                _PaymentPlanTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _PaymentPlanTypes
        End Get
    End Property

    <GlobalItem("tblPaymentProvider", False)> _
    Public ReadOnly Property PaymentProviders() As cPaymentProviders
        Get
            If (_PaymentProviders Is Nothing) Then
                Me.PreGlobalLoad()
                ' Provider rows and provider settings are separate cached tables. Reading
                ' PaymentProviders does not load PaymentProviderSettings.
                _PaymentProviders = New cPaymentProviders(Database, Me)
                _PaymentProviders.Load()
                Me.PostGlobalLoad()
            End If
            Return _PaymentProviders
        End Get
    End Property

    <GlobalItem("tblPaymentProviderSetting", False)> _
    Public ReadOnly Property PaymentProviderSettings() As cPaymentProviderSettings
        Get
            If (_PaymentProviderSettings Is Nothing) Then
                Me.PreGlobalLoad()
                _PaymentProviderSettings = New cPaymentProviderSettings(Database, Me)
                _PaymentProviderSettings.Load()
                Me.PostGlobalLoad()
            End If
            Return _PaymentProviderSettings
        End Get
    End Property

    <GlobalItem("tblPaymentType", False)> _
    Public ReadOnly Property PaymentTypes() As cPaymentTypes
        Get
            If (_PaymentTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _PaymentTypes = New cPaymentTypes(Database, Me)
                _PaymentTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _PaymentTypes
        End Get
    End Property

    <GlobalItem("tblPersistText", False)> _
    Public ReadOnly Property PersistTexts() As cPersistTexts
        Get
            If (_PersistTexts Is Nothing) Then
                ' Persisted text rows are cached after the first read. Text changed in the
                ' table afterwards is not picked up by this instance.
                Me.PreGlobalLoad()
                _PersistTexts = New cPersistTexts(Database, Me)
                _PersistTexts.Load()
                Me.PostGlobalLoad()
            End If
            Return _PersistTexts
        End Get
    End Property

    <GlobalItem("tblProcessActionType", False)> _
    Public ReadOnly Property ProcessActionTypes() As cProcessActionTypes
        Get
            If (_ProcessActionTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _ProcessActionTypes = New cProcessActionTypes(Database, Me)
                _ProcessActionTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _ProcessActionTypes
        End Get
    End Property

    <GlobalItem("tblProsecutorFinalAction", False)> _
    Public ReadOnly Property ProsecutorFinalActions() As cProsecutorFinalActions
        Get
            If (_ProsecutorFinalActions Is Nothing) Then
                Me.PreGlobalLoad()
                _ProsecutorFinalActions = New cProsecutorFinalActions(Database, Me)
                _ProsecutorFinalActions.Load()
                Me.PostGlobalLoad()
            End If
            Return _ProsecutorFinalActions
        End Get
    End Property

    <GlobalItem("tblQuery", False)> _
    Public ReadOnly Property Queries() As cQueries
        Get
            If (_Queries Is Nothing) Then
                Me.PreGlobalLoad()
                _Queries = New cQueries(Database, Me)
                _Queries.Load()
                Me.PostGlobalLoad()
            End If
            Return _Queries
        End Get
    End Property

    <GlobalItem("tblQuery", False)> _
    Public ReadOnly Property Abbreviations() As cAbbreviations
        Get
            If (_Abbreviations Is Nothing) Then
                Me.PreGlobalLoad()
                _Abbreviations = New cAbbreviations(Database, Me)
                _Abbreviations.Load()
                Me.PostGlobalLoad()
            End If
            Return _Abbreviations
        End Get
    End Property

    <GlobalItem("tblQuery", False)> _
    Public ReadOnly Property RelatedFees() As cRelatedFees
        Get
            If (_RelatedFees Is Nothing) Then
                Me.PreGlobalLoad()
                _RelatedFees = New cRelatedFees(Database, Me)
                _RelatedFees.Load()
                Me.PostGlobalLoad()
            End If
            Return _RelatedFees
        End Get
    End Property

    <GlobalItem("tblRight", False)> _
    Public ReadOnly Property Rights() As cRights
        Get
            If (_Rights Is Nothing) Then
                ' Rights load once and stay cached alongside Roles. Each has its own backing
                ' field, so reading one does not load the other here.
                Me.PreGlobalLoad()
                _Rights = New cRights(Database, Me)
                _Rights.Load()
                Me.PostGlobalLoad()
            End If
            Return _Rights
        End Get
    End Property

    <GlobalItem("tblRole", False)> _
    Public ReadOnly Property Roles() As cRoles
        Get
            If (_Roles Is Nothing) Then
                ' Roles are cached after the first read. A role added or edited in the
                ' database later does not appear until a new cGlobal is built.
                Me.PreGlobalLoad()
                _Roles = New cRoles(Database, Me)
                _Roles.Load()
                Me.PostGlobalLoad()
            End If
            Return _Roles
        End Get
    End Property

    <GlobalItem("tblScanBatchType", False)> _
    Public ReadOnly Property ScanBatchTypes() As cScanBatchTypes
        Get
            If (_ScanBatchTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _ScanBatchTypes = New cScanBatchTypes(Database, Me)
                _ScanBatchTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _ScanBatchTypes
        End Get
    End Property

    <GlobalItem("tblScanBatchQueueType", False)> _
    Public ReadOnly Property ScanBatchQueueTypes() As cScanBatchQueueTypes
        Get
            If (_ScanBatchQueueTypes Is Nothing) Then
                Me.PreGlobalLoad()
                _ScanBatchQueueTypes = New cScanBatchQueueTypes(Database, Me)
                _ScanBatchQueueTypes.Load()
                Me.PostGlobalLoad()
            End If
            Return _ScanBatchQueueTypes
        End Get
    End Property

    <GlobalItem("tblSelectSortMode", False)> _
    Public ReadOnly Property SelectSortModes() As cSelectSortModes
        Get
            If (_SelectSortModes Is Nothing) Then
                Me.PreGlobalLoad()
                _SelectSortModes = New cSelectSortModes(Database, Me)
                _SelectSortModes.Load()
                Me.PostGlobalLoad()
            End If
            Return _SelectSortModes
        End Get
    End Property

    <GlobalItem("tblSentencingPresentations", False)> _
    Public ReadOnly Property SentencingPresentations() As cSentencingPresentations
        Get
            If (_SentencingPresentations Is Nothing) Then
                Me.PreGlobalLoad()
                _SentencingPresentations = New cSentencingPresentations(Database, Me)
                _SentencingPresentations.Load()
                Me.PostGlobalLoad()
            End If
            Return _SentencingPresentations
        End Get
    End Property

    <GlobalItem("tblSentenceTemplate", False)> _
    Public ReadOnly Property SentenceTemplates() As cSentenceTemplates
        Get
            If (_SentenceTemplates Is Nothing) Then
                Me.PreGlobalLoad()
                _SentenceTemplates = New cSentenceTemplates(Database, Me)
                _SentenceTemplates.Load()
                Me.PostGlobalLoad()
            End If
            Return _SentenceTemplates
        End Get
    End Property

    <GlobalItem("tblSequenceNumber", False)> _
    Public ReadOnly Property SequenceNumbers() As cSequenceNumbers
        Get
            ' Sequence number rows are cached like every other table. Values read through this
            ' collection are as of its first access in this cGlobal instance, and database
            ' updates made afterwards do not appear here.
            If (_SequenceNumbers Is Nothing) Then
                Me.PreGlobalLoad()
                _SequenceNumbers = New cSequenceNumbers(Database, Me)
                _SequenceNumbers.Load()
                Me.PostGlobalLoad()
            End If
            Return _SequenceNumbers
        End Get
    End Property


#End Region

End Class
