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
                ' after Load finishes, whether or not it succeeds. Each property keeps this pair
                ' around its load. The hooks therefore fire once per table on its first read and
                ' never on cached reads.
                Me.PreGlobalLoad()
                ' The Try begins only after PreGlobalLoad has returned. If PreGlobalLoad itself
                ' throws, neither the Catch nor the Finally runs, so PostGlobalLoad is skipped for
                ' that attempt. The field also stays Nothing, and the next read starts again with
                ' a fresh PreGlobalLoad.
                Try
                    ' The field is assigned before Load runs. If Load throws, the field is
                    ' cleared again so a later read tries to load once more. A read of this
                    ' same property from inside Load gets the partly filled object rather than
                    ' starting a second load.
                    _CheckAccountApprovalLevels = New cCheckAccountApprovalLevels(Database, Me)
                    ' Load is called with no argument here. FeeStatuteChangeSchedules is the only
                    ' table that passes its own SQL to filter rows.
                    _CheckAccountApprovalLevels.Load()
                Catch
                    ' This line also covers a failure inside the constructor. In that case the
                    ' assignment above never completed, the field is still Nothing, and setting it
                    ' to Nothing again leaves it unchanged.
                    _CheckAccountApprovalLevels = Nothing
                    ' A bare Throw rethrows the same exception object and keeps its stack trace.
                    ' The caller therefore sees where in the constructor or in Load the failure
                    ' began, and this read returns no collection at all.
                    Throw
                Finally
                    ' This runs whether Load completes or throws. That is what keeps the
                    ' pre-load and post-load hooks paired.
                    Me.PostGlobalLoad()
                End Try
            End If
            ' Every call after the first returns this same instance, so all callers share one
            ' collection object.
            Return _CheckAccountApprovalLevels
        End Get
    End Property

    <GlobalItem("tblCitationTemplate", False)> _
    Public ReadOnly Property CitationTemplates() As cCitationTemplates
        Get
            ' CitationTemplates starts out as Nothing, like every other field here. Three reads in
            ' a row run one load: the first takes this branch, and the other two go straight to
            ' the Return.
            If (_CitationTemplates Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' The collection is given this cGlobal as Me, so its Load can read other
                    ' properties of the same object. Such a read runs its own PreGlobalLoad and
                    ' PostGlobalLoad while this pair is still open. The Finally blocks then close
                    ' the pairs innermost first.
                    _CitationTemplates = New cCitationTemplates(Database, Me)
                    _CitationTemplates.Load()
                Catch
                    _CitationTemplates = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            ' A failed load leaves through the Throw above, so a caller never gets back the
            ' instance from a failed attempt. It gets either the loaded collection or the
            ' exception.
            Return _CitationTemplates
        End Get
    End Property

    <GlobalItem("tblCommandMap", False)> _
    Public ReadOnly Property CommandMaps() As cCommandMaps
        Get
            ' CommandMaps adds no step after Load, so the collection keeps whatever order Load
            ' produced. In this file only MotionTypes, MotionBys and MotionResults are sorted
            ' before PostGlobalLoad.
            If (_CommandMaps Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CommandMaps = New cCommandMaps(Database, Me)
                    _CommandMaps.Load()
                Catch
                    _CommandMaps = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CommandMaps
        End Get
    End Property

    <GlobalItem("tblCounty", False)> _
    Public ReadOnly Property Counties() As cCounties
        Get
            If (_Counties Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' Counties and CountyBranches load independently. A branch lookup can trigger
                    ' its own load without the county table being loaded first.
                    _Counties = New cCounties(Database, Me)
                    ' A failure here clears only _Counties. A county branch collection that is
                    ' already cached is left as it is, because each getter assigns and clears only
                    ' its own field.
                    _Counties.Load()
                Catch
                    _Counties = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Counties
        End Get
    End Property

    <GlobalItem("tblCountyBranch", False)> _
    Public ReadOnly Property CountyBranches() As cCountyBranches
        Get
            ' Reading CountyBranches and then Counties gives two PreGlobalLoad/PostGlobalLoad
            ' pairs, one at each property's first read, not a single pair for both tables.
            If (_CountyBranches Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CountyBranches = New cCountyBranches(Database, Me)
                    _CountyBranches.Load()
                Catch
                    _CountyBranches = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CountyBranches
        End Get
    End Property

    <GlobalItem("tblCourtT", False)> _
    Public ReadOnly Property Courts() As cCourts
        Get
            If (_Courts Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' Courts and CourtTypes have separate backing fields. Reading one of these
                    ' properties loads only that table.
                    _Courts = New cCourts(Database, Me)
                    ' Courts also loads apart from CourtTerms and CourtTypeDivisions. A failure
                    ' here resets only _Courts, so the next Courts read loads again while those
                    ' other collections stay cached.
                    _Courts.Load()
                Catch
                    _Courts = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Courts
        End Get
    End Property

    <GlobalItem("tblCourtTerm", False)> _
    Public ReadOnly Property CourtTerms() As cCourtTerms
        Get
            ' Here is the trace of a first read that fails. The field is Nothing, PreGlobalLoad
            ' runs, the field is set, Load throws, the field is reset, PostGlobalLoad runs and the
            ' exception goes to the caller. A second read repeats all of it, so over the two reads
            ' the hooks run twice and Load is tried twice.
            If (_CourtTerms Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTerms = New cCourtTerms(Database, Me)
                    _CourtTerms.Load()
                Catch
                    _CourtTerms = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTerms
        End Get
    End Property

    <GlobalItem("tblCourtTypeDivision", False)> _
    Public ReadOnly Property CourtTypeDivisions() As cCourtTypeDivisions
        Get
            If (_CourtTypeDivisions Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeDivisions = New cCourtTypeDivisions(Database, Me)
                    ' After a successful load, this getter does not call the cCourtTypeDivisions
                    ' constructor again for as long as the field holds the loaded instance.
                    _CourtTypeDivisions.Load()
                Catch
                    _CourtTypeDivisions = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeDivisions
        End Get
    End Property

    <GlobalItem("tblCourtTypeDocketCode", False)> _
    Public ReadOnly Property CourtTypeDocketCodes() As cCourtTypeDocketCodes
        Get
            If (_CourtTypeDocketCodes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' CourtTypeDocketCodes is one of three court type docket code tables here,
                    ' each behind its own Nothing check. A caller that reads the codes, their fees
                    ' and their redactions therefore triggers three separate loads.
                    _CourtTypeDocketCodes = New cCourtTypeDocketCodes(Database, Me)
                    _CourtTypeDocketCodes.Load()
                Catch
                    _CourtTypeDocketCodes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _CourtTypeDocketCodeFees = New cCourtTypeDocketCodeFees(Database, Me)
                    ' If this load throws, any CourtTypeDocketCodes or DocketCodes collection that
                    ' is already cached stays usable. Only this field is reset for a retry.
                    _CourtTypeDocketCodeFees.Load()
                Catch
                    _CourtTypeDocketCodeFees = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeDocketCodeFees
        End Get
    End Property

    <GlobalItem("tblCourtTypeDocketCodeRedact", False)> _
    Public ReadOnly Property CourtTypeDocketCodeRedacts() As cCourtTypeDocketCodeRedacts
        Get
            If (_CourtTypeDocketCodeRedacts Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' A caller that keeps the returned collection holds the same object that every
                    ' later read of CourtTypeDocketCodeRedacts returns. There is no second copy to
                    ' fall out of step with it.
                    _CourtTypeDocketCodeRedacts = New cCourtTypeDocketCodeRedacts(Database, Me)
                    _CourtTypeDocketCodeRedacts.Load()
                Catch
                    _CourtTypeDocketCodeRedacts = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeDocketCodeRedacts
        End Get
    End Property

    <GlobalItem("tblCourtTypeEventType", False)> _
    Public ReadOnly Property CourtTypeEventTypes() As cCourtTypeEventTypes
        Get
            If (_CourtTypeEventTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' An exception from this Load reaches whichever caller first reads
                    ' CourtTypeEventTypes, whatever that caller wanted from it. Code that reads
                    ' any property here for the first time must be ready for a load failure.
                    _CourtTypeEventTypes = New cCourtTypeEventTypes(Database, Me)
                    _CourtTypeEventTypes.Load()
                Catch
                    _CourtTypeEventTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeEventTypes
        End Get
    End Property

    <GlobalItem("tblCourtTypeFee", False)> _
    Public ReadOnly Property CourtTypeFees() As cCourtTypeFees
        Get
            If (_CourtTypeFees Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeFees = New cCourtTypeFees(Database, Me)
                    ' CourtTypeFees, EventTypeFees, FeeGroupFees, Fees and
                    ' CourtTypeProcessActionTypeFees are separate properties with separate fields.
                    ' Each one loads only its own rows, on its own first read.
                    _CourtTypeFees.Load()
                Catch
                    _CourtTypeFees = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeFees
        End Get
    End Property

    <GlobalItem("tblCourtTypeJudge", False)> _
    Public ReadOnly Property CourtTypeJudges() As cCourtTypeJudges
        Get
            If (_CourtTypeJudges Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeJudges = New cCourtTypeJudges(Database, Me)
                    ' Database is read each time a collection is built here. This collection is
                    ' therefore constructed with whatever Database returns at its first read, not
                    ' at the moment this cGlobal was created.
                    _CourtTypeJudges.Load()
                Catch
                    _CourtTypeJudges = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeJudges
        End Get
    End Property

    <GlobalItem("tblCourtTypeQuery", False)> _
    Public ReadOnly Property CourtTypeQueries() As cCourtTypeQueries
        Get
            If (_CourtTypeQueries Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeQueries = New cCourtTypeQueries(Database, Me)
                    ' CourtTypeQueries and Queries use different classes and different fields.
                    ' Loading the court type query rows leaves _Queries untouched.
                    _CourtTypeQueries.Load()
                Catch
                    _CourtTypeQueries = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeQueries
        End Get
    End Property

    <GlobalItem("tblCourtType", False)> _
    Public ReadOnly Property CourtTypes() As cCourtTypes
        Get
            If (_CourtTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypes = New cCourtTypes(Database, Me)
                    ' CourtTypes takes no SQL and no sort step. The collection is exactly what
                    ' cCourtTypes.Load leaves in it.
                    _CourtTypes.Load()
                Catch
                    _CourtTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypes
        End Get
    End Property

    <GlobalItem("tblCourtTypePresentation", False)> _
    Public ReadOnly Property CourtTypePresentations() As cCourtTypePresentations
        Get
            If (_CourtTypePresentations Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypePresentations = New cCourtTypePresentations(Database, Me)
                    ' CourtTypePresentations, IcpPresentations and SentencingPresentations each
                    ' load through their own class into their own field. None of the three is
                    ' built from another in this file.
                    _CourtTypePresentations.Load()
                Catch
                    _CourtTypePresentations = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypePresentations
        End Get
    End Property

    <GlobalItem("tblCourtTypeProcessActionTypes", False)> _
    Public ReadOnly Property CourtTypeProcessActionTypes() As cCourtTypeProcessActionTypes
        Get
            If (_CourtTypeProcessActionTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeProcessActionTypes = New cCourtTypeProcessActionTypes(Database, Me)
                    ' CourtTypeProcessActionTypes and ProcessActionTypes load through different
                    ' classes into different fields. Having one of them cached says nothing about
                    ' whether the other has been loaded.
                    _CourtTypeProcessActionTypes.Load()
                Catch
                    _CourtTypeProcessActionTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeProcessActionTypes
        End Get
    End Property

    <GlobalItem("tblCourtTypeProcessActionTypeFee", False)> _
    Public ReadOnly Property CourtTypeProcessActionTypeFees() As cCourtTypeProcessActionTypeFees
        Get
            If (_CourtTypeProcessActionTypeFees Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeProcessActionTypeFees = New cCourtTypeProcessActionTypeFees(Database, Me)
                    ' If this Load reads CourtTypeProcessActionTypes through the cGlobal it was
                    ' given, that table loads inside this one. Its PostGlobalLoad then runs before
                    ' the PostGlobalLoad of this table.
                    _CourtTypeProcessActionTypeFees.Load()
                Catch
                    _CourtTypeProcessActionTypeFees = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeProcessActionTypeFees
        End Get
    End Property

    <GlobalItem("tblCourtTypeProcessActionTypeStatus", False)> _
    Public ReadOnly Property CourtTypeProcessActionTypeStatuss() As cCourtTypeProcessActionTypeStatuss
        Get
            If (_CourtTypeProcessActionTypeStatuss Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeProcessActionTypeStatuss = New cCourtTypeProcessActionTypeStatuss(Database, Me)
                    _CourtTypeProcessActionTypeStatuss.Load()
                Catch
                    _CourtTypeProcessActionTypeStatuss = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeProcessActionTypeStatuss
        End Get
    End Property

    <GlobalItem("tblCourtTypeStatute", False)> _
    Public ReadOnly Property CourtTypeStatutes() As cCourtTypeStatutes
        Get
            If (_CourtTypeStatutes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CourtTypeStatutes = New cCourtTypeStatutes(Database, Me)
                    ' This getter builds only cCourtTypeStatutes. The Statutes and AgencyStatutes
                    ' collections that GetStatute reads are not touched here.
                    _CourtTypeStatutes.Load()
                Catch
                    _CourtTypeStatutes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CourtTypeStatutes
        End Get
    End Property

    <GlobalItem("tblCustomAlert", False)> _
    Public ReadOnly Property CustomAlerts() As cCustomAlerts
        Get
            If (_CustomAlerts Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _CustomAlerts = New cCustomAlerts(Database, Me)
                    ' The returned object is the cached one. Any change a caller makes to it is
                    ' therefore seen by every later reader of CustomAlerts on this cGlobal.
                    _CustomAlerts.Load()
                Catch
                    _CustomAlerts = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _CustomAlerts
        End Get
    End Property

    <GlobalItem("tblDepartment", False)> _
    Public ReadOnly Property Departments() As cDepartments
        Get
            If (_Departments Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Departments = New cDepartments(Database, Me)
                    _Departments.Load()
                Catch
                    _Departments = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Departments
        End Get
    End Property

    <GlobalItem("tblDivision", False)> _
    Public ReadOnly Property Divisions() As cDivisions
        Get
            If (_Divisions Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Divisions = New cDivisions(Database, Me)
                    ' Divisions and CourtTypeDivisions are separate tables. This getter fills only
                    ' _Divisions and leaves the court type division cache as it is.
                    _Divisions.Load()
                Catch
                    _Divisions = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Divisions
        End Get
    End Property

    <GlobalItem("tblDocketCode", False)> _
    Public ReadOnly Property DocketCodes() As cDocketCodes
        Get
            If (_DocketCodes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _DocketCodes = New cDocketCodes(Database, Me)
                    ' Here is a trace across the docket tables. Reading CourtTypeDocketCodeFees
                    ' and then DocketCodes runs two loads. A third read of either one runs none.
                    _DocketCodes.Load()
                Catch
                    _DocketCodes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _DocketCodes
        End Get
    End Property

    <GlobalItem("tblEmailType", False)> _
    Public ReadOnly Property EmailTypes() As cEmailTypes
        Get
            If (_EmailTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _EmailTypes = New cEmailTypes(Database, Me)
                    ' Only the first successful read pays for the load. A read that fails pays
                    ' again on the next read, because its field went back to Nothing.
                    _EmailTypes.Load()
                Catch
                    _EmailTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _EmailTypes
        End Get
    End Property

    <GlobalItem("tblEndorsement", False)> _
    Public ReadOnly Property Endorsements() As cEndorsements
        Get
            If (_Endorsements Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Endorsements = New cEndorsements(Database, Me)
                    ' The Catch names no exception type. Any exception from New or from Load, not
                    ' only a database error, resets the field before it is rethrown.
                    _Endorsements.Load()
                Catch
                    _Endorsements = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Endorsements
        End Get
    End Property

    <GlobalItem("tblEscrowAccount", False)> _
    Public ReadOnly Property EscrowAccounts() As cEscrowAccounts
        Get
            If (_EscrowAccounts Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _EscrowAccounts = New cEscrowAccounts(Database, Me)
                    _EscrowAccounts.Load()
                Catch
                    _EscrowAccounts = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _EscrowAccounts
        End Get
    End Property

    <GlobalItem("tblEventType", False)> _
    Public ReadOnly Property EventTypes() As cEventTypes
        Get
            If (_EventTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _EventTypes = New cEventTypes(Database, Me)
                    ' EventTypes and EventTypeFees load on their own reads. A caller that needs
                    ' both causes two loads, each inside its own hook pair.
                    _EventTypes.Load()
                Catch
                    _EventTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _EventTypes
        End Get
    End Property

    <GlobalItem("tblEventTypeFee", False)> _
    Public ReadOnly Property EventTypeFees() As cEventTypeFees
        Get
            If (_EventTypeFees Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _EventTypeFees = New cEventTypeFees(Database, Me)
                    _EventTypeFees.Load()
                Catch
                    _EventTypeFees = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _EventTypeFees
        End Get
    End Property

    <GlobalItem("tblEvidenceType", False)> _
    Public ReadOnly Property EvidenceTypes() As cEvidenceTypes
        Get
            If (_EvidenceTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _EvidenceTypes = New cEvidenceTypes(Database, Me)
                    _EvidenceTypes.Load()
                Catch
                    _EvidenceTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _EvidenceTypes
        End Get
    End Property

    <GlobalItem("tblFeeGroupFee", False)> _
    Public ReadOnly Property FeeGroupFees() As cFeeGroupFees
        Get
            If (_FeeGroupFees Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _FeeGroupFees = New cFeeGroupFees(Database, Me)
                    _FeeGroupFees.Load()
                Catch
                    _FeeGroupFees = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _FeeGroupFees
        End Get
    End Property

    <GlobalItem("tblFeeGroup", False)> _
    Public ReadOnly Property FeeGroups() As cFeeGroups
        Get
            If (_FeeGroups Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' FeeGroups, FeeGroupFees and Fees each load on first access to their own
                    ' property. Reading one does not populate the others.
                    _FeeGroups = New cFeeGroups(Database, Me)
                    _FeeGroups.Load()
                Catch
                    _FeeGroups = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _FeeGroups
        End Get
    End Property

    <GlobalItem("tblFee", False)> _
    Public ReadOnly Property Fees() As cFees
        Get
            If (_Fees Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Fees = New cFees(Database, Me)
                    ' If cFees.Load reads FeeGroups or FeeGroupFees through the cGlobal it was
                    ' given, those tables load first. They stay cached even if this load then
                    ' fails and _Fees is cleared.
                    _Fees.Load()
                Catch
                    _Fees = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Fees
        End Get
    End Property

    <GlobalItem("tblFeeStatuteChangeSchedule", False)> _
    Public ReadOnly Property FeeStatuteChangeSchedules() As cFeeStatuteChangeSchedules
        Get
            If (_FeeStatuteChangeSchedules Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' The SQL text is a fixed literal with nothing joined into it. The same
                    ' statement therefore goes to the database on every attempt to load this
                    ' table.
                    _FeeStatuteChangeSchedules = New cFeeStatuteChangeSchedules(Database, Me)
                    ' Unlike the other tables, this one loads through an explicit query. It keeps
                    ' only schedule rows whose StartDateTime is at or after GETDATE(), which is
                    ' the database server's clock at the moment of first access. The result is
                    ' cached like the rest, so the filter is not re-applied later. For example, on
                    ' a first read at 09:00, a row starting at 10:00 is included and is still in
                    ' the collection at 11:00. A row starting at 08:59 is left out for the life of
                    ' this object.
                    Call _FeeStatuteChangeSchedules.Load("SELECT * FROM tblFeeStatuteChangeSchedule WHERE StartDateTime >= GETDATE()")
                Catch
                    ' A failed query clears the field, so the retry runs the SELECT again and
                    ' GETDATE() is taken at the retry. For example, if a read fails at 09:00 and
                    ' is retried at 09:30, a row starting at 09:15 is left out.
                    _FeeStatuteChangeSchedules = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _GLs = New cGLs(Database, Me)
                    ' This getter builds only cGLs. MasterGLs is loaded only by its own getter
                    ' further down, into its own field.
                    _GLs.Load()
                Catch
                    _GLs = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _Holidays = New cHolidays(Database, Me)
                    _Holidays.Load()
                Catch
                    _Holidays = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _IcpPresentations = New cIcpPresentations(Database, Me)
                    _IcpPresentations.Load()
                Catch
                    _IcpPresentations = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _InterestRates = New cInterestRates(Database, Me)
                    ' InterestRates and InterestTypes load separately. Reading one leaves the
                    ' other's field Nothing until that property's own first read.
                    _InterestRates.Load()
                Catch
                    _InterestRates = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _InterestTypes = New cInterestTypes(Database, Me)
                    _InterestTypes.Load()
                Catch
                    _InterestTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _JudgeDocketHighlights = New cJudgeDocketHighlights(Database, Me)
                    _JudgeDocketHighlights.Load()
                Catch
                    _JudgeDocketHighlights = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _JudgeDocketHighlights
        End Get
    End Property

    <GlobalItem("tblJurisdiction", False)> _
    Public ReadOnly Property Jurisdictions() As cJurisdictions
        Get
            If (_Jurisdictions Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Jurisdictions = New cJurisdictions(Database, Me)
                    ' Jurisdictions takes no SQL and no sort step. As with Counties and Courts, a
                    ' failure here resets only this field.
                    _Jurisdictions.Load()
                Catch
                    _Jurisdictions = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Jurisdictions
        End Get
    End Property

    <GlobalItem("tblLookup", False)> _
    Public ReadOnly Property Lookups() As cLookups
        Get
            If (_Lookups Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Lookups = New cLookups(Database, Me)
                    ' A caller that reads Lookups over and over in a loop runs the load only on
                    ' the first pass. Every later pass gets back the same field.
                    _Lookups.Load()
                Catch
                    _Lookups = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Lookups
        End Get
    End Property

    <GlobalItem("tblMasterAccount", False)> _
    Public ReadOnly Property MasterAccounts() As cMasterAccounts
        Get
            If (_MasterAccounts Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _MasterAccounts = New cMasterAccounts(Database, Me)
                    _MasterAccounts.Load()
                Catch
                    _MasterAccounts = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _MasterFunds = New cMasterFunds(Database, Me)
                    ' MasterAccounts, MasterFunds and MasterGLs each have their own field. A
                    ' failure while loading one of them leaves the other two as they were.
                    _MasterFunds.Load()
                Catch
                    _MasterFunds = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _MasterGLs = New cMasterGLs(Database, Me)
                    _MasterGLs.Load()
                Catch
                    _MasterGLs = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _MotionTypes = New cMotionTypes(Database, Me)
                    ' Sort comes after Load so that it orders the rows Load has just read. Both
                    ' calls sit inside the Try.
                    _MotionTypes.Load()
                    ' This sort runs once, right after Load and before PostGlobalLoad. The
                    ' post-load hook and every later caller see rows ordered by CourtTypeID, then
                    ' CaseTypeID, then DisplaySequence. Callers rely on this order already being
                    ' in place, so the sort must stay inside the load block and ahead of the hook.
                    _MotionTypes.Sort("CourtTypeID,CaseTypeID,DisplaySequence")
                Catch
                    ' This Catch also covers the Sort. If Sort throws after a successful Load, the
                    ' loaded rows are dropped along with the field, and the next read loads and
                    ' sorts again from the start.
                    _MotionTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    ' MotionBys is loaded separately from MotionTypes. Touching one does not sort
                    ' or load the other.
                    _MotionBys = New cMotionBys(Database, Me)
                    _MotionBys.Load()
                    ' This uses the same three-key order as MotionTypes, applied before the
                    ' post-load hook runs. The sort happens only on the first load, so cached
                    ' reads keep whatever order the collection holds afterwards.
                    _MotionBys.Sort("CourtTypeID,CaseTypeID,DisplaySequence")
                Catch
                    ' A failed load or sort resets only _MotionBys. A MotionTypes collection that
                    ' is already sorted and cached is not affected.
                    _MotionBys = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _MotionResults = New cMotionResults(Database, Me)
                    _MotionResults.Load()
                    ' Motion results sort on DisplaySequence alone, with no court type or case
                    ' type key. Rows with equal DisplaySequence values end up next to each other
                    ' whatever their other columns. For example, sequences 2, 1, 1 load and come
                    ' back as 1, 1, 2.
                    _MotionResults.Sort("DisplaySequence")
                Catch
                    ' A failure in Load or in the DisplaySequence sort resets the field, so a
                    ' half-built MotionResults collection is not kept. The next read loads and
                    ' sorts again.
                    _MotionResults = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _MotionResults
        End Get
    End Property

    <GlobalItem("tblNotificationType", False)> _
    Public ReadOnly Property NotificationTypes() As cNotificationTypes
        Get
            If (_NotificationTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _NotificationTypes = New cNotificationTypes(Database, Me)
                    _NotificationTypes.Load()
                Catch
                    _NotificationTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _NotificationTypes
        End Get
    End Property

    <GlobalItem("tblPaymentPlanAction", False)> _
    Public ReadOnly Property PaymentPlanActions() As cPaymentPlanActions
        Get
            If (_PaymentPlanActions Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _PaymentPlanActions = New cPaymentPlanActions(Database, Me)
                    ' The payment plan tables load one at a time. A caller that reads
                    ' PaymentPlanStatuses, PaymentPlanActions and PaymentPlanStatusActions causes
                    ' three loads, each inside its own hook pair.
                    _PaymentPlanActions.Load()
                Catch
                    _PaymentPlanActions = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _PaymentPlanActions
        End Get
    End Property

    <GlobalItem("tblPaymentPlanStatus", False)> _
    Public ReadOnly Property PaymentPlanStatuses() As cPaymentPlanStatuses
        Get
            If (_PaymentPlanStatuses Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _PaymentPlanStatuses = New cPaymentPlanStatuses(Database, Me)
                    _PaymentPlanStatuses.Load()
                Catch
                    _PaymentPlanStatuses = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _PaymentPlanStatuses
        End Get
    End Property

    <GlobalItem("tblPaymentPlanStatusAction", False)> _
    Public ReadOnly Property PaymentPlanStatusActions() As cPaymentPlanStatusActions
        Get
            If (_PaymentPlanStatusActions Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _PaymentPlanStatusActions = New cPaymentPlanStatusActions(Database, Me)
                    _PaymentPlanStatusActions.Load()
                Catch
                    _PaymentPlanStatusActions = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _PaymentPlanStatusActions
        End Get
    End Property

    <GlobalItem("tblPaymentPlanTypes", False)> _
    Public ReadOnly Property PaymentPlanTypes() As cPaymentPlanTypes
        Get
            If (_PaymentPlanTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _PaymentPlanTypes = New cPaymentPlanTypes(Database, Me)
                    ' PaymentPlanTypes takes no SQL and no sort step. Its rows come back in
                    ' whatever order cPaymentPlanTypes.Load leaves them.
                    _PaymentPlanTypes.Load()
                Catch
                    _PaymentPlanTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _PaymentPlanTypes
        End Get
    End Property

    <GlobalItem("tblPaymentProvider", False)> _
    Public ReadOnly Property PaymentProviders() As cPaymentProviders
        Get
            If (_PaymentProviders Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    ' Provider rows and provider settings are separate cached tables. Reading
                    ' PaymentProviders does not load PaymentProviderSettings.
                    _PaymentProviders = New cPaymentProviders(Database, Me)
                    _PaymentProviders.Load()
                Catch
                    _PaymentProviders = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _PaymentProviders
        End Get
    End Property

    <GlobalItem("tblPaymentProviderSetting", False)> _
    Public ReadOnly Property PaymentProviderSettings() As cPaymentProviderSettings
        Get
            If (_PaymentProviderSettings Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _PaymentProviderSettings = New cPaymentProviderSettings(Database, Me)
                    _PaymentProviderSettings.Load()
                Catch
                    _PaymentProviderSettings = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _PaymentProviderSettings
        End Get
    End Property

    <GlobalItem("tblPaymentType", False)> _
    Public ReadOnly Property PaymentTypes() As cPaymentTypes
        Get
            If (_PaymentTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _PaymentTypes = New cPaymentTypes(Database, Me)
                    ' PaymentTypes loads apart from PaymentProviders and PaymentProviderSettings.
                    ' Its own failure resets only this field.
                    _PaymentTypes.Load()
                Catch
                    _PaymentTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _PersistTexts = New cPersistTexts(Database, Me)
                    _PersistTexts.Load()
                Catch
                    _PersistTexts = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _PersistTexts
        End Get
    End Property

    <GlobalItem("tblProcessActionType", False)> _
    Public ReadOnly Property ProcessActionTypes() As cProcessActionTypes
        Get
            If (_ProcessActionTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _ProcessActionTypes = New cProcessActionTypes(Database, Me)
                    ' ProcessActionTypes has a field of its own, separate from the court type
                    ' process action tables above. Loading it fills none of them.
                    _ProcessActionTypes.Load()
                Catch
                    _ProcessActionTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _ProcessActionTypes
        End Get
    End Property

    <GlobalItem("tblProsecutorFinalAction", False)> _
    Public ReadOnly Property ProsecutorFinalActions() As cProsecutorFinalActions
        Get
            If (_ProsecutorFinalActions Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _ProsecutorFinalActions = New cProsecutorFinalActions(Database, Me)
                    ' Like each table without a sort, ProsecutorFinalActions is in its final state
                    ' once Load returns, before PostGlobalLoad runs.
                    _ProsecutorFinalActions.Load()
                Catch
                    _ProsecutorFinalActions = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _ProsecutorFinalActions
        End Get
    End Property

    <GlobalItem("tblQuery", False)> _
    Public ReadOnly Property Queries() As cQueries
        Get
            If (_Queries Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Queries = New cQueries(Database, Me)
                    ' Queries is read here through cQueries. CourtTypeQueries is a different
                    ' property, and it is not loaded by this getter.
                    _Queries.Load()
                Catch
                    _Queries = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Queries
        End Get
    End Property

    ''' <summary>
    ''' Abbreviations has the same GlobalItem table name as Queries. Its rows still come from
    ''' cAbbreviations.Load into its own field, separate from _Queries.
    ''' </summary>
    <GlobalItem("tblQuery", False)> _
    Public ReadOnly Property Abbreviations() As cAbbreviations
        Get
            If (_Abbreviations Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _Abbreviations = New cAbbreviations(Database, Me)
                    _Abbreviations.Load()
                Catch
                    _Abbreviations = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Abbreviations
        End Get
    End Property

    ''' <summary>
    ''' RelatedFees also has that table name. It loads through cRelatedFees into _RelatedFees, and
    ''' neither Queries nor Abbreviations is read here.
    ''' </summary>
    <GlobalItem("tblQuery", False)> _
    Public ReadOnly Property RelatedFees() As cRelatedFees
        Get
            If (_RelatedFees Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _RelatedFees = New cRelatedFees(Database, Me)
                    _RelatedFees.Load()
                Catch
                    _RelatedFees = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _Rights = New cRights(Database, Me)
                    _Rights.Load()
                Catch
                    _Rights = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _Roles = New cRoles(Database, Me)
                    _Roles.Load()
                Catch
                    ' A failed role load resets only _Roles. A Rights collection that is already
                    ' cached stays in place.
                    _Roles = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _Roles
        End Get
    End Property

    <GlobalItem("tblScanBatchType", False)> _
    Public ReadOnly Property ScanBatchTypes() As cScanBatchTypes
        Get
            If (_ScanBatchTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _ScanBatchTypes = New cScanBatchTypes(Database, Me)
                    _ScanBatchTypes.Load()
                Catch
                    _ScanBatchTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _ScanBatchTypes
        End Get
    End Property

    <GlobalItem("tblScanBatchQueueType", False)> _
    Public ReadOnly Property ScanBatchQueueTypes() As cScanBatchQueueTypes
        Get
            If (_ScanBatchQueueTypes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _ScanBatchQueueTypes = New cScanBatchQueueTypes(Database, Me)
                    ' ScanBatchTypes and ScanBatchQueueTypes load separately. Reading the queue
                    ' types does not fill the batch types, and the reverse is also true.
                    _ScanBatchQueueTypes.Load()
                Catch
                    _ScanBatchQueueTypes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _ScanBatchQueueTypes
        End Get
    End Property

    <GlobalItem("tblSelectSortMode", False)> _
    Public ReadOnly Property SelectSortModes() As cSelectSortModes
        Get
            If (_SelectSortModes Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _SelectSortModes = New cSelectSortModes(Database, Me)
                    ' SelectSortModes takes no sort step of its own. The collection keeps the
                    ' order produced by cSelectSortModes.Load.
                    _SelectSortModes.Load()
                Catch
                    _SelectSortModes = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _SelectSortModes
        End Get
    End Property

    <GlobalItem("tblSentencingPresentations", False)> _
    Public ReadOnly Property SentencingPresentations() As cSentencingPresentations
        Get
            If (_SentencingPresentations Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _SentencingPresentations = New cSentencingPresentations(Database, Me)
                    _SentencingPresentations.Load()
                Catch
                    _SentencingPresentations = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
            End If
            Return _SentencingPresentations
        End Get
    End Property

    <GlobalItem("tblSentenceTemplate", False)> _
    Public ReadOnly Property SentenceTemplates() As cSentenceTemplates
        Get
            If (_SentenceTemplates Is Nothing) Then
                Me.PreGlobalLoad()
                Try
                    _SentenceTemplates = New cSentenceTemplates(Database, Me)
                    ' SentenceTemplates and SentencingPresentations are separate tables. Each one
                    ' loads, fails and retries through its own field only.
                    _SentenceTemplates.Load()
                Catch
                    _SentenceTemplates = Nothing
                    Throw
                Finally
                    Me.PostGlobalLoad()
                End Try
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
                Try
                    _SequenceNumbers = New cSequenceNumbers(Database, Me)
                    _SequenceNumbers.Load()
                Catch
                    _SequenceNumbers = Nothing
                    Throw
                Finally
                    ' Each getter in this region ends its load with PostGlobalLoad in a Finally.
                    ' Once PreGlobalLoad has returned, each attempt at a first read, whether it
                    ' succeeds or fails, therefore runs exactly one PreGlobalLoad and one
                    ' PostGlobalLoad.
                    Me.PostGlobalLoad()
                End Try
            End If
            ' The caller gets back the object kept in the field, so two reads of SequenceNumbers
            ' on the same cGlobal return the same instance.
            Return _SequenceNumbers
        End Get
    End Property


#End Region

End Class
