' Models one bond row on a court case and drives its whole lifecycle, extending the base row class
' with lazy links to its case, charge, parties, bond type, post transaction, post docket and
' checks. Most object-valued properties cache a loaded object beside an ID, and most overriding ID
' setters drop that cache when the ID changes. HandlePropertyChanged recomputes the readiness
' status after every change, and Post only proceeds once the status is READYTOPOST. Post,
' DoAction, Release, Forfeit, Estreat and PayEstreature create transactions, action-taken rows,
' dockets and receipts; the Undo methods reverse them. Any case opened through the global case
' cache must later be closed through CloseGlobalCase, which Dispose does for cached cases.
Imports FENRIZA.SharedRemoting
Imports System.Text
Imports FENRIZA.Court
Imports System.Data.Common
Imports System.IO
Imports System.Windows.Forms
Imports ElvaRo
Imports CourtDataLayer

''' <summary>
''' (tblCaseBond table has no MS_Description Extended Property) - Individual Row Class for the tblCaseBond Table
''' </summary>
<System.ComponentModel.Description("(tblCaseBond table has no MS_Description Extended Property) - Individual Row Class for the tblCaseBond Table")>
Public Class cCaseBond : Inherits cBaseCaseBond

    ''' <summary>
    ''' Stores the database and global context through the base constructor; every lazy loader below
    ''' builds its objects from _DB_ and _GlobalClass.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Shadows Event PaymentError(ByVal sender As Object, ByVal e As String)
    ''' <summary>
    ''' These private fields cache objects loaded on first read from the matching ID property. The
    ''' overriding ID setters further down set most of them back to Nothing when the ID changes, so
    ''' the next read reloads from the new ID.
    ''' </summary>
    Private _Depositor As cParty = Nothing
    Private _Defendant As cParty = Nothing
    Private _ParentCase As cCase = Nothing
    Private _CaseCharge As cCaseCharge = Nothing
    Private _BondType As cBondType = Nothing
    Private _PaymentType As cPaymentType = Nothing
    Private _CaseProcessAction As cCaseProcessAction = Nothing
    Private _PostTransaction As cTransaction = Nothing
    ''' <summary>
    ''' Filled once by BondNumberSiblings and kept until Dispose. A later change of BondNumber or
    ''' CaseID does not rebuild it.
    ''' </summary>
    Private _BondNumberSiblings As cCaseBonds = Nothing
    Private _PostCaseDocket As cCaseDocket = Nothing
    Private _Check As cCheck = Nothing
    ''' <summary>
    ''' Backing store for Checks; Nothing means "not loaded yet", so assigning Nothing forces a
    ''' reload from the database on the next read.
    ''' </summary>
    Private _Checks As cChecks = Nothing
    Private _Insurer As cParty = Nothing
    Private _AssignedTo As cParty = Nothing
    ''' <summary>
    ''' Cleared by Post once the bond has been posted; nothing else in this class sets it.
    ''' </summary>
    Private _NewBond As Boolean = False
    ''' <summary>
    ''' Loaded on demand by LoadTransactionPayments, which leaves it Nothing while the bond is
    ''' unsaved (CaseBondID &lt;= 0).
    ''' </summary>
    Private _TransactionPayments As cTransactionPayments
    Public HashCode As Integer = 0
    ''' <summary>
    ''' Starts empty; BondNumberHashCode replaces an empty or blank value with a new GUID string on
    ''' first read.
    ''' </summary>
    Private _bondNumberHashCode As String = String.Empty

    ''' <summary>
    ''' Runs on every PropertyChanged raised by the base class. It first re-evaluates the
    ''' not-ready/ready status, then reacts to the few properties whose change must update linked
    ''' records.
    ''' </summary>
    Public Sub HandlePropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        '
        'The following code will run every time any property is changed
        'it is intentionally not calling the Parent property changed event because
        'that event is looking for a hashcode, but will throw an exception when 
        'PostCaseDocket is set here because it is not also assigning the ParentItem etc.
        '
        If TypeOf sender Is cCaseBond Then
            ' Runs before the property-specific work, so even a PostDate or CaseID change can move
            ' a bond between NOTREADYTOPOST and READYTOPOST. CheckForUnpostedStatus leaves
            ' statuses past READYTOPOST alone.
            CheckForUnpostedStatus()
            Select Case e.PropertyName
                ' A cash bond that already has a post transaction gets its post docket as soon as
                ' a real post date arrives. CreatePostCaseDocket itself returns early when a
                ' docket exists.
                Case "PostDate"
                    ' Comparing with Nothing compares against the default Date, so clearing the
                    ' post date (as UndoPost does) never creates a docket.
                    If PostDate <> Nothing Then
                        If Me.CashBondBehavior AndAlso Me.PostTransaction IsNot Nothing Then
                            If Me.PostCaseDocket Is Nothing Then
                                Me.CreatePostCaseDocket()
                            End If
                        End If
                    End If
                ' Moving the bond to another case drags its post docket along. The charge moves
                ' only when it is not yet on any case (CaseID 0), so a charge that already belongs
                ' to a case is not reassigned.
                Case "CaseID"
                    If PostCaseDocket IsNot Nothing Then
                        PostCaseDocket.CaseID = Me.CaseID
                    End If
                    If CaseCharge IsNot Nothing AndAlso CaseCharge.CaseID = 0 Then
                        CaseCharge.CaseID = Me.CaseID
                    End If
                ' Available funds follow the flag. For example, with BondAmountPaid 500, setting
                ' CanReleaseEstreated to True makes 500 available, and setting it to False makes 0
                ' available.
                Case "CanReleaseEstreated"
                    If Me.CanReleaseEstreated Then
                        Me.BondAmountAvailable = Me.BondAmountPaid
                    Else
                        Me.BondAmountAvailable = 0
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Re-raises a check's property change as a change on this bond, keeping the original property
    ''' name, so listeners bound to the bond see it.
    ''' </summary>
    Private Sub HandleCheckNumberChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        Me.RaiseThePropertyChangedEvent(Me, e)
    End Sub

    ''' <summary>
    ''' Returns a stable per-instance key. The first read of an empty or whitespace value generates
    ''' a GUID, and later reads return that same GUID. Assigning an empty string makes the next read
    ''' generate a fresh one.
    ''' </summary>
    Public Property BondNumberHashCode As String
        Get
            If _bondNumberHashCode.Trim.Length = 0 Then
                _bondNumberHashCode = System.Guid.NewGuid.ToString
            End If
            Return _bondNumberHashCode
        End Get
        Set(ByVal value As String)
            _bondNumberHashCode = value
        End Set
    End Property


    ''' <summary>
    ''' Builds the docket text for a release or an undone release. It branches first on cash versus
    ''' surety behaviour, then on whether ReleasedDate and ForfeitDate are set, and for forfeited
    ''' surety bonds on whether any amount was paid.
    ''' </summary>
    Public ReadOnly Property ReleasedAutoDocketText() As String
        Get
            If Me.CashBondBehavior Then
                If ReleasedDate <> Nothing Then
                    ' The cash-bond refund amount is BondAmountAvailable inserted with default
                    ' decimal formatting. It is not formatted with "N" as in
                    ' ForfeitAutoDocketText.
                    Return String.Format("{0} {1} ({2}) RELEASED (${3} REFUNDED)",
                                         Me.BondTypeDescription,
                                         Me.BondNumber,
                                         Me.ChargeUserDefinedCode,
                                         Me.BondAmountAvailable)
                Else
                    ' With no release date set, the text is dated with the database server's
                    ' current date, not with any field on the bond.
                    Return String.Format("{0} {1} ({2}) RELEASED ON {3}",
                                         Me.BondTypeDescription,
                                         Me.BondNumber,
                                         Me.ChargeUserDefinedCode,
                                         _DB.GetCurrentDateTime.ToShortDateString)
                End If
            Else
                ' Surety path. Released, forfeited and paid gives the estreature-paid wording.
                ' Released and forfeited with nothing paid gives the set-aside wording. Released
                ' without a forfeit gives the plain RELEASED wording.
                If ReleasedDate <> Nothing Then
                    If ForfeitDate <> Nothing Then
                        If BondAmountPaid > 0 Then
                            ' Names the full BondAmount, not BondAmountPaid, and the depositor's
                            ' display name from the loaded depositor party.
                            Return String.Format("{0} {1} ({2}) ESTREATURE PAID (${3}) BY {4}",
                                                 Me.BondTypeDescription,
                                                 Me.BondNumber,
                                                 Me.ChargeUserDefinedCode,
                                                 Me.BondAmount,
                                                 Me.Depositor.DisplayName)
                        Else
                            Return String.Format("{0} {1} ({2}) MOTION TO SET ASIDE GRANTED",
                                 Me.BondTypeDescription,
                                 Me.BondNumber,
                                 Me.ChargeUserDefinedCode)
                        End If
                    Else
                        Return String.Format("{0} {1} ({2}) RELEASED",
                                 Me.BondTypeDescription,
                                 Me.BondNumber,
                                 Me.ChargeUserDefinedCode)
                    End If
                Else
                    ' Not released but still forfeited means an earlier release is being undone.
                    ' The wording depends on whether an estreature amount had been paid, and the
                    ' text is dated with today's server date.
                    If ForfeitDate <> Nothing Then
                        If BondAmountPaid > 0 Then
                            Return String.Format("{0} {1} ({2}) ESTREATURE PAID UNDONE ON {3}",
                                           Me.BondTypeDescription,
                                           Me.BondNumber,
                                           Me.ChargeUserDefinedCode,
                                           _DB.GetCurrentDateTime.ToShortDateString)
                        Else
                            Return String.Format("{0} {1} ({2}) MOTION TO SET ASIDE UNDONE ON {3}",
                                                  Me.BondTypeDescription,
                                                  Me.BondNumber,
                                                  Me.ChargeUserDefinedCode,
                                                  _DB.GetCurrentDateTime.ToShortDateString)
                        End If
                    Else
                        Return String.Format("{0} {1} ({2}) UNRELEASED ON {3}",
                                 Me.BondTypeDescription,
                                 Me.BondNumber,
                                 Me.ChargeUserDefinedCode,
                                 _DB.GetCurrentDateTime.ToShortDateString)
                    End If
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Placeholders are deliberately out of order: {3} is the charge code and {2} is the amount or
    ''' date. For example, type "CASH", number "B12", code "ABC" and amount 1000 give "CASH B12
    ''' (ABC) FORFEITED ($1,000.00)", with "N" adding separators per the current culture.
    ''' </summary>
    Public ReadOnly Property ForfeitAutoDocketText() As String
        Get
            If Me.CashBondBehavior Then
                If ForfeitDate <> Nothing Then
                    Return String.Format("{0} {1} ({3}) FORFEITED (${2})",
                                         Me.BondTypeDescription,
                                         Me.BondNumber,
                                         Format(Me.BondAmount, "N"),
                                         Me.ChargeUserDefinedCode)
                Else
                    ' Unforfeit wording for cash bonds. Placeholder {2} receives the database
                    ' server's current short date, not the original forfeit date.
                    Return String.Format("{0} {1} ({3}) UNFORFEITED ON {2})",
                                         Me.BondTypeDescription,
                                         Me.BondNumber,
                                         _DB.GetCurrentDateTime.ToShortDateString,
                                         Me.ChargeUserDefinedCode)
                End If
            Else
                ' Surety bonds use the estreat wording instead of forfeit, with the same date rule
                ' for the undo case.
                If ForfeitDate <> Nothing Then
                    Return String.Format("{0} {1} ({2}) ESTREATED",
                                         Me.BondTypeDescription,
                                         Me.BondNumber,
                                         Me.ChargeUserDefinedCode)
                Else
                    Return String.Format("{0} {1} ({3}) UNESTREATED ON {2}",
                                         Me.BondTypeDescription,
                                         Me.BondNumber,
                                         _DB.GetCurrentDateTime.ToShortDateString,
                                         Me.ChargeUserDefinedCode)
                End If
            End If
        End Get
    End Property


    ''' <summary>
    ''' Delegates to the action-taken collection, which SetCaseBondFieldsPerUndoBondAction uses to
    ''' decide whether any release is still in effect.
    ''' </summary>
    Public ReadOnly Property ReleaseCount As Integer
        Get
            Return Me.CaseBondActionTakens.ReleaseCount
        End Get
    End Property
    ''' <summary>
    ''' Counts how often the given status appears in this bond's action history for its bond type.
    ''' SetBondStatus uses this count to protect repeated statuses during an undo.
    ''' </summary>
    Public Function StatusCount(ByVal pbondStatus As cBondStatus) As Integer
        Return Me.CaseBondActionTakens.StatusCount(pbondStatus, Me.BondType)
    End Function


    ''' <summary>
    ''' Returns the creating user of the SURRENDER action that can still be undone. It returns 0
    ''' when the SURRENDER action is not configured or no such action-taken record exists.
    ''' </summary>
    Public ReadOnly Property SurrenderByUserID() As Integer
        Get
            Dim lID As Integer = 0
            Dim actionTaken As cCaseBondActionTaken = Nothing
            If GlobalClass.BondActions.GetByBondAction("SURRENDER") IsNot Nothing Then
                ' The global lookup is repeated to fetch the action ID;
                ' GetBondActionTakenToBeUndone picks which matching record counts as current.
                actionTaken = Me.CaseBondActionTakens.GetBondActionTakenToBeUndone(GlobalClass.BondActions.GetByBondAction("SURRENDER").BondActionID)
            End If
            If actionTaken IsNot Nothing Then
                lID = actionTaken.CreateByUserID
            End If
            actionTaken = Nothing

            Return lID
        End Get
    End Property

    ''' <summary>
    ''' Same lookup as SurrenderByUserID, keyed on the REVOKE action.
    ''' </summary>
    Public ReadOnly Property RevokeByUserID() As Integer
        Get
            Dim lID As Integer = 0
            Dim actionTaken As cCaseBondActionTaken = Nothing
            If GlobalClass.BondActions.GetByBondAction("REVOKE") IsNot Nothing Then
                actionTaken = Me.CaseBondActionTakens.GetBondActionTakenToBeUndone(GlobalClass.BondActions.GetByBondAction("REVOKE").BondActionID)
            End If
            If actionTaken IsNot Nothing Then
                lID = actionTaken.CreateByUserID
            End If
            actionTaken = Nothing

            Return lID
        End Get
    End Property

    ''' <summary>
    ''' Same lookup as SurrenderByUserID, keyed on the JUDGMENT action.
    ''' </summary>
    Public ReadOnly Property JudgmentByUserID() As Integer
        Get
            Dim lID As Integer = 0
            Dim actionTaken As cCaseBondActionTaken = Nothing
            If GlobalClass.BondActions.GetByBondAction("JUDGMENT") IsNot Nothing Then
                actionTaken = Me.CaseBondActionTakens.GetBondActionTakenToBeUndone(GlobalClass.BondActions.GetByBondAction("JUDGMENT").BondActionID)
            End If
            If actionTaken IsNot Nothing Then
                lID = actionTaken.CreateByUserID
            End If
            actionTaken = Nothing
            Return lID
        End Get

    End Property
    ''' <summary>
    ''' Returns the ActionDate of the undoable SURRENDER record, or the default Date when there is
    ''' none. PostActions raises a change notice for this name after a surrender.
    ''' </summary>
    Public ReadOnly Property SurrenderDate() As Date
        Get
            Dim ldate As Date = Nothing
            Dim actionTaken As cCaseBondActionTaken = Nothing
            If GlobalClass.BondActions.GetByBondAction("SURRENDER") IsNot Nothing Then
                actionTaken = Me.CaseBondActionTakens.GetBondActionTakenToBeUndone(GlobalClass.BondActions.GetByBondAction("SURRENDER").BondActionID)
            End If
            If actionTaken IsNot Nothing Then
                ldate = actionTaken.ActionDate
            End If
            actionTaken = Nothing
            Return ldate
        End Get

    End Property
    ''' <summary>
    ''' Same as SurrenderDate for REVOKE; PostActions raises "RevokeDate" after a revoke action.
    ''' </summary>
    Public ReadOnly Property RevokeDate() As Date
        Get
            Dim ldate As Date = Nothing
            Dim actionTaken As cCaseBondActionTaken = Nothing
            If GlobalClass.BondActions.GetByBondAction("REVOKE") IsNot Nothing Then
                actionTaken = Me.CaseBondActionTakens.GetBondActionTakenToBeUndone(GlobalClass.BondActions.GetByBondAction("REVOKE").BondActionID)
            End If
            If actionTaken IsNot Nothing Then
                ldate = actionTaken.ActionDate
            End If
            actionTaken = Nothing
            Return ldate
        End Get

    End Property
    ''' <summary>
    ''' Same as SurrenderDate for JUDGMENT; PostActions raises "JudgmentDate" after a judgment
    ''' action.
    ''' </summary>
    Public ReadOnly Property JudgmentDate() As Date
        Get
            Dim ldate As Date = Nothing
            Dim actionTaken As cCaseBondActionTaken = Nothing
            If GlobalClass.BondActions.GetByBondAction("JUDGMENT") IsNot Nothing Then
                actionTaken = Me.CaseBondActionTakens.GetBondActionTakenToBeUndone(GlobalClass.BondActions.GetByBondAction("JUDGMENT").BondActionID)
            End If
            If actionTaken IsNot Nothing Then
                ldate = actionTaken.ActionDate
            End If
            actionTaken = Nothing
            Return ldate
        End Get

    End Property

    Public Property NewBond() As Boolean
        Get
            Return _NewBond
        End Get
        Set(ByVal Value As Boolean)
            _NewBond = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads the code from the charge's current phase statute, so it follows the charge through
    ''' prosecutor and court phases. It is empty when no charge is linked.
    ''' </summary>
    Public ReadOnly Property ChargeUserDefinedCode() As String
        Get
            If Me.CaseCharge IsNot Nothing Then
                Return Me.CaseCharge.CurrentPhaseStatute.UserDefinedCode
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' Empty when no bond type resolves, which keeps the auto-docket text builders from failing on
    ''' a bond without a type.
    ''' </summary>
    Public ReadOnly Property BondTypeDescription() As String
        Get
            If Me.BondType IsNot Nothing Then
                Return Me.BondType.Description
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reading loads the checks for this bond ID on first use. Assigning a collection makes this
    ''' bond its ParentItem. Assigning Nothing (as Release and UndoRelease do) forces a fresh load
    ''' on the next read.
    ''' </summary>
    Public Property Checks() As cChecks
        Get
            If _Checks Is Nothing Then
                LoadChecks()
            End If
            Return _Checks
        End Get
        Set(ByVal value As cChecks)
            _Checks = value
            If _Checks IsNot Nothing Then
                _Checks.ParentItem = Me
            End If
        End Set
    End Property
    ''' <summary>
    ''' Lazily loaded like Checks, except that an unsaved bond returns Nothing because
    ''' LoadTransactionPayments returns early.
    ''' </summary>
    Public Property TransactionPayments() As cTransactionPayments
        Get
            If _TransactionPayments Is Nothing Then
                LoadTransactionPayments()
            End If
            Return _TransactionPayments
        End Get
        Set(ByVal value As cTransactionPayments)
            _TransactionPayments = value
        End Set
    End Property

    ''' <summary>
    ''' Sums only checks in PENDING status. The release code subtracts this from BondAmountAvailable
    ''' to find money not yet promised. For example, with 1000 available and pending checks of 300
    ''' and 200, 500 remains.
    ''' </summary>
    Public ReadOnly Property AmountOfPendingChecks As Decimal
        Get
            Dim cost As Decimal = 0D
            For Each ck As cCheck In Checks
                If ck.Status = eCheckStatus.PENDING Then
                    cost += ck.CheckAmount
                End If
            Next
            Return cost
        End Get
    End Property


    ''' <summary>
    ''' Re-resolved on every read from the Checks collection using CheckID. It yields Nothing when
    ''' CheckID is 0 or belongs to a check not linked to this bond.
    ''' </summary>
    Public ReadOnly Property Check() As cCheck
        Get
            If Checks.Contains(CheckID) = True Then
                _Check = Checks.Item(CheckID)
            Else
                _Check = Nothing
            End If
            Return _Check
        End Get
    End Property

    Public Property RelatedCaseBondID() As Integer

    ''' <summary>
    ''' Collects other bonds that share this bond number, from the parent case's in-memory bonds and
    ''' from the database. This bond is excluded by CaseBondID. The result is built once and cached;
    ''' when the guards fail, the cache is an empty collection, never Nothing.
    ''' </summary>
    Public ReadOnly Property BondNumberSiblings() As cCaseBonds
        Get
            If _BondNumberSiblings Is Nothing Then
                _BondNumberSiblings = New cCaseBonds(_DB_, _GlobalClass)
                ' Unposted bonds (NOTREADYTOPOST, READYTOPOST) and the PENDING placeholder number
                ' are excluded, so bonds that have not received their real number do not link to
                ' each other.
                If BondNumber.Length > 0 AndAlso Not String.Equals(BondStatus, "NOTREADYTOPOST", StringComparison.CurrentCultureIgnoreCase) _
                    AndAlso Not String.Equals(BondStatus, "READYTOPOST", StringComparison.CurrentCultureIgnoreCase) _
                    AndAlso Not String.Equals(BondNumber, "PENDING", StringComparison.CurrentCultureIgnoreCase) Then
                    ' added If statement above to prevent unposted bonds from linking
                    If CaseID > 0 Then
                        ' The in-memory pass comes first so unsaved edits on bonds of the same
                        ' case are seen. Each match is re-parented to this bond's collection.
                        For Each bond As cCaseBond In ParentCase.CaseBonds
                            If bond.BondNumber = BondNumber AndAlso Not bond.CaseBondID = CaseBondID Then
                                If Not _BondNumberSiblings.Contains(bond) Then
                                    _BondNumberSiblings.Add(bond)
                                    bond.ParentCollection = Me.ParentCollection
                                End If
                            End If
                        Next
                    End If
                    ' The second pass finds bonds with the same number in other cases. Its
                    ' Contains test is by CaseBondID, so a database copy of a bond already added
                    ' from memory is skipped. For example, bond 10 found in the case is not added
                    ' again when the database returns 10.
                    Dim otherCases As New cCaseBonds(_DB_, _GlobalClass)
                    If CaseID > 0 Then
                        otherCases.LoadByBondNumber(BondNumber)
                        For Each caseBond As cCaseBond In otherCases
                            If Not _BondNumberSiblings.Contains(caseBond.CaseBondID) AndAlso Not caseBond.CaseBondID = Me.CaseBondID Then
                                _BondNumberSiblings.Add(caseBond)
                            End If
                        Next
                    End If
                End If
            End If
            Return _BondNumberSiblings
        End Get
    End Property
    ''' <summary>
    ''' Resolves the case two ways. When the bond sits in a collection owned by a case, that case
    ''' object is returned and any case opened earlier through the global cache is closed. Otherwise
    ''' the case is opened once through OpenGlobalCase and cached, and Dispose later closes it.
    ''' </summary>
    Public Overloads Property ParentCase() As cCase
        Get
            If Not ParentCollection Is Nothing AndAlso Not ParentCollection.ParentItem Is Nothing AndAlso TypeOf ParentCollection.ParentItem Is cCase Then
                If Not _ParentCase Is Nothing Then
                    _GlobalClass.CloseGlobalCase(_ParentCase, False)
                    _ParentCase = Nothing
                End If
                Return CType(ParentCollection.ParentItem, cCase)
            Else
                If _ParentCase Is Nothing Then
                    If CaseID > 0 Then
                        _ParentCase = _GlobalClass.OpenGlobalCase(CaseID)
                    End If
                End If
                Return _ParentCase
            End If
        End Get
        Set(ByVal Value As cCase)
            _ParentCase = Value
            If Not _ParentCase Is Nothing Then
                Me.CaseID = _ParentCase.CaseID
            Else
                ' Setting Nothing stores -1. Every CaseID > 0 test in this class treats -1 and 0
                ' alike as "no case".
                CaseID = -1
            End If
        End Set
    End Property

    ''' <summary>
    ''' Resolved from the global bond-type cache by ID. Assigning Nothing writes the backing field
    ''' _BondTypeID directly, so the BondTypeID setter does not run; the cache is then set to
    ''' Nothing by the last line anyway.
    ''' </summary>
    Public Property BondType() As cBondType
        Get
            If _BondType Is Nothing Then
                If Me.BondTypeID > 0 Then
                    _BondType = _GlobalClass.BondTypes.Item(Me.BondTypeID)
                End If
            End If
            Return _BondType
        End Get
        Set(ByVal value As cBondType)
            If Not value Is Nothing Then
                Me.BondTypeID = value.BondTypeID
            Else
                _BondTypeID = 0
            End If
            _BondType = value
        End Set
    End Property
    ''' <summary>
    ''' Combines the case number, or a fixed "Case Not Assigned" prefix, with the charge summary and
    ''' count.
    ''' </summary>
    Public ReadOnly Property BondDisplayText() As String
        Get
            If ParentCase IsNot Nothing Then
                Return ParentCase.CaseNumber & "    " & CaseCharge.SummaryTextWithCount
            Else
                Return "Case Not Assigned    " & CaseCharge.SummaryTextWithCount
            End If
        End Get
    End Property
    ''' <summary>
    ''' Maps the stored status string to the shared status object on every read. Other code compares
    ''' these objects with Is, which relies on the global status cache handing back the same
    ''' instance. Assigning Nothing is ignored, so the status cannot be cleared through this
    ''' property.
    ''' </summary>
    Public Property CurrentBondStatus() As cBondStatus
        Get
            Return _GlobalClass.BondStatuses.GetByBondStatus(MyBase.BondStatus)
        End Get
        Set(ByVal value As cBondStatus)
            If value IsNot Nothing Then
                MyBase.BondStatus = value.BondStatus
            End If
        End Set
    End Property
    ''' <summary>
    ''' During an undo, a status that already occurs more than once in the history is kept. For
    ''' example, if POSTED appears twice, undoing an action leaves the bond POSTED instead of
    ''' applying the undo result status.
    ''' </summary>
    Private Sub SetBondStatus(ByVal pbondStatus As cBondStatus, Optional Undo As Boolean = False)

        If Undo AndAlso Me.StatusCount(CurrentBondStatus) > 1 Then Return

        CurrentBondStatus = pbondStatus

    End Sub

    ''' <summary>
    ''' Loads the insurer party on first read. A load that leaves PartyID &lt;= 0 (no such record)
    ''' is disposed and treated as no insurer, so the next read tries again.
    ''' </summary>
    Public Shadows Property Insurer() As cParty
        Get
            If _Insurer Is Nothing Then
                If Me.InsurancePartyID > 0 Then
                    _Insurer = New cParty(_DB_, _GlobalClass)
                    _Insurer.Load(Me.InsurancePartyID)
                    If _Insurer.PartyID <= 0 Then
                        _Insurer.Dispose()
                        _Insurer = Nothing
                    End If
                End If
            End If
            Return _Insurer
        End Get
        Set(ByVal value As cParty)
            If value IsNot Nothing Then
                Me.InsurancePartyID = value.PartyID
            Else
                Me.InsurancePartyID = 0
            End If
            _Insurer = value
        End Set
    End Property

    ''' <summary>
    ''' Default indexed property used as Me(partyID) by the party-ID setters to choose which address
    ''' to copy. It first looks at the first case-party address on the parent case, then at the
    ''' party's active address, then at its first address, and returns 0 when none exists.
    ''' </summary>
    Default Public ReadOnly Property PartyAddressIDForDEP_DEF(ByVal partyID As Integer) As Integer
        Get
            'try and get from newly assigned case information first our source for the info may not have been saved to the database because it can be shown prior to the posting
            If Me.CaseID > 0 AndAlso Me.ParentCaseBonds IsNot Nothing AndAlso Me.ParentCaseBonds.ParentCase IsNot Nothing Then
                If Me.ParentCaseBonds.ParentCase.CaseParties.GetByPartyID(partyID) IsNot Nothing Then
                    If Me.ParentCaseBonds.ParentCase.CaseParties.GetByPartyID(partyID).CasePartyAddresses.Count > 0 Then
                        Return Me.ParentCaseBonds.ParentCase.CaseParties.GetByPartyID(partyID).CasePartyAddresses.Items(0).PartyAddressID
                    End If
                End If
            End If
            ' Using disposes the temporary party on every path, including the early Returns inside
            ' the loop.
            Using tempparty As New cParty(_DB_, Me.GlobalClass)
                tempparty.Load(partyID)
                If tempparty.PartyID > 0 Then
                    'find active address first and return
                    For Each idx As cPartyAddress In tempparty.PartyAddresses
                        If idx.Active Then
                            Return idx.ID
                        End If
                    Next
                    'if no active address then return first address, else return 0
                    If tempparty.PartyAddresses.Count > 0 Then
                        Return tempparty.PartyAddresses.Items(0).PartyAddressID
                    End If
                Else
                    Return 0
                End If
            End Using
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Same lazy-load and discard-if-missing pattern as Insurer, keyed on DepositorPartyID. The
    ''' DepositorPartyID setter clears this cache when the ID changes.
    ''' </summary>
    Public Overloads Property Depositor() As cParty
        Get
            If _Depositor Is Nothing Then
                If Me.DepositorPartyID > 0 Then
                    _Depositor = New cParty(_DB_, _GlobalClass)
                    _Depositor.Load(Me.DepositorPartyID)
                    If _Depositor.PartyID <= 0 Then
                        _Depositor.Dispose()
                        _Depositor = Nothing
                    End If
                End If
            End If
            Return _Depositor
        End Get
        Set(ByVal value As cParty)
            If Not value Is Nothing Then
                Me.DepositorPartyID = value.PartyID
            Else
                Me.DepositorPartyID = 0
            End If
            _Depositor = value
        End Set
    End Property
    ''' <summary>
    ''' Empty when no depositor party resolves; the typed DepositorName field is not used here.
    ''' </summary>
    Public ReadOnly Property DepositorDisplayName() As String
        Get
            If Me.Depositor IsNot Nothing Then
                Return Me.Depositor.DisplayName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern for the assigned-to party. The AssignedToPartyID setter clears this cache
    ''' and refills the AssignedTo name and address fields.
    ''' </summary>
    Public Property AssignedTo() As cParty
        Get
            If _AssignedTo Is Nothing Then
                If Me.AssignedToPartyID > 0 Then
                    _AssignedTo = New cParty(_DB_, _GlobalClass)
                    _AssignedTo.Load(Me.AssignedToPartyID)
                    If _AssignedTo.PartyID <= 0 Then
                        _AssignedTo.Dispose()
                        _AssignedTo = Nothing
                    End If
                End If
            End If
            Return _AssignedTo
        End Get
        Set(ByVal value As cParty)
            If Not value Is Nothing Then
                Me.AssignedToPartyID = value.PartyID
            Else
                Me.AssignedToPartyID = 0
            End If
            _AssignedTo = value
        End Set
    End Property

    ''' <summary>
    ''' Same lazy pattern for the defendant party, cleared by the DefendantPartyID setter when the
    ''' ID changes.
    ''' </summary>
    Public Overloads Property Defendant() As cParty
        Get
            If _Defendant Is Nothing Then
                If Me.DefendantPartyID > 0 Then
                    _Defendant = New cParty(_DB_, _GlobalClass)
                    _Defendant.Load(Me.DefendantPartyID)
                    If _Defendant.PartyID <= 0 Then
                        _Defendant.Dispose()
                        _Defendant = Nothing
                    End If
                End If
            End If
            Return _Defendant
        End Get
        Set(ByVal Value As cParty)
            If Not Value Is Nothing Then
                Me.DefendantPartyID = Value.PartyID
            Else
                Me.DefendantPartyID = 0
            End If
            _Defendant = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads the process action once when its ID is positive and returns Nothing otherwise.
    ''' </summary>
    Public Overloads ReadOnly Property CaseProcessAction() As cCaseProcessAction
        Get
            If _CaseProcessAction Is Nothing Then
                If Me.CaseProcessActionID > 0 Then
                    _CaseProcessAction = New cCaseProcessAction(_DB_, _GlobalClass)
                    _CaseProcessAction.Load(Me.CaseProcessActionID)
                End If
            End If
            Return _CaseProcessAction
        End Get
    End Property
    ''' <summary>
    ''' Joins the number, the bond type code and the issue date using the default Date-to-string
    ''' conversion of the current culture.
    ''' </summary>
    Public ReadOnly Property DisplayText() As String
        Get
            Return Me.BondNumber & "  " & Me.BondType.BondTypeCode & " Issued: " & Me.DateIssued

        End Get
    End Property

    ''' <summary>
    ''' Loads the post transaction on first read when an ID exists. The setter writes the base ID
    ''' property directly and then replaces the cache with the given object.
    ''' </summary>
    Public Overloads Property PostTransaction() As cTransaction
        Get
            If _PostTransaction Is Nothing AndAlso Me.PostTransactionID > 0 Then
                _PostTransaction = New cTransaction(_DB_, _GlobalClass)
                _PostTransaction.Load(Me.PostTransactionID)
            End If
            Return _PostTransaction
        End Get
        Set(ByVal value As cTransaction)
            If Not value Is Nothing Then
                MyBase.PostTransactionID = value.TransactionID
            Else
                MyBase.PostTransactionID = 0
            End If
            _PostTransaction = value
        End Set
    End Property
    ''' <summary>
    ''' Prefers the charge instance inside the parent case's charge collection, so edits through the
    ''' bond and through the case touch one object. It loads a standalone copy only when the case
    ''' has no such charge.
    ''' </summary>
    Public Overloads Property CaseCharge() As cCaseCharge
        Get
            If _CaseCharge Is Nothing Then
                If Me.CaseChargeID > 0 Then
                    If ParentCase IsNot Nothing AndAlso ParentCase.CaseID > 0 Then
                        _CaseCharge = ParentCase.CaseCharges.Item(Me.CaseChargeID)
                    End If
                    If _CaseCharge Is Nothing Then
                        _CaseCharge = New cCaseCharge(_DB_, _GlobalClass)
                        _CaseCharge.Load(CaseChargeID)
                    End If
                End If
            End If
            Return _CaseCharge
        End Get
        Set(ByVal Value As cCaseCharge)
            If Not Value Is Nothing Then
                MyBase.CaseChargeID = Value.CaseChargeID
            Else
                MyBase.CaseChargeID = 0
            End If
            _CaseCharge = Value
        End Set
    End Property
    ''' <summary>
    ''' Borrows the docket from the parent case's dockets when present. Otherwise it loads its own
    ''' copy and sets disposePostCaseDocket, so Dispose frees only the copy it owns.
    ''' </summary>
    Public Overloads Property PostCaseDocket() As cCaseDocket
        Get
            If _PostCaseDocket Is Nothing Then
                If _PostCaseDocket Is Nothing AndAlso PostCaseDocketID > 0 Then
                    If Me.ParentCase IsNot Nothing AndAlso Me.ParentCase.CaseDockets.Contains(_PostCaseDocketID) Then
                        _PostCaseDocket = Me.ParentCase.CaseDockets.Item(_PostCaseDocketID)
                    Else
                        disposePostCaseDocket = True
                        _PostCaseDocket = New cCaseDocket(_DB_, _GlobalClass)
                        _PostCaseDocket.Load(PostCaseDocketID)
                    End If
                End If
            End If
            Return _PostCaseDocket

        End Get
        Set(ByVal value As cCaseDocket)
            If Not value Is Nothing Then
                MyBase.PostCaseDocketID = value.CaseDocketID
            Else
                MyBase.PostCaseDocketID = 0
            End If
            _PostCaseDocket = value
        End Set
    End Property
    ''' <summary>
    ''' Looks up a check by this bond's number each time it is read; see FindOpenCheck.
    ''' </summary>
    Public ReadOnly Property UnpaidCheckForMyBondNumber() As cCheck
        Get
            Return FindOpenCheck()
        End Get
    End Property
    ''' <summary>
    ''' Loads a check by bond number and keeps it only when its payee name equals DepositorName. A
    ''' non-matching or missing check is disposed, and the caller owns any check returned.
    ''' </summary>
    Private Function FindOpenCheck() As cCheck
        Dim tempcheck As cCheck = Nothing
        Try
            Dim newcheck As New cCheck(_DB_, _GlobalClass)
            newcheck.LoadByBondNumber(Me.BondNumber)
            If newcheck.CheckID > 0 Then
                If Me.DepositorName = newcheck.CheckName Then
                    tempcheck = newcheck
                    'BMSettings.MissingCheckIDInCheckTable.vb creates the link between this field and my new CheckID
                Else
                    newcheck.Dispose()
                    newcheck = Nothing
                End If
            Else
                newcheck.Dispose()
            End If
        Catch ex As Exception
            Throw
        End Try
        Return tempcheck
    End Function
    ''' <summary>
    ''' Picks the fee a bond payment is booked against. Surety bonds use the forfeit fee and cash
    ''' bonds use the post fee, which is how CreateBondPaymentTransaction serves both Post and
    ''' PayEstreature.
    ''' </summary>
    Public ReadOnly Property PayBondFeeID() As Integer
        Get
            Dim lID As Integer = 0
            If SuretyBondBehavior Then 'This is a Surety Bond
                lID = Me.ForfeitBondFeeID

            Else
                lID = Me.PostBondFeeID
            End If
            Return lID
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when the bond type supplies no forfeit fee for this bond.
    ''' </summary>
    Public ReadOnly Property ForfeitBondFeeID() As Integer
        Get
            Dim lID As Integer = 0
            Dim fee As cFee = Nothing

            fee = Me.BondType.ForfeitFee(Me)
            If Not fee Is Nothing Then
                lID = fee.FeeID
                fee = Nothing
            End If

            Return lID

        End Get
    End Property
    ''' <summary>
    ''' Returns 0 when the bond type supplies no post fee; SuretyBondBehavior treats that same case
    ''' as a surety bond.
    ''' </summary>
    Public ReadOnly Property PostBondFeeID() As Integer
        Get
            Dim lID As Integer = 0
            Dim fee As cFee = Nothing

            fee = Me.BondType.PostFee(Me)
            If Not fee Is Nothing Then
                lID = fee.FeeID
                fee = Nothing
            End If

            Return lID

        End Get
    End Property
    ''' <summary>
    ''' Always derived from the bond type; the setter discards the value, so assignments have no
    ''' effect.
    ''' </summary>
    Public Shadows Property PaymentTypeID() As Integer
        Get
            Dim lID As Integer = 0
            Dim pType As cPaymentType = Me.GetPaymentType
            If Not pType Is Nothing Then
                lID = pType.PaymentTypeID
            End If
            Return lID

        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    Private Function GetPaymentType() As cPaymentType
        Return Me.BondType.PaymentType(Me)
    End Function

    ''' <summary>
    ''' Returns 0 when the bond type supplies no check fee for this bond.
    ''' </summary>
    Public ReadOnly Property CheckFeeID() As Integer
        Get
            Dim lID As Integer = 0
            Dim fee As cFee = Nothing

            fee = Me.BondType.CheckFee(Me)
            If Not fee Is Nothing Then
                lID = fee.FeeID
            End If

            Return lID
        End Get
    End Property

    ''' <summary>
    ''' A bond counts as surety exactly when its bond type returns no post fee for it;
    ''' CashBondBehavior is the exact negation. Both need a resolved BondType.
    ''' </summary>
    Public ReadOnly Property SuretyBondBehavior() As Boolean
        Get
            Return Me.BondType.PostFee(Me) Is Nothing
        End Get
    End Property

    Public ReadOnly Property CashBondBehavior() As Boolean
        Get
            Return Not Me.BondType.PostFee(Me) Is Nothing
        End Get
    End Property


    ''' <summary>
    ''' Runs CanPost and returns its messages without posting when any exist. Otherwise it posts,
    ''' registers the bond with its parent case, and optionally prints the receipt. It returns an
    ''' empty string on success, including the case where Post declines because the status is not
    ''' READYTOPOST.
    ''' </summary>
    Public Function PostBond(ByVal postDate As Date, Optional ByVal showReceiptConfirmation As Boolean = True,
                             Optional ByVal receipt As Boolean = True,
                             Optional ByVal paymentType As cTransactionPayment = Nothing) As String
        Dim sb As System.Text.StringBuilder = Me.CanPost
        If sb.Length > 0 Then
            Return sb.ToString
        End If

        ' Only the payment type ID of the passed payment is used; the payment type object itself
        ' is re-fetched from the global cache.
        If Not paymentType Is Nothing AndAlso paymentType.PaymentTypeID > 0 Then
            Post(_GlobalClass.PaymentTypes.Item(paymentType.PaymentTypeID), postDate)
        Else
            Post(Nothing, postDate)
        End If


        'added to try and save the new bond prior to return
        If Me.ParentCase IsNot Nothing Then
            ' A bond already in the case collection gets an ItemAdded notification instead of a
            ' second Add, so the collection still runs its add handling for a saved bond.
            If Not Me.ParentCase.CaseBonds.Contains(Me.CaseBondID) Then
                Me.ParentCase.CaseBonds.Add(Me)
            Else
                Dim itemadded As ItemAddedEventArgs = New ItemAddedEventArgs(Me.ToBaseItem())
                Me.ParentCase.CaseBonds.HandleItemAdded(Me, itemadded)
            End If
        End If

        If Me IsNot Nothing AndAlso Me.PostTransaction IsNot Nothing Then
            ' Only bonds whose post created a transaction (cash bonds) print a receipt. With
            ' showReceiptConfirmation False it prints without asking; otherwise a Windows Forms
            ' Yes/No prompt decides.
            If receipt Then
                If Not showReceiptConfirmation OrElse MessageBox.Show("Print Receipt?", "Print Option", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then Me.PostTransaction.PrintReceipt()
            End If
        End If

        Return String.Empty
    End Function
    ''' <summary>
    ''' A missing forfeit transaction counts as unposted (True). Otherwise it is unposted when the
    ''' cashier date is still the default Date.
    ''' </summary>
    Public Function ForfeitTransactionIsUnposted() As Boolean
        If Me.ForfeitTransactionID <= 0 Then Return True

        Dim lBool As Boolean = False
        Dim tempTrans As New cTransaction(_DB_, Me._GlobalClass)
        tempTrans.Load(Me.ForfeitTransactionID)
        If tempTrans.CashierDate = Nothing Then
            lBool = True
        End If
        tempTrans.Dispose()

        Return lBool
    End Function

    ''' <summary>
    ''' A missing forfeit transaction counts as reversed (True). Otherwise it is reversed when its
    ''' payments total exactly zero.
    ''' </summary>
    Public Function ForfeitTransactionIsReversed() As Boolean
        If Me.ForfeitTransactionID <= 0 Then Return True

        Dim lBool As Boolean = False
        Dim tempTrans As New cTransaction(_DB_, Me._GlobalClass)
        tempTrans.Load(Me.ForfeitTransactionID)
        If tempTrans.TransactionPayments.TotalPayments = 0D Then
            lBool = True
        End If
        tempTrans.Dispose()

        Return lBool
    End Function
    ''' <summary>
    ''' Returns the default Date when there is no forfeit transaction; otherwise it loads the
    ''' transaction briefly to read its cashier date.
    ''' </summary>
    Public Function ForfeitTransactionCashierDate() As Date
        If Me.ForfeitTransactionID <= 0 Then Return Nothing

        Dim lBool As Boolean = False
        Dim tempDate As Date = Nothing
        Dim tempTrans As New cTransaction(_DB_, Me._GlobalClass)
        tempTrans.Load(Me.ForfeitTransactionID)
        tempDate = tempTrans.CashierDate
        tempTrans.Dispose()

        Return tempDate
    End Function

    ''' <summary>
    ''' False when there are no checks. Otherwise it is True only if every check has a non-zero
    ''' CheckNumber; for example, checks numbered 1001 and 0 give False.
    ''' </summary>
    Public Function ChecksArePaid() As Boolean
        Dim lbool As Boolean = False
        If Me.Checks.Count > 0 Then
            lbool = True
            For Each check As cCheck In Checks
                If check.CheckNumber = 0 Then
                    lbool = False
                End If
            Next
        End If
        Return lbool
    End Function


    ''' <summary>
    ''' Loads the checks for the current CaseBondID and parents them to this bond, so the call must
    ''' come after the bond has its ID.
    ''' </summary>
    Private Sub LoadChecks()
        _Checks = New cChecks(_DB_, _GlobalClass)
        _Checks.LoadByCaseBondID(Me.CaseBondID)
        _Checks.ParentItem = Me
    End Sub

    ''' <summary>
    ''' Disposes each loaded check, then clears the cache so the next Checks read reloads.
    ''' </summary>
    Public Sub UnloadChecks()
        If Not _Checks Is Nothing Then
            For Each item As cCheck In Checks
                item.Dispose()
            Next
        End If
        _Checks = Nothing
    End Sub

    ''' <summary>
    ''' Builds the payments collection from the database for this bond; unsaved bonds get nothing.
    ''' </summary>
    Public Sub LoadTransactionPayments()
        If Me.CaseBondID <= 0 Then Return

        _TransactionPayments = New cTransactionPayments(_DB_, _GlobalClass)
        _TransactionPayments.LoadByCaseBondID(Me.CaseBondID)
        _TransactionPayments.ParentItem = Me
    End Sub

    ''' <summary>
    ''' Reads through the TransactionPayments property, so a collection not yet loaded is loaded
    ''' from the database just to be disposed.
    ''' </summary>
    Public Sub DisposeTransactionPayments()
        For Each tp As cTransactionPayment In Me.TransactionPayments
            tp.Dispose()
        Next
        _TransactionPayments.Dispose()
        _TransactionPayments = Nothing
    End Sub

    ''' <summary>
    ''' Counts BondNumberSiblings, optionally only those in other cases. For example, siblings in
    ''' cases 5, 5 and 7 with this bond in case 5 give 3, or 1 with the flag.
    ''' </summary>
    Public Function BondNumberSiblingCount(Optional ByVal pbNotInThisCase As Boolean = False) As Integer
        Dim count As Integer = 0
        For Each sib As cCaseBond In BondNumberSiblings
            If pbNotInThisCase Then
                If Not sib.CaseID = Me.CaseID Then
                    count += 1
                End If
            Else
                count += 1
            End If
        Next

        Return count
    End Function

    ''' <summary>
    ''' Moves this bond, its charge and its post docket onto pcCase. It makes sure the defendant is
    ''' a DEF party on that case, saves each moved record, and finally saves the bond with the new
    ''' CaseID.
    ''' </summary>
    Public Sub MergeWithNewCase(ByRef pcCase As cCase)
        ' Pass in existing case if party and case charge already exist in this case.
        ' Account for the case the new defendant can't be found.

        If Me.DefendantPartyID > 0 AndAlso Not pcCase.CaseParties.ContainsPartyIDCasePartyType(Me.DefendantPartyID, "DEF") Then
            Dim cCaseParty As cCaseParty = pcCase.CaseParties.CreateNew("DEF")
            cCaseParty.PartyID = Me.DefendantPartyID
            cCaseParty.Save()
        End If
        If Me.CaseCharge IsNot Nothing Then
            ' The initial status is blank while AddCharge runs and set to "F" only afterwards, so
            ' AddCharge sees the charge without an initial status.
            Me.CaseCharge.InitialChargeStatus = String.Empty
            pcCase.CaseCharges.AddCharge(Me.CaseCharge)  ' this will add the consolidated charge to the new case.
            Me.CaseCharge.CaseID = pcCase.CaseID
            Me.CaseCharge.InitialChargeStatus = "F"
            ' Arrest agency, date and arresting case number are copied from the target case, so
            ' the moved charge matches the case it joins.
            Me.CaseCharge.ArrestingAgencyID = pcCase.AgencyID

            Me.CaseCharge.ArrestDate = pcCase.ArrestDate
            Me.CaseCharge.ArrestingCaseNumber = pcCase.ArrestingCaseNumber

            Me.CaseCharge.Save()

            ' When the initial statute needs a citation, the citation is linked to the case's
            ' matching auto docket, if one is found.
            If Me.CaseCharge.InitialStatute.CitationRequired Then
                Dim autodocket As cCaseDocket = pcCase.CaseDockets.FindAutoDocket(Me.CaseCharge.Citation.ToBaseItem)
                If autodocket IsNot Nothing Then
                    Me.CaseCharge.Citation.CaseDocketID = autodocket.CaseDocketID
                    Me.CaseCharge.Citation.Save()
                End If
            End If
        End If
        If Me.PostCaseDocket IsNot Nothing Then
            pcCase.CaseDockets.Add(Me.PostCaseDocket)
            Me.PostCaseDocket.CaseID = pcCase.CaseID
            Me.PostCaseDocket.Save()
        End If
        ' The bond joins the case collection before CaseID changes. The CaseID change then runs
        ' HandlePropertyChanged, which points the post docket at the case again.
        pcCase.CaseBonds.Add(Me)

        Me.CaseID = pcCase.CaseID
        Me.Save()
    End Sub

    ''' <summary>
    ''' Attaches this bond to an existing case. A different piCaseChargeID replaces the bond's own
    ''' charge, which is deleted. The same ID moves the bond's charge into the case. The post
    ''' docket's text is then re-parsed with the bond as owner.
    ''' </summary>
    Public Sub MergeWithExistingCase(ByRef pcCase As cCase, ByVal piCaseChargeID As Integer)
        ' Pass in existing case if party and case charge already exist in this case.
        ' Account for the case the new defendant can't be found.

        If piCaseChargeID > 0 Then
            If piCaseChargeID <> CaseChargeID Then
                If Me.CaseCharge IsNot Nothing Then
                    ' The bond's own charge record is deleted only when the caller picks a
                    ' different charge already on the case.
                    Me.CaseCharge.Delete(True)
                End If
                Me.CaseCharge = Nothing
                ' CaseCharge = Nothing has just zeroed the ID; the new ID goes through the
                ' override, so the next CaseCharge read loads the chosen charge from the case.
                Me.CaseChargeID = piCaseChargeID
            Else
                Me.CaseCharge.CaseID = pcCase.CaseID
                ' The charge is added only when the case has no charge with the same initial
                ' statute (ContainsCharge <= 0).
                If pcCase.CaseCharges.ContainsCharge(Me.CaseCharge.InitialStatuteID) <= 0 Then
                    pcCase.CaseCharges.Add(Me.CaseCharge)
                    Me.CaseCharge.Save()
                End If
            End If
        End If

        ' Account for the case where a name cannot be determined at the bond window prior to issuance.
        If (Me.DefendantName.Length = 0 AndAlso pcCase.FirstDefendantID > 0) Or (Me.DefendantPartyID = 0 AndAlso pcCase.FirstDefendantID > 0) Then
            Me.DefendantPartyID = pcCase.FirstDefendantID
        End If

        Me.CaseID = pcCase.CaseID

        ' The docket is saved with the new case ID before the bond save, and it is added to the
        ' case collection afterwards if it is not there.
        If Me.PostCaseDocketID > 0 Then
            Me.PostCaseDocket.CaseID = pcCase.CaseID
            Me.PostCaseDocket.Save()
        End If
        Me.Save()

        If Me.PostCaseDocketID > 0 AndAlso Not pcCase.CaseDockets.Contains(Me.PostCaseDocket.CaseDocketID) Then
            pcCase.CaseDockets.Add(Me.PostCaseDocket)
        End If
        If Not pcCase.CaseBonds.Contains(Me.CaseBondID) Then pcCase.CaseBonds.Add(Me)
        If Me.PostCaseDocket IsNot Nothing AndAlso Me.PostCaseDocket.DocketCodeObject IsNot Nothing Then
            ' Re-runs the docket code's template with this bond as owner, so text built before the
            ' merge reflects the new case's values.
            Using parser As New FENRIZAParser(False, False)
                parser.Text = Me.PostCaseDocket.DocketCodeObject.DocketText
                parser.OwnerObject = Me
                Me.PostCaseDocket.DocketText = parser.Run(False, True)
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Works out the earliest release date. Only surety bonds with a charge that are not
    ''' ESTREATUREUNPAID and not in custody take the date from the charge. Every other path returns
    ''' the server's current time and leaves sfieldname and sphase as passed in.
    ''' </summary>
    Public Function GetReleaseDate(ByVal bInCustody As Boolean, ByRef sfieldname As String, ByRef sphase As String) As Date
        Dim dt As Date = Nothing
        If Me.SuretyBondBehavior Then
            If Not Me.CaseCharge Is Nothing Then
                ' Compares by reference with the cached ESTREATUREUNPAID status object, as
                ' CurrentBondStatus hands back the shared instance.
                If Me.CurrentBondStatus IsNot _GlobalClass.BondStatuses.GetByBondStatus("ESTREATUREUNPAID") AndAlso bInCustody = False Then

                    ' Phase "P" uses the prosecutor's final decision. Phase "C" looks up the court
                    ' action taken and uses the sentence date when its key is "requiresentence"
                    ' (case-insensitive), otherwise the court decision date.
                    If Me.CaseCharge.ChargePhase = "P" Then
                        dt = Me.CaseCharge.ProsecutorFinalDecisionDate
                        sfieldname = "ProsecutorFinalDecisionDate"
                        sphase = "prosecutor"
                    ElseIf Me.CaseCharge.ChargePhase = "C" Then
                        Dim lCUL As cLookup = _GlobalClass.Lookups.GetByCodeLookupGroup(Me.CaseCharge.CourtActionTaken, "CourtActionTaken")
                        If lCUL IsNot Nothing Then
                            If String.Compare(lCUL.LookupKey, "requiresentence", True) <> 0 Then
                                dt = Me.CaseCharge.CourtDecisionDate
                                sfieldname = "CourtDecisionDate"
                                sphase = "court"
                            Else
                                dt = Me.CaseCharge.SentenceImposedDate
                                sfieldname = "SentenceImposedDate"
                                sphase = "court"
                            End If
                        Else
                            ' An unknown court action code falls back to the current time without
                            ' setting the out parameters.
                            dt = _DB.GetCurrentDateTime
                        End If
                    Else
                        dt = _DB.GetCurrentDateTime
                    End If
                Else
                    dt = _DB.GetCurrentDateTime
                End If
            Else
                dt = _DB.GetCurrentDateTime
            End If
        Else
            dt = _DB.GetCurrentDateTime    ' case bond release date can be immediate
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Adds an unsaved related-bond row linking this bond to another case and charge; saving is
    ''' left to the caller.
    ''' </summary>
    Public Sub AddRelatedCaseBond(ByVal caseID As Integer, ByVal caseChargeID As Integer)
        With Me.RelatedCaseBonds.CreateNew
            .CaseBondID = Me.CaseBondID
            .CaseID = caseID
            .CaseChargeID = caseChargeID
        End With
    End Sub

    ''' <summary>
    ''' Projects each related-bond row into a freshly loaded case. The query is deferred, so every
    ''' enumeration loads every case again; GetFeesToPay enumerates it several times.
    ''' </summary>
    Public ReadOnly Property RelatedCases() As IEnumerable(Of cCase)
        Get
            Dim lGlobal As cGlobal = Me.GlobalClass
            Return Me.RelatedCaseBonds.Select(Function(x As cRelatedCaseBond)
                                                  Dim relatedCase As New cCase(Me._DB, lGlobal)
                                                  relatedCase.Load(x.CaseID)
                                                  Return relatedCase
                                              End Function)
        End Get
    End Property

    ''' <summary>
    ''' Lists the case fees this bond may pay, lowest payment priority first, for bond types used
    ''' for fees and fines. Fees come from the parent case and related cases, and blanket bonds add
    ''' fees from sibling cases. The list is empty when there is no parent case or the type is not
    ''' used for fees.
    ''' </summary>
    Public Function GetFeesToPay() As List(Of cCaseFee)
        Dim SortedFees As New List(Of cCaseFee)
        If Me.ParentCase Is Nothing Then Return SortedFees

        If Me.BondType.UseForFeesFines Then
            '
            ' Get fees based on payment priority and feepaymentorder
            '
            Dim minPriority As Integer = 100
            Dim maxPriority As Integer = 0
            Dim Priority As Integer = 0
            Dim relatedFees As IEnumerable(Of cCaseFee) = Me.RelatedCases.SelectMany(Function(x) x.CaseFees.AsEnumerable())
            ' Union drops repeats by default equality, so the same fee instance reached through
            ' both the case and a related case is listed once.
            For Each fee As cCaseFee In Me.ParentCase.CaseFees.Union(relatedFees)
                Priority = _GlobalClass.Fees(fee.FeeID).FeePaymentPriority

                If Priority > maxPriority Then
                    maxPriority = Priority
                End If
                If Priority < minPriority Then
                    minPriority = Priority
                End If
            Next
            ' Every integer priority in the range is tried, and each pass rescans all fees, so
            ' within one priority the fees keep their collection order.
            For iFilter = minPriority To maxPriority
                For Each fee As cCaseFee In Me.ParentCase.CaseFees.Union(relatedFees)
                    If _GlobalClass.Fees(fee.FeeID).FeePaymentPriority = iFilter AndAlso fee.Assessed Then
                        ' Restitution fees are measured by their restitution outstanding amount
                        ' and others by the plain outstanding amount. In both cases the BOND
                        ' payment type must be allowed to pay the fee.
                        If CDecFromObj(If(_GlobalClass.CourtTypes.IsRestitutionFee(fee.FeeID), fee.RestitutionAmountOutstanding, fee.AmountOutstanding)) > 0D AndAlso _GlobalClass.PaymentTypes.GetByPaymentType("BOND").CanPayFee(fee.Fee) Then
                            ' With the cashier-restitution-alone setting, restitution fees are
                            ' left out unless the payment method is pay-all.
                            If _GlobalClass.Settings.CashierRestitutionAlone AndAlso _GlobalClass.CourtTypes.IsRestitutionFee(fee.FeeID) AndAlso _GlobalClass.Settings.PaymentMethod <> BMSettings.PaymentMethodOption.PayAll Then
                                Continue For
                            End If
                            ' Before every charge is disposed, a fee is listed only if both the
                            ' court type and the fee allow payment prior to disposition.
                            If Not Me.ParentCase.AllChargesDisposed Then
                                If Me.ParentCase.CourtType.AllowPaymentsPriorToDisposition AndAlso fee.Fee.AllowPaymentPriorToDisposition Then
                                    SortedFees.Add(fee)
                                End If
                            Else
                                SortedFees.Add(fee)
                            End If
                        End If
                    End If
                Next
            Next

            Dim BondNumbers As New List(Of Integer)
            If Me.Blanket Then
                ' Blanket bonds repeat the same priority scan for each sibling's case, using the
                ' plain outstanding amount for all fees.
                For Each bond As cCaseBond In Me.BondNumberSiblings 'in this bond number and in this case only one case is involved      
                    If bond.ParentCase IsNot Nothing Then
                        minPriority = 100
                        maxPriority = 0
                        For Each fee As cCaseFee In bond.ParentCase.CaseFees
                            Priority = _GlobalClass.Fees(fee.FeeID).FeePaymentPriority

                            If Priority > maxPriority Then
                                maxPriority = Priority
                            End If
                            If Priority < minPriority Then
                                minPriority = Priority
                            End If
                        Next
                        For iFilter = minPriority To maxPriority
                            For Each fee As cCaseFee In bond.ParentCase.CaseFees
                                If _GlobalClass.Fees(fee.FeeID).FeePaymentPriority = iFilter AndAlso fee.Assessed Then
                                    If fee.AmountOutstanding > 0 AndAlso _GlobalClass.PaymentTypes.GetByPaymentType("BOND").CanPayFee(fee.Fee) Then
                                        If _GlobalClass.Settings.CashierRestitutionAlone AndAlso _GlobalClass.CourtTypes.IsRestitutionFee(fee.FeeID) AndAlso _GlobalClass.Settings.PaymentMethod <> BMSettings.PaymentMethodOption.PayAll Then
                                            Continue For
                                        End If
                                        If Not bond.ParentCase.AllChargesDisposed Then
                                            If bond.ParentCase.CourtType.AllowPaymentsPriorToDisposition AndAlso fee.Fee.AllowPaymentPriorToDisposition Then
                                                SortedFees.Add(fee)
                                            End If
                                        Else
                                            SortedFees.Add(fee)
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    End If
                Next
            End If
        End If

        Return SortedFees
    End Function


    ''' <summary>
    ''' Spends BondAmountAvailable across the given fees in order and builds one transaction. When
    ''' anything is paid, it posts the transaction, records it on the action taken, renders a
    ''' receipt PDF and attaches it to RECEIPT dockets in the bond's case and in each other case
    ''' whose fees were touched.
    ''' </summary>
    Public Sub PayFees(ByVal pcFees As Collections.ObjectModel.Collection(Of cCaseFee),
                       ByVal pCBAT As cCaseBondActionTaken)

        Dim tempTrans As New cTransaction(_DB_, _GlobalClass)
        Dim tempDetail As cTransactionDetail = Nothing
        Dim bondamountmoneyleft As Decimal = Me.BondAmountAvailable
        Dim totalPaidFromBond As Decimal = 0D
        Dim casesToPrintReceiptsIn As New List(Of Integer)

        ' Only assessed fees are processed; each one adds its case to the receipt list.
        For Each idx As cCaseFee In pcFees
            If idx.Assessed Then
                If bondamountmoneyleft > 0D Then
                    Dim ofee As Decimal = 0D
                    Dim isrestitutionfee As Boolean = False
                    ' Restitution fees are paid toward their restitution outstanding amount and
                    ' use the fee's restitution detail as source; other fees use this bond.
                    If _GlobalClass.CourtTypes.IsRestitutionFee(idx.FeeID) Then
                        ofee = idx.RestitutionAmountOutstanding
                        isrestitutionfee = True
                    Else
                        ofee = idx.AmountOutstanding
                    End If

                    ' When the remaining money exceeds the fee, the fee is paid in full; otherwise
                    ' the remainder is used up. For example, with 100 available and fees of 60 and
                    ' 70, the first gets 60 and the second 40. With exactly 60 left for a 60 fee,
                    ' the else branch pays 60 and leaves 0.
                    If bondamountmoneyleft > ofee Then
                        totalPaidFromBond += ofee


                        If isrestitutionfee Then
                            tempTrans.AddCaseFeeDetail(ofee, idx, eEntryType.NORMAL, idx.RestitutionDetail, 0, "", 0, Nothing)
                        Else
                            tempTrans.AddCaseFeeDetail(ofee, idx, eEntryType.NORMAL, Me, 0, "", 0, Nothing)
                        End If
                        bondamountmoneyleft -= ofee
                    Else
                        totalPaidFromBond += bondamountmoneyleft
                        If isrestitutionfee Then
                            tempTrans.AddCaseFeeDetail(bondamountmoneyleft, idx, eEntryType.NORMAL, idx.RestitutionDetail, 0, "", 0, Nothing)
                        Else
                            tempTrans.AddCaseFeeDetail(bondamountmoneyleft, idx, eEntryType.NORMAL, Me, 0, "", 0, Nothing)
                        End If
                        bondamountmoneyleft = 0D
                    End If
                Else
                    ' Fees reached after the money runs out still get a zero-amount detail on the
                    ' transaction.
                    tempTrans.AddCaseFeeDetail(0D, idx, eEntryType.NORMAL, Me, 0, "", 0, Nothing)
                End If
                If Not casesToPrintReceiptsIn.Contains(idx.CaseID) Then casesToPrintReceiptsIn.Add(idx.CaseID)
            End If
        Next


        If totalPaidFromBond > 0D Then

            ' Adds one detail on the bond's post fee for the total paid and pays it by a BOND
            ' transfer, which funds the case-fee details above.
            tempDetail = tempTrans.AddFeeDetail(Me.BondType.PostFee(Me), 1, totalPaidFromBond, eEntryType.NORMAL, Me, 0, "")
            'now create new detail for fee from bond and apply payment from it

            tempTrans.AddTransfer(tempDetail, _GlobalClass.PaymentTypes.GetByPaymentType("BOND"), "Payment From Bond # " & Me.BondNumber, Me)
            ' Posting happens before the depositor's name and address are stamped; the following
            ' Save stores them.
            tempTrans.Post(Nothing)
            With tempTrans
                .TransactionName = Me.DepositorName
                .Address1 = Me.DepositorAddress1
                .Address2 = Me.DepositorAddress2
                .City = Me.DepositorCity
                .State = Me.DepositorState
                .Zip = Me.DepositorZip
                .Save()
            End With
            If Not pCBAT Is Nothing Then
                pCBAT.AddTransaction(tempTrans, "Pay Fees", Nothing)
            End If


            ' The receipt is rendered from the "Receipt" query filled from this transaction's
            ' fields.
            Dim query As cQuery = _GlobalClass.Queries.GetQueryByKey("Receipt")
            query.LoadQueryFieldsFromItem(tempTrans.ToBaseItem(), "", True)
            Dim repor As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim report As String = _GlobalClass.Settings.DefaultReportPath & query.QueryKey & ".rpt"
            Dim i As Integer = 0
            Dim repLoaded As Boolean = False
            Dim ex As Exception = Nothing

            ' Loading the report file is tried up to 10 times. If all attempts fail, the last
            ' error is rethrown inside an ApplicationException naming the report path, after the
            ' transaction has already been posted.
            While i < 10 AndAlso repLoaded = False
                Try
                    i += 1
                    repor.Load(report, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                    repLoaded = True
                Catch ex0 As Exception
                    ex = ex0
                End Try
            End While
            If repLoaded = False Then
                Throw New ApplicationException("Failure Loading Report: """ & report & """ for " & query.Description & " - " & ex.Message, ex)
            End If
            Dim ds As DataSet = query.RunQuery(Nothing, Nothing)
            cGlobal.SetImageBlobsInDataSet(ds)
            repor.SetDataSource(ds.Tables(0))
            repor.Refresh()
            Dim report_file As Stream = Nothing
            ' Crystal Reports exports the receipt as a PDF stream, which is then attached to the
            ' dockets.
            report_file = repor.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)


            ' Parent-case docket text, for example "PAYMENT $100.00 RECEIPT #555 FROM CASH BOND
            ' #B12"; "0.00" always shows two decimals.
            Dim newPostcasedocket As cCaseDocket = Me.ParentCase.CaseDockets.CreateNew
            With newPostcasedocket
                .DocketCodeID = _GlobalClass.DocketCodes.GetByDocketCode("RECEIPT").DocketCodeID
                .DocketDate = _GlobalClass.Database.GetCurrentDateTime
                .DocketText = String.Format("PAYMENT ${0} RECEIPT #{1} FROM CASH BOND #{2}", totalPaidFromBond.ToString("0.00"), tempTrans.ReceiptNumber, Me.BondNumber)
                .CaseID = Me.ParentCase.CaseID
                .SourceTableName = "tblTransaction"
                .SourceTableID = tempTrans.TransactionID
                .Save()
            End With
            If Not report_file Is Nothing Then
                ' The stream is rewound before each attachment, so every copy reads the whole PDF.
                report_file.Position = 0
                newPostcasedocket.Documents.AddPDFStream(report_file, 1, True)
                newPostcasedocket.Documents.Save()
                If casesToPrintReceiptsIn.Count > 0 Then

                    For Each x As Integer In casesToPrintReceiptsIn
                        ' Case ID 0 and the bond's own case are skipped, since the own case
                        ' already has its docket.
                        If x = 0 OrElse x = CaseID Then Continue For

                        ' Each other case is opened through the global cache and closed in
                        ' Finally, even when the docket save fails.
                        Dim tempcase As cCase = _GlobalClass.OpenGlobalCase(x)
                        Try
                            Dim helpercasedocket As cCaseDocket = tempcase.CaseDockets.CreateNew
                            With helpercasedocket
                                .DocketCodeID = newPostcasedocket.DocketCodeID
                                .DocketDate = newPostcasedocket.DocketDate
                                .DocketText = newPostcasedocket.DocketText
                                .CaseID = x
                                .Save()
                                report_file.Position = 0
                                .Documents.AddPDFStream(report_file, 1, True)
                                .Documents.Save()
                            End With
                        Finally
                            _GlobalClass.CloseGlobalCase(tempcase, False)
                        End Try

                    Next
                End If

                report_file.Dispose()
                newPostcasedocket = Nothing
                repor.Dispose()
                repor = Nothing
                query = Nothing
            End If

        Else
            ' Nothing was paid, so the unposted transaction is disposed and no receipt or docket
            ' is created.
            tempTrans.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Pays fees through a prepared master-financial allocation (cMF) instead of a fee list. The
    ''' payment is the sum of cMF's global payments; when positive, the allocation is posted, a
    ''' receipt PDF is rendered and attached to dockets in the bond's case and in every other case
    ''' in cMF. It returns the transaction, or Nothing when there was no payment.
    ''' </summary>
    Public Function PayFees2(ByVal pdisbursementmanager As cDisbursementManager, ByVal pCBAT As cCaseBondActionTaken, ByVal pcMF As cMasterFinancial) As cTransaction
        Dim tempTrans As New cTransaction(_DB_, _GlobalClass)
        Dim tempDetail As cTransactionDetail = Nothing
        Dim bondamountmoneyleft As Decimal = Me.BondAmountAvailable - Me.AmountOfPendingChecks
        Dim totalPaidFromBond As Decimal = 0D
        ' The amount paid from the bond is exactly the total of cMF's global payments, not
        ' BondAmountAvailable.
        Dim paymentOnMasterFinancial As Decimal = pcMF.GlobalPayments.Sum(Function(x) x.PaymentAmount)
        Dim casesToPrintReceiptsIn As New List(Of Integer)

        Try
            ' Every case in the master financial receives a receipt copy, not only cases whose
            ' fees were paid.
            For Each casefin As cCaseMasterFinancial In pcMF
                If casefin.CaseID > 0 AndAlso Not casesToPrintReceiptsIn.Contains(casefin.CaseID) Then casesToPrintReceiptsIn.Add(casefin.CaseID)
            Next

            If paymentOnMasterFinancial > 0D Then
                ' PostCMF turns cMF's allocations into the transaction's details and payments.
                tempTrans.PostCMF(pcMF)
                With tempTrans
                    .TransactionName = Me.DepositorName
                    .Address1 = Me.DepositorAddress1
                    .Address2 = Me.DepositorAddress2
                    .City = Me.DepositorCity
                    .State = Me.DepositorState
                    .Zip = Me.DepositorZip
                    ' The transaction takes the payment plan of the first detail that actually
                    ' paid a fee on a plan; later details are not looked at.
                    For Each tdetail As cTransactionDetail In .TransactionDetails
                        If tdetail.CaseFeeID > 0 AndAlso tdetail.CaseFee IsNot Nothing AndAlso tdetail.CaseFee.PaymentPlanID > 0 AndAlso tdetail.AmountPaid > 0D Then
                            .PaymentPlanID = tdetail.CaseFee.PaymentPlanID
                            Exit For
                        End If
                    Next

                    .Save()
                End With


                If Not pCBAT Is Nothing Then
                    pCBAT.AddTransaction(tempTrans, "Pay Fees", Nothing)
                End If


                Dim query As cQuery = _GlobalClass.Queries.GetQueryByKey("Receipt")
                query.LoadQueryFieldsFromItem(tempTrans.ToBaseItem(), "", True)
                Dim repor As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                Dim report As String = _GlobalClass.Settings.DefaultReportPath & query.QueryKey & ".rpt"
                Dim i As Integer = 0
                Dim repLoaded As Boolean = False
                Dim ex As Exception = Nothing

                While i < 10 AndAlso repLoaded = False
                    Try
                        i += 1
                        repor.Load(report, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                        repLoaded = True
                    Catch ex0 As Exception
                        ex = ex0
                    End Try
                End While
                If repLoaded = False Then
                    Throw New ApplicationException("Failure Loading Report: """ & report & """ for " & query.Description & " - " & ex.Message, ex)
                End If
                Dim ds As DataSet = query.RunQuery(Nothing, Nothing)
                cGlobal.SetImageBlobsInDataSet(ds)
                repor.SetDataSource(ds.Tables(0))
                repor.Refresh()
                Dim report_file As Stream = Nothing
                report_file = repor.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat)


                Dim newPostcasedocket As cCaseDocket = Nothing

                Dim lcourtID As Integer = _GlobalClass.DocketCodes.GetByDocketCode("RECEIPT").DocketCodeID
                Dim lactiondate As Date = _GlobalClass.Database.GetCurrentDateTime
                ' The docket text uses the master-financial payment total, for example "PAYMENT
                ' $250.00 RECEIPT #77 FROM CASH BOND #B12".
                Dim ldocketText As String = String.Format("PAYMENT ${0} RECEIPT #{1} FROM CASH BOND #{2}", paymentOnMasterFinancial.ToString("0.00"), tempTrans.ReceiptNumber, Me.BondNumber)

                ' A bond without a case gets no own-case docket; the receipt then goes only to the
                ' other cases listed.
                If Me.CaseID > 0 Then
                    newPostcasedocket = Me.ParentCase.CaseDockets.CreateNew
                    With newPostcasedocket
                        .DocketCodeID = lcourtID
                        .DocketDate = lactiondate
                        .DocketText = ldocketText
                        .CaseID = Me.ParentCase.CaseID
                        .SourceTableName = "tblTransaction"
                        .SourceTableID = tempTrans.TransactionID
                        .Save()
                    End With
                End If

                If Not report_file Is Nothing Then
                    report_file.Position = 0

                    ' The third AddPDFStream argument for the own-case docket is True only when
                    ' cMF listed no cases; copies in other cases always pass False.
                    Dim issinglecaseinmf As Boolean = casesToPrintReceiptsIn.Count = 0
                    'copy the rec to the parent case if any
                    If Not newPostcasedocket Is Nothing Then
                        newPostcasedocket.Documents.AddPDFStream(report_file, 1, issinglecaseinmf)
                        newPostcasedocket.Documents.Save()
                    End If

                    If casesToPrintReceiptsIn.Count > 0 Then
                        Dim tempcase As cCase = Nothing
                        Dim helpercasedocket As cCaseDocket = Nothing
                        For Each x As Integer In casesToPrintReceiptsIn
                            If x = 0 OrElse x = Me.CaseID Then Continue For

                            tempcase = _GlobalClass.OpenGlobalCase(x)
                            Try
                                helpercasedocket = tempcase.CaseDockets.CreateNew
                                With helpercasedocket
                                    .DocketCodeID = lcourtID
                                    .DocketDate = lactiondate
                                    .DocketText = ldocketText
                                    .CaseID = x
                                    .SourceTableName = "tblTransaction"
                                    .SourceTableID = tempTrans.TransactionID
                                    .Save()
                                    ' The stream is rewound for each copy, but only while it is
                                    ' still readable.
                                    If report_file.CanRead Then
                                        report_file.Position = 0

                                        .Documents.AddPDFStream(report_file, 1, False)
                                        .Documents.Save()
                                    End If
                                    .SetDocketIcon()
                                End With
                            Finally
                                _GlobalClass.CloseGlobalCase(tempcase, False)
                            End Try


                        Next
                    End If

                    report_file.Dispose()
                    report_file = Nothing

                    newPostcasedocket = Nothing
                    repor.Dispose()
                    repor = Nothing
                    query = Nothing
                End If

            Else
                tempTrans.Dispose()
                tempTrans = Nothing
            End If
        Catch ex2 As Exception
            Throw ex2
        Finally

        End Try

        Return tempTrans
    End Function
    ''' <summary>
    ''' Removes an unposted forfeit transaction completely instead of reversing it, then clears the
    ''' ID. The bond itself is not saved here; UndoPayEstreature saves it afterwards.
    ''' </summary>
    Private Sub DeleteForfeitTransaction()
        'I don't want to save this transaction at all so the method below will
        'undo the transaction and its details.
        If Me.ForfeitTransactionID <= 0 Then Return

        Dim tempTrans As cTransaction
        tempTrans = New cTransaction(_DB_, _GlobalClass)
        tempTrans.Load(Me.ForfeitTransactionID)
        tempTrans.Delete(True)
        tempTrans.Dispose()

        Me.ForfeitTransactionID = 0
    End Sub

    ''' <summary>
    ''' Books a cash-bond forfeiture in one posted transaction. A post-fee detail for the full
    ''' BondAmount is paid by a BOND transfer, and a REVERSE detail on the forfeit fee carries the
    ''' same amount. For a 500 bond, both entries are 500.
    ''' </summary>
    Public Function CreateForfeitCashBondTransaction() As cTransaction
        Dim tempTrans As New cTransaction(_DB_, _GlobalClass)
        Dim tempDetail As cTransactionDetail = Nothing
        Dim fee As cFee = Me._GlobalClass.Fees(Me.BondType.PostFee(Me).FeeID)
        tempDetail = tempTrans.AddFeeDetail(fee, 1, Me.BondAmount, eEntryType.NORMAL, Me, 0, "")
        tempTrans.AddTransfer(tempDetail, _GlobalClass.PaymentTypes.GetByPaymentType("BOND"), "Forfeiture of bond # " & Me.BondNumber, Me)
        fee = Me._GlobalClass.Fees(Me.BondType.ForfeitFee(Me).FeeID)
        tempTrans.AddFeeDetail(fee, 1, Me.BondAmount, eEntryType.REVERSE, Me, 0, "")
        tempTrans.TransactionName = Me.DepositorName
        tempTrans.Address1 = Me.DepositorAddress1
        tempTrans.Address2 = Me.DepositorAddress2
        tempTrans.City = Me.DepositorCity
        tempTrans.State = Me.DepositorState
        tempTrans.Zip = Me.DepositorZip
        ' Posting stamps the cashier date and user, which Forfeit copies onto the bond.
        tempTrans.Post(Nothing)

        Return tempTrans
    End Function

    ''' <summary>
    ''' Moves part of a bond to the reclaim fee. A forfeit-fee detail for the full BondAmount is
    ''' paid by a BOND transfer, and a REVERSE detail on the reclaim fee is added for pamount. The
    ''' transaction is posted and recorded on the action taken when given.
    ''' </summary>
    Public Function CreateReclaimTransaction(ByVal pamount As Decimal, pCBAT As cCaseBondActionTaken) As cTransaction
        Dim tempTrans As New cTransaction(_DB_, _GlobalClass)
        Dim tempDetail As cTransactionDetail = Nothing
        Dim fee As cFee = Me._GlobalClass.Fees(Me.BondType.ForfeitFee(Me).FeeID)
        tempDetail = tempTrans.AddFeeDetail(fee, 1, Me.BondAmount, eEntryType.NORMAL, Me, 0, "")
        ' The reference reads like "Reclaim 1,234.00 of bond # B12", with "N" formatting per the
        ' current culture.
        tempTrans.AddTransfer(tempDetail, _GlobalClass.PaymentTypes.GetByPaymentType("BOND"), String.Format("Reclaim {0} of bond # {1}", Format(pamount, "N"), Me.BondNumber), Me)
        fee = Me._GlobalClass.Fees(Me.BondType.ReclaimFee(Me).FeeID)

        tempTrans.AddFeeDetail(fee, 1, pamount, eEntryType.REVERSE, Me, 0, "")
        tempTrans.TransactionName = Me.DepositorName
        tempTrans.Address1 = Me.DepositorAddress1
        tempTrans.Address2 = Me.DepositorAddress2
        tempTrans.City = Me.DepositorCity
        tempTrans.State = Me.DepositorState
        tempTrans.Zip = Me.DepositorZip


        tempTrans.Post(Nothing)
        If Not pCBAT Is Nothing Then
            pCBAT.AddTransaction(tempTrans, "Claim remaining funds for county", Nothing)
        End If
        Return tempTrans

    End Function
    ''' <summary>
    ''' Builds a refund transaction with one post-fee detail for BondAmountAvailable, described with
    ''' the bond number and, when a charge exists, its statute description. It is saved with NOTSET
    ''' status, not posted.
    ''' </summary>
    Public Function CreateRefundCaseBondTransaction() As cTransaction
        Dim tempTrans As New cTransaction(_DB_, _GlobalClass)
        Dim sb As New StringBuilder
        sb.Append("Release of Bond # " & Me.BondNumber)
        If Me.CaseCharge IsNot Nothing Then sb.Append(" Charge " & Me.CaseCharge.CurrentPhaseStatuteDescription)
        tempTrans.AddFeeDetail(Me.BondType.PostFee(Me), 1, Me.BondAmountAvailable, eEntryType.NORMAL, Me, 0, sb.ToString)
        With tempTrans
            .TransactionName = Me.DepositorName
            .Address1 = Me.DepositorAddress1
            .Address2 = Me.DepositorAddress2
            .City = Me.DepositorCity
            .State = Me.DepositorState
            .Zip = Me.DepositorZip
        End With
        tempTrans.SaveTransaction(False, eTransactionStatus.NOTSET, Nothing)
        Return tempTrans
    End Function

    ''' <summary>
    ''' Builds the transaction that brings money in for a bond, on the fee from PayBondFeeID. Bond
    ''' types with a hold fee fund it by a transfer from that hold fee; types that save
    ''' pay-estreature transactions add no payment and leave it pending; all others take the direct
    ''' payment given. The created transaction is always returned.
    ''' </summary>
    Public Function CreateBondPaymentTransaction(ByRef pcPaymentType As cPaymentType, ByVal psReference As String, Optional pestreaturePayment As cTransactionPayment = Nothing, Optional pCase As cCase = Nothing) As cTransaction
        Dim tTrans As cTransaction = Nothing

        Dim tempTrans As New cTransaction(_DB_, _GlobalClass)
        Dim fee As cFee = Me._GlobalClass.Fees(Me.PayBondFeeID)
        ' The bond's MasterGLID comes from the first disbursement of the pay fee.
        Me.MasterGLID = fee.FeeDisbursements.InnerList(0).MasterGLID
        ' The header is saved first so the transaction has an ID before details are attached.
        tempTrans.Save()
        Dim bondcreditcardfee As Decimal = 0D


        ' A REVERSE detail for the bond amount on the pay fee, linked to this bond; the first
        ' detail also gets the bond's CaseID.
        tempTrans.AddFeeDetail(fee, 1, Me.BondAmount + bondcreditcardfee, eEntryType.REVERSE, Me.ToBaseItem(), 0, "")
        If tempTrans.TransactionDetails.Count > 0 Then
            tempTrans.TransactionDetails.Items(0).CaseID = Me.CaseID
        End If

        If Me.BondType.HoldFee(Me) IsNot Nothing Then
            ' The transfer uses the "BOND TRANSFER" payment type, falling back to "BOND" when that
            ' type is not configured.
            Dim pType As cPaymentType = _GlobalClass.PaymentTypes.GetByPaymentType("BOND TRANSFER")
            If pType Is Nothing Then
                pType = _GlobalClass.PaymentTypes.GetByPaymentType("BOND")
            End If
            Dim thold As cTransactionDetail = tempTrans.AddFeeDetail(Me.BondType.HoldFee(Me), 1, Me.BondAmount, eEntryType.NORMAL, Nothing, 0, "")
            tempTrans.AddTransfer(thold, pType, "Transfer of funds for bond # " & Me.BondNumber, Me)
        Else
            If Me.BondType.SavePayEstreatureTransaction Then
                'do nothing
            Else
                tempTrans.AddPayment(pcPaymentType, Me.BondAmount, psReference, Me.ToBaseItem(), pestreaturePayment)
            End If

        End If

        With tempTrans
            .TransactionName = Me.DepositorName
            .Address1 = Me.DepositorAddress1
            .Address2 = Me.DepositorAddress2
            .City = Me.DepositorCity
            .State = Me.DepositorState
            .Zip = Me.DepositorZip
        End With
        If Not Me.BondType.SavePayEstreatureTransaction Then
            ' Card processing runs first. An error leaves the transaction unposted with the error
            ' text as its comment; otherwise it is posted, dated with the issue date when the bond
            ' type asks for that.
            Dim sb = tempTrans.ProcessCreditCardPayments(Me.ParentCase)
            If sb.ToString.Contains("Error Processing Charge") Then
                'This will be the comment in the transaction, so no exception is thrown here and the bond can continue posting
                tempTrans.Comment = sb.ToString
            Else
                tempTrans.Post(If(Me.BondType.DefaultPostDateToIssueDate, Me.DateIssued, Nothing))
            End If
        Else
            ' Pay-estreature-saving bond types leave the transaction PENDINGTRANS, and a later
            ' cashier step completes it.
            tempTrans.SaveTransaction(False, eTransactionStatus.PENDINGTRANS, Nothing)
        End If

        tTrans = tempTrans

        Return tTrans
    End Function

    ''' <summary>
    ''' Collects the reasons a release is blocked; an empty result allows release. It also passes
    ''' the parent case's custody location back through pCustodyLocation when the bond is owned by a
    ''' case's collection; otherwise that argument is left as passed.
    ''' </summary>
    Public Function CanRelease(ByRef pCustodyLocation As cLookup, _
                                            ByVal pbReleaseUndisposed As Boolean) As StringBuilder
        Dim tempSB As New System.Text.StringBuilder

        If Me.SuretyBondBehavior Then
            ' A paid estreature on a surety bond needs CanReleaseEstreated before it can be
            ' refunded.
            If ForfeitDate <> Nothing AndAlso BondAmountPaid > 0D Then
                If Not CanReleaseEstreated Then
                    tempSB.Append("This bond is estreated and has not been authorized to be refunded." & vbLf)
                End If
            End If

            If Me.CaseID > 0 Then
                If Not pbReleaseUndisposed Then
                    ' Release is blocked when a charge link is required and the charge is not
                    ' disposed, or when a charge exists and is not disposed. ChargeIsDisposed is
                    ' False with no charge, so a required link with no charge blocks. A bond with
                    ' no charge and no required link passes.
                    If Not (Not Me.BondType.RequireChargeLink OrElse ChargeIsDisposed(True)) OrElse
                        Not Me.CaseCharge Is Nothing AndAlso Not ChargeIsDisposed(True) Then
                        If Me.Blanket Then
                            tempSB.Append("The charge associated with this bond or one of the bonds in bond# " & Me.BondNumber & " has not been sentenced or disposed." & vbLf)
                        Else
                            tempSB.Append("The charge associated with this bond has not been sentenced or disposed." & vbLf)
                        End If
                    End If
                End If
            End If
        Else 'is cash bond
            If Me.CaseID > 0 Then
                If Not pbReleaseUndisposed Then
                    If Not (Not Me.BondType.RequireChargeLink OrElse ChargeIsDisposed(True)) OrElse
                        Not Me.CaseCharge Is Nothing AndAlso Not ChargeIsDisposed(True) Then
                        If Me.Blanket Then
                            tempSB.Append("The charge associated with this bond or one of the bonds in bond# " & Me.BondNumber & " has not been sentenced or disposed." & vbLf)
                        Else
                            tempSB.Append("The charge associated with this bond has not been sentenced or disposed." & vbLf)
                        End If
                    End If
                End If
                ' Cash bonds also need every fee on the bond's charge assessed (siblings included
                ' for blanket bonds) before release.
                If Not Me.CaseFeesAssessed(True) Then
                    If Me.Blanket Then
                        tempSB.Append("The fees associated with this bond or one of the bonds in bond# " & Me.BondNumber & " have not been assessed." & vbLf)
                    Else
                        tempSB.Append("The fees associated with this bond have not been assessed." & vbLf)
                    End If
                End If
            End If
        End If

        If Me.NonCase Then
            If Me.Depositor Is Nothing Then
                If Not Me.DepositorAddressPopulated Then
                    tempSB.Append("The depositor must have a current address." & vbLf)
                End If
            Else
                If Me.Depositor.CurrentAddress Is Nothing Then
                    tempSB.Append("The depositor must have a current address." & vbLf)
                End If
            End If
        End If

        If Me.CaseID > 0 Then
            If Not Me.ParentCollection Is Nothing AndAlso TypeOf (Me.ParentCollection.ParentItem) Is cCase Then
                Dim cl As cLookup = _GlobalClass.Lookups.GetByCodeLookupGroup(Me.ParentCase.CustodyLocationCode, "CustodyLocation")
                pCustodyLocation = cl

            End If
        End If
        If Me.BondType.RequireDefendantInfoToRelease Then
            If Me.Defendant Is Nothing Then
                If Not Me.DefendantAddressPopulated Then
                    tempSB.Append("The defendant must have a current address." & vbLf)
                End If
            Else
                If Me.Defendant.CurrentAddress Is Nothing Then
                    tempSB.Append("The defendant must have a current address." & vbLf)
                End If
            End If
        End If

        If Me.BondType.RequireDepositorInfoToRelease Then
            If Me.Depositor Is Nothing Then
                If Not Me.DepositorAddressPopulated Then
                    tempSB.Append("The depositor must have a current address." & vbLf)
                End If
            Else
                If Me.Depositor.CurrentAddress Is Nothing Then
                    tempSB.Append("The depositor must have a current address." & vbLf)
                End If
            End If
        End If

        Return tempSB

    End Function
    ''' <summary>
    ''' Creates the refund check for one transaction, payable to the assigned-to name when one is
    ''' set and otherwise to the depositor. It links the check detail to the post docket, marks the
    ''' transaction PENDINGCHECK and records the check on the action taken. Nothing happens when
    ''' BondAmountAvailable is zero or less.
    ''' </summary>
    Public Sub CreateCheckRecord(ByVal pcTransaction As cTransaction,
                                 ByVal pCBAT As cCaseBondActionTaken)

        If BondAmountAvailable <= 0D Then Return


        Dim lAccountID As Integer = Me.BondType.CheckAccount(Me).CheckAccountID
        Dim lDocketID As Integer = 0
        If Me.PostCaseDocketID > 0 Then
            lDocketID = Me.PostCaseDocketID
        End If
        Dim tempCheck As cCheck = Nothing
        ' An empty AssignedToName means the depositor is paid, and only then is the check's
        ' PartyID set.
        If String.Compare(AssignedToName, String.Empty) = 0 Then
            tempCheck = New cCheck(_DB_, _GlobalClass, lAccountID, _
                    Me.DepositorName, Me.DepositorAddress1, Me.DepositorAddress2, _
                    Me.DepositorCity, Me.DepositorState, Me.DepositorZip)
            tempCheck.PartyID = Me.DepositorPartyID
        Else
            tempCheck = New cCheck(_DB_, _GlobalClass, lAccountID, _
                    Me.AssignedToName, Me.AssignedToAddress1, Me.AssignedToAddress2, _
                    Me.AssignedToCity, Me.AssignedToState, Me.AssignedToZip)
        End If

        ' The check amount is the TotalFee of the transaction's first detail, so the caller must
        ' pass a transaction whose first detail holds the refund.
        tempCheck.AddDetail(Me.CaseID, Me.CaseBondID, 0, pcTransaction.TransactionDetails.Items(0).TotalFee, "Refund of BondNumber " & Me.BondNumber, pcTransaction.TransactionID, 0, 0, "")
        If lDocketID > 0 Then
            Using imagedetail As New cCheckDetailImage(Me._DB, Me._GlobalClass)
                imagedetail.SourceTableName = "tblCaseDocket"
                imagedetail.SourceTableID = lDocketID
                imagedetail.CheckDetailID = tempCheck.CheckDetails.Items(0).CheckDetailID
                imagedetail.Save()
            End Using
        End If
        ' The bond is saved before CheckID is set. The new CheckID therefore reaches the database
        ' with the caller's later Save, such as the one at the end of Release.
        pcTransaction.eStatus = eTransactionStatus.PENDINGCHECK
        pcTransaction.Save()
        Me.Save()

        tempCheck.Save()
        Me.CheckID = tempCheck.CheckID
        If Not pCBAT Is Nothing Then
            pCBAT.AddTransaction(pcTransaction, "Check", tempCheck.CheckDetails.Items(0))
        End If
        tempCheck.Dispose()

    End Sub
    ''' <summary>
    ''' Decides whether this bond's charge is finished. There is no charge → False. Otherwise the
    ''' charge's own disposition counts, and a surety bond that is both forfeited and released
    ''' counts as disposed. For blanket bonds with bCheckSiblings, each sibling must also be
    ''' disposed, checked one level deep and stopping at the first failure.
    ''' </summary>
    Public Function ChargeIsDisposed(ByVal bCheckSiblings As Boolean) As Boolean
        'check this bond's charge for disposition 
        Dim lBool As Boolean = True
        If Me.CaseCharge Is Nothing Then Return False
        lBool = Me.CaseCharge.ChargeIsDisposed
        If Me.SuretyBondBehavior Then
            If Not Me.ForfeitDate = Nothing AndAlso Not Me.ReleasedDate = Nothing Then
                lBool = True
            End If
        End If

        ' Not Blanket = False is simply Blanket.
        If Not Me.Blanket = False Then
            'check each case as well for disposition
            If bCheckSiblings AndAlso lBool Then
                For Each bond As cCaseBond In Me.BondNumberSiblings
                    lBool = bond.ChargeIsDisposed(False)
                    If lBool = False Then
                        Exit For
                    End If
                Next
            End If
        End If

        Return lBool
    End Function

    ''' <summary>
    ''' True unless a fee on this bond's charge is unassessed; a bond without a charge (ID &lt;= 0)
    ''' always passes. ParentCase must resolve because its fees are scanned. Blanket bonds also
    ''' check each sibling, one level deep.
    ''' </summary>
    Public Function CaseFeesAssessed(ByVal bCheckSiblings As Boolean) As Boolean
        'check this bond's case for charge fees assessment
        Dim lBool As Boolean = True

        For Each fee As cCaseFee In ParentCase.CaseFees
            If fee.CaseChargeID = Me.CaseChargeID AndAlso Me.CaseChargeID > 0 Then
                If Not fee.Assessed Then
                    lBool = False
                    Exit For
                End If
            End If
        Next

        If Me.Blanket AndAlso bCheckSiblings AndAlso lBool Then
            'check each case as well for assessment
            'they should all be assessed at this point but we loop incase future business
            'logic somehow changes here
            For Each bond As cCaseBond In Me.BondNumberSiblings
                If Not bond.CaseFeesAssessed(False) Then
                    lBool = False
                End If
            Next
        End If

        Return lBool
    End Function


    ''' <summary>
    ''' Creates the post docket once and links it to the bond. It does nothing when a docket already
    ''' exists or the bond type has no post docket code. The docket goes into the parent case's
    ''' collection when there is a saved case, otherwise it stands alone. The bond is saved at the
    ''' end.
    ''' </summary>
    Public Sub CreatePostCaseDocket()
        If Not Me.PostCaseDocket Is Nothing Then Return
        If Me.BondType IsNot Nothing AndAlso Me.BondType.PostDocketCodeID = 0 Then Return

        Dim tempDocket As cCaseDocket = Nothing

        If Me.ParentCase IsNot Nothing AndAlso Me.ParentCase.CaseID > 0 Then
            tempDocket = Me.ParentCase.CaseDockets.CreateNew
        Else
            tempDocket = New cCaseDocket(_DB_, _GlobalClass)
        End If

        With tempDocket
            .SourceTableName = Me.GetTableName
            .SourceTableID = Me.ID
            If Me.BondTypeID > 0 Then
                ' A post docket code missing from the global cache falls back to the free-type
                ' code, so the docket always gets a code.
                Dim tempDocketCode As cDocketCode = _GlobalClass.DocketCodes(Me.BondType.PostDocketCodeID)
                If tempDocketCode Is Nothing Then
                    tempDocketCode = _GlobalClass.DocketCodes.Item(_GlobalClass.DocketCodes.GetFreeTypeID)
                End If
                .DocketCodeID = tempDocketCode.DocketCodeID
                .DocketDate = Me.DateIssued

                ' The docket text is parsed from the code's template with this bond as source, so
                ' bond number and amounts must already be set; DoAction's issue branch assigns the
                ' number first.
                .DocketText = tempDocketCode.Parse(Me)
            End If
            .CaseID = Me.CaseID
        End With
        tempDocket.Save()
        Me.PostCaseDocket = tempDocket
        Me.PostCaseDocketID = tempDocket.CaseDocketID
        Me.Save()

    End Sub
    ''' <summary>
    ''' Recomputes only the early statuses. It starts from READYTOPOST and drops to NOTREADYTOPOST
    ''' when a requirement is missing; a hold-fee bond without a receipt goes to READYTOISSUE when
    ''' allowed. The result is written back on every call.
    ''' </summary>
    Public Sub CheckForUnpostedStatus()
        If Me.CurrentBondStatus Is Nothing Then Return
        ' Statuses after READYTOPOST in the eBondStatus order are never touched here, so a posted
        ' bond does not slide back when fields change.
        If Me.CurrentBondStatus.EnumBondStatus > eBondStatus.READYTOPOST Then
            'only not ready to post and ready to post statuses are recalculated here
            Return
        End If

        Dim bs As cBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("READYTOPOST")

        ' Without a bond type the bond cannot be posted.
        If Me.BondType Is Nothing OrElse Me.BondTypeID <= 0 Then
            bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
        End If

        ' Bond types with no sequence number need a typed bond number.
        If Not Me.BondType Is Nothing AndAlso Me.BondType.SequenceNumberID <= 0 Then
            If Me.BondNumber.Length = 0 Then
                bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
            End If
        End If
        ' Defendant details are not needed for non-case bonds; otherwise a defendant party or a
        ' typed name satisfies the rule.
        If Not Me.NonCase Then
            If Not Me.BondType Is Nothing AndAlso Me.BondType.RequireDefendantInfoToPost Then
                If Me.Defendant Is Nothing Then
                    If Me.DefendantName.Length = 0 Then
                        bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
                    End If
                End If
            End If
        End If

        If Not Me.BondType Is Nothing AndAlso Me.BondType.RequireDepositorInfoToPost Then
            If Me.Depositor Is Nothing Then
                If Me.DepositorName.Length = 0 Then
                    bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
                Else
                    If Not Me.NonCase Then
                        If Me.DepositorAddress1.Length = 0 OrElse Me.DepositorCity.Length = 0 OrElse Me.DepositorState.Length = 0 OrElse Me.DepositorZip.Length = 0 Then
                            bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
                        End If
                    End If
                End If
            Else
                If Not Me.NonCase Then
                    If Me.Depositor.CurrentAddress Is Nothing Then
                        bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
                    End If
                End If
            End If
        End If

        ' A missing insurer only blocks posting when the bond type shows insurance info and
        ' requires it to post.
        If Not Me.BondType Is Nothing AndAlso Me.BondType.ShowInsuranceInfo Then
            If Me.InsurancePartyID = 0 Then
                If Me.BondType.RequireInsuranceInfoToPost Then

                    bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
                End If
            End If
        End If
        If Not Me.BondType Is Nothing Then
            If Me.BondType.RequireChargeLink Then
                'charges should be linked
                Dim displaycharge As Boolean = True
                ' Court types whose presentation hides charges drop the charge requirement.
                If Not Me.ParentCase Is Nothing AndAlso Not Me.ParentCase.CourtType Is Nothing AndAlso Not Me.ParentCase.CourtType.CourtTypePresentation.Charges Then displaycharge = False
                If displaycharge Then
                    ' The charge requirement is met by a charge object, a positive charge ID, or a
                    ' non-blank comment.
                    If Me.CaseCharge Is Nothing AndAlso Me.CaseChargeID <= 0 AndAlso Me.Comment.Trim.Length = 0 Then
                        bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
                    End If
                End If
            End If

            If Not Me.BondType.HoldFee(Me) Is Nothing Then
                'if there is a holdfee for this bond then it needs to be readytoissue if is not  linked to a receipt
                If Me.HoldFeeReceiptNumber = 0 Then
                    ' READYTOISSUE is chosen only when every earlier check passed and the bond
                    ' type has that status. For example, a missing depositor name plus a hold fee
                    ' without receipt stays NOTREADYTOPOST.
                    If bs Is _GlobalClass.BondStatuses.GetByBondStatus("READYTOPOST") AndAlso
                    Not Me.BondType.BondTypeBondStatuses.GetByBondStatus("READYTOISSUE") Is Nothing Then
                        bs = _GlobalClass.BondStatuses.GetByBondStatus("READYTOISSUE")
                    Else
                        bs = _GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
                    End If
                End If
            End If

        End If
        Me.CurrentBondStatus = bs
    End Sub
    ''' <summary>
    ''' True only when the bond has a check and that check carries a positive CheckNumber; the check
    ''' is loaded and disposed just for this test.
    ''' </summary>
    Public Function FundsAreRefunded() As Boolean
        Dim lbool As Boolean
        Dim lfunds As Boolean = False
        If Me.CheckID <= 0 Then
            lfunds = False
        Else
            Dim tCheck As cCheck = New cCheck(_DB_, _GlobalClass)
            tCheck.Load(Me.CheckID)
            If tCheck.CheckNumber > 0 Then
                lfunds = True
            Else
                lfunds = False
            End If
            tCheck.Dispose()

        End If
        lbool = lfunds
        Return lbool
    End Function
    ''' <summary>
    ''' Cancels a pending refund check. It refuses, with a CourtException, when the bond has no
    ''' check, the funds are already refunded, or the CheckNumber is -1. It then invalidates this
    ''' bond's details on the check and clears the bond's refund fields; the bond itself is not
    ''' saved here.
    ''' </summary>
    Public Sub CancelRefund()
        Dim cx As CourtException = Nothing
        If Me.CheckID <= 0 Then
            cx = New CourtException("This bond has no check associated with it.", _
                                    CourtException.ExceptionType.MissingData, _
                                    CourtException.ResponseType.ShowError)
            Throw cx
        End If

        If Me.FundsAreRefunded Then
            cx = New CourtException("The funds have already been refunded.", _
                                    CourtException.ExceptionType.MissingData, _
                                    CourtException.ResponseType.ShowError)
            Throw cx
        End If

        Dim tempCheck As New cCheck(_DB_, _GlobalClass)
        tempCheck.Load(Me.CheckID)

        ' A CheckNumber of -1 is what this method writes when it cancels a check, so meeting it
        ' again means the refund was already cancelled.
        If tempCheck.CheckNumber = -1 Then
            cx = New CourtException("This refund is already cancelled.", _
                                    CourtException.ExceptionType.MissingData, _
                                    CourtException.ResponseType.ShowError)
            Throw cx
        End If

        ' Only details belonging to this bond are invalidated; a shared check keeps other bonds'
        ' details.
        For Each item As cCheckDetail In tempCheck.CheckDetails
            If item.BondID = Me.CaseBondID Then
                item.Valid = False
            End If
        Next
        ' The whole check is marked -1 only when invalidating these details left the check
        ' invalid.
        If tempCheck.Valid = False Then
            tempCheck.CheckNumber = -1
        End If

        tempCheck.Save()
        tempCheck.CheckDetails.Save()


        ' Setting CanReleaseEstreated to False also zeroes BondAmountAvailable through its setter;
        ' the explicit zeroing below covers the SuppressDirty case.
        Me.CanReleaseEstreated = False
        Me.CheckID = 0
        Me.BondAmountAvailable = 0D
        Me.BondAmountReleased = 0D

        tempCheck.Dispose()
        tempCheck = Nothing
    End Sub
    ''' <summary>
    ''' Collects the reasons the bond cannot be posted; PostBond posts only when the result is
    ''' empty. Each rule appends its own line, so one call can return several messages.
    ''' </summary>
    Public Function CanPost() As StringBuilder
        Dim myData As New StringBuilder()

        ' A bond number is needed only for bond types without a sequence number; Post assigns
        ' numbers for the others.
        If Not Me.BondType Is Nothing AndAlso Me.BondType.SequenceNumberID = 0 Then
            If String.Compare(Me.BondNumber, String.Empty, True) = 0 Then
                myData.Append("The bond number is missing." & vbLf)
            End If
        End If

        If Not Me.BondTypeID > 0 Then
            myData.Append("The bond type has not been set." & vbLf)
        End If
        If Not Me.NonCase Then
            If Me.BondType.RequireDefendantInfoToPost Then
                ' A defendant needs a party ID or a typed name. When either is present, a party
                ' must have a current address, and a typed defendant needs the full typed address.
                If Me.DefendantPartyID <= 0 AndAlso String.Compare(Me.DefendantName, String.Empty, True) = 0 Then
                    myData.Append("You must select or create a new defendant." & vbLf)
                Else
                    If Me.Defendant Is Nothing Then
                        If Not Me.DefendantAddressPopulated Then
                            myData.Append("The defendant must have a current address." & vbLf)
                        End If
                    Else
                        If Me.Defendant.CurrentAddress Is Nothing Then

                            myData.Append("The defendant must have a current address." & vbLf)
                        End If
                    End If
                End If
            End If
        End If

        If Me.BondType.RequireDepositorInfoToPost Then
            ' The same rule applies to the depositor, except that non-case bonds skip the address
            ' part.
            If Me.DepositorPartyID <= 0 AndAlso String.Compare(Me.DepositorName, String.Empty, True) = 0 Then
                myData.Append("You must select or create a new depositor." & vbLf)
            Else
                If Not Me.NonCase Then
                    If Me.Depositor Is Nothing Then


                        If Not Me.DepositorAddressPopulated Then
                            myData.Append("The depositor must have a current address." & vbLf)
                        End If
                    Else
                        If Me.Depositor.CurrentAddress Is Nothing Then
                            myData.Append("The depositor must have a current address." & vbLf)
                        End If
                    End If
                End If
            End If
        End If

        If Me.BondType.RequireChargeLink Then
            'charges should be linked
            Dim displaycharge As Boolean = True
            If Not Me.ParentCase Is Nothing AndAlso Not Me.ParentCase.CourtType Is Nothing AndAlso Not Me.ParentCase.CourtType.CourtTypePresentation.Charges Then displaycharge = False
            If displaycharge Then
                If Me.CaseCharge Is Nothing Then
                    If Me.Comment.Length = 0 Then
                        myData.Append("You must select a charge or fill out the description." & vbLf)
                    End If
                Else
                    ' A linked charge with no statute in any phase counts as no charge unless a
                    ' comment describes it.
                    If Me.CaseCharge.InitialStatuteID <= 0 AndAlso Me.CaseCharge.ProsecutorStatuteID <= 0 AndAlso Me.CaseCharge.CourtStatuteID <= 0 AndAlso Me.Comment.Length = 0 Then
                        myData.Append("You must select a charge or fill out the description." & vbLf)
                    End If
                End If
            End If
        End If

        If Not Me.BondType.HoldFee(Me) Is Nothing Then
            If Me.HoldFeeReceiptNumber = 0 Then
                myData.AppendLine("You must select a Receipt # for this bond.")
            Else
                ' With a hold fee, the chosen receipt must still cover the bond. For example, 300
                ' remaining on the receipt and a bond of 400 gives the "greater than" message.
                Dim ramtAvailable As Decimal = cTransaction.AmountRemainingOnGeneralBondRecipt(BondType.HoldFee(Me).FeeID, Me.HoldFeeReceiptNumber)
                If Me.BondAmount > ramtAvailable Then
                    myData.AppendFormat("The bond amount is greater than the amount remaining on receiptnumber {0}.{1}", Me.HoldFeeReceiptNumber.ToString, Chr(10))
                End If
            End If
        End If


        Return myData

    End Function
    Private Function DefendantAddressPopulated() As Boolean
        If String.Compare(Me.DefendantAddress1, String.Empty, True) = 0 Then Return False
        If String.Compare(Me.DefendantCity, String.Empty, True) = 0 Then Return False
        If String.Compare(Me.DefendantState, String.Empty, True) = 0 Then Return False
        If String.Compare(Me.DefendantZip, String.Empty, True) = 0 Then Return False

        Return True
    End Function
    ''' <summary>
    ''' Same rule as DefendantAddressPopulated, applied to the depositor fields.
    ''' </summary>
    Private Function DepositorAddressPopulated() As Boolean
        If String.Compare(Me.DepositorAddress1, String.Empty, True) = 0 Then Return False
        If String.Compare(Me.DepositorCity, String.Empty, True) = 0 Then Return False
        If String.Compare(Me.DepositorState, String.Empty, True) = 0 Then Return False
        If String.Compare(Me.DepositorZip, String.Empty, True) = 0 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Copies the address fields from the given party fields, and the name only when pbImportName
    ''' is True.
    ''' </summary>
    Public Sub ImportDefendantAddressInfo(ByRef pcPartyFields As cPartyFields, ByVal pbImportName As Boolean)
        With pcPartyFields
            Me.DefendantAddress1 = .Address1
            Me.DefendantAddress2 = .Address2
            Me.DefendantCity = .City
            Me.DefendantState = .State
            Me.DefendantZip = .Zip
            Me.DefendantCountry = .Country
            If pbImportName Then
                Me.DefendantName = .Name
            End If
        End With
    End Sub

    Public Sub ImportDepositorAddressInfo(ByRef pcPartyFields As cPartyFields, ByVal pbImportName As Boolean)
        With pcPartyFields
            Me.DepositorAddress1 = .Address1
            Me.DepositorAddress2 = .Address2
            Me.DepositorCity = .City
            Me.DepositorState = .State
            Me.DepositorZip = .Zip
            Me.DepositorCountry = .Country
            If pbImportName Then
                Me.DepositorName = .Name
            End If
        End With

    End Sub

    Public Sub ImportAssignedToAddressInfo(ByRef pcPartyFields As cPartyFields, ByVal pbImportName As Boolean)
        With pcPartyFields
            Me.AssignedToAddress1 = .Address1
            Me.AssignedToAddress2 = .Address2
            Me.AssignedToCity = .City
            Me.AssignedToState = .State
            Me.AssignedToZip = .Zip
            Me.AssignedToCountry = .Country
            If pbImportName Then
                Me.AssignedToName = .Name
            End If
        End With
    End Sub

    ''' <summary>
    ''' Splits pBondAmount off this bond into a new bond that copies its fields, status, and
    ''' depositor and defendant data. When the bond was posted, the post transaction, its details,
    ''' first payment and GL rows are split in the same proportion, and a POST action is recorded
    ''' for the new bond. Finally the new bond gets its own post docket and copies of the original
    ''' docket's documents.
    ''' </summary>
    Public Function SplitBond(ByVal pBondAmount As Decimal) As cCaseBond
        Dim tempCaseBond As cCaseBond = Nothing

        tempCaseBond = New cCaseBond(_DB_, Me.GlobalClass)
        MyBase.CopyTo(tempCaseBond, Nothing)
        tempCaseBond.BondStatus = Me.BondStatus
        ' The new bond joins the parent case's bond collection before it is first saved.
        If Not Me.ParentCase Is Nothing AndAlso Not Me.ParentCase.CaseBonds Is Nothing Then Me.ParentCase.CaseBonds.Add(tempCaseBond)
        With tempCaseBond
            .DepositorName = Me.DepositorName
            .DepositorAddress1 = Me.DepositorAddress1
            .DepositorAddress2 = Me.DepositorAddress2
            .DepositorCity = Me.DepositorCity
            .DepositorState = Me.DepositorState
            .DepositorZip = Me.DepositorZip
            .DefendantName = Me.DefendantName
            .DefendantAddress1 = Me.DefendantAddress1
            .DefendantAddress2 = Me.DefendantAddress2
            .DefendantCity = Me.DefendantCity
            .DefendantState = Me.DefendantState
            .DefendantZip = Me.DefendantZip
            ' The post docket ID is zeroed so the two bonds do not share one docket; a new docket
            ' is made below.
            .PostCaseDocketID = 0 'we will create a new post docket or assign one later
        End With

        ' For example, splitting 300 off a 1000 bond leaves 700 here and 300 on the new bond. Paid
        ' and available amounts are split the same way only when they are positive.
        Me.BondAmount = Me.BondAmount - pBondAmount
        tempCaseBond.BondAmount = pBondAmount

        If Me.BondAmountPaid > 0 Then
            Me.BondAmountPaid = Me.BondAmountPaid - pBondAmount
            tempCaseBond.BondAmountPaid = pBondAmount
        End If
        If Me.BondAmountAvailable > 0 Then
            Me.BondAmountAvailable = Me.BondAmountAvailable - pBondAmount
            tempCaseBond.BondAmountAvailable = pBondAmount
        End If

        tempCaseBond.Save()
        Me.Save()

        If Not Me.PostTransaction Is Nothing Then
            Dim detailcopy As cTransactionDetail
            Dim paymentcopy As cTransactionPayment
            Dim newTransaction As cTransaction = New cTransaction(_DB_, Me.GlobalClass)

            ' The post transaction header is cloned and saved first so the copied details and
            ' payment can point at its ID.
            Me.PostTransaction.CopyTo(newTransaction, Nothing)
            newTransaction.Save()
            tempCaseBond.PostTransactionID = newTransaction.TransactionID
            tempCaseBond.Save()

            Dim origdetail As cTransactionDetail = Nothing
            detailcopy = Nothing

            ' Each original detail is reduced by pBondAmount in base, total and paid amounts.
            ' Outstanding, balance and allocation are reduced only when positive. The reduced
            ' detail is then copied, and the copy's amounts are overwritten with pBondAmount.
            For ixd As Integer = 0 To Me.PostTransaction.TransactionDetails.Count - 1
                detailcopy = newTransaction.TransactionDetails.CreateNew
                origdetail = Me.PostTransaction.TransactionDetails.Items(ixd)
                origdetail.FeeBaseAmount = origdetail.FeeBaseAmount - pBondAmount
                origdetail.TotalFee = origdetail.TotalFee - pBondAmount
                origdetail.AmountPaid = origdetail.AmountPaid - pBondAmount
                If origdetail.AmountOutstanding > 0 Then
                    origdetail.AmountOutstanding = origdetail.AmountOutstanding - pBondAmount
                End If
                If origdetail.Balance > 0 Then
                    origdetail.Balance = origdetail.Balance - pBondAmount
                End If
                If origdetail.AllocationAmount > 0 Then
                    origdetail.AllocationAmount = origdetail.AllocationAmount - pBondAmount
                End If
                origdetail.CopyTo(detailcopy, Nothing)
                origdetail.Save()

                With detailcopy
                    .TransactionID = newTransaction.TransactionID
                    .FeeBaseAmount = pBondAmount
                    .TotalFee = pBondAmount
                    .AmountPaid = pBondAmount
                    ' These tests read the already-reduced original. When a field drops to 0 by
                    ' the split (for example, outstanding 300 split by 300), the copy keeps the
                    ' copied 0.
                    If origdetail.AmountOutstanding > 0 Then
                        .AmountOutstanding = pBondAmount
                    End If
                    If origdetail.Balance > 0 Then
                        .Balance = pBondAmount
                    End If
                    If origdetail.AllocationAmount > 0 Then
                        .AllocationAmount = pBondAmount
                    End If
                    If origdetail.CaseBondID > 0 Then
                        .CaseBondID = tempCaseBond.CaseBondID
                    End If
                    .Save()
                End With
            Next
            ' Only the first payment of the original transaction is split. Tendered is reduced
            ' only when it covered the payment amount.
            paymentcopy = newTransaction.TransactionPayments.CreateNew
            With Me.PostTransaction.TransactionPayments.Items(0)
                If .PaymentAmountTendered >= .PaymentAmount Then
                    .PaymentAmountTendered = .PaymentAmountTendered - pBondAmount
                End If
                .PaymentAmount = .PaymentAmount - pBondAmount
                .CopyTo(paymentcopy, Nothing)
            End With
            With paymentcopy
                .TransactionID = newTransaction.TransactionID
                .PaymentAmount = pBondAmount
                .PaymentAmountTendered = pBondAmount
                .CaseBondID = tempCaseBond.CaseBondID
                .Save()
            End With

            Me.PostTransaction.TransactionPayments.Items(0).Save()

            For ixd2 As Integer = 0 To Me.PostTransaction.TransactionDetails.Count - 1
                origdetail = Me.PostTransaction.TransactionDetails.Items(ixd2)


                ' GL rows are matched to the copied detail with the same EntryType; when several
                ' copies share a type, the first one receives them.
                detailcopy = newTransaction.TransactionDetails.Where(Function(x) x.EntryType = origdetail.EntryType).FirstOrDefault

                For Each gldetail As cGLDetail In origdetail.GLDetails
                    Dim glprime As cGLDetail = Nothing
                    glprime = detailcopy.GLDetails.CreateNew
                    gldetail.CopyTo(glprime, Nothing)

                    With glprime
                        .TransactionDetailID = detailcopy.TransactionDetailID

                        If gldetail.TransactionPaymentID > 0 Then
                            .TransactionPaymentID = paymentcopy.TransactionPaymentID
                        End If

                        ' Credit rows move pBondAmount from the original to the copy on credit and
                        ' disburse. For example, credit 1000 and disburse -1000 split by 300
                        ' become 700 and -700 on the original, 300 and -300 on the copy. Debit
                        ' rows are split the same way on debit and disburse.
                        If gldetail.CreditAmount > 0 Then
                            'specific credit detail
                            gldetail.DisburseAmount += pBondAmount
                            gldetail.CreditAmount -= pBondAmount

                            .DisburseAmount = -pBondAmount
                            .CreditAmount = pBondAmount
                        Else
                            gldetail.DisburseAmount -= pBondAmount
                            gldetail.DebitAmount -= pBondAmount
                            .DisburseAmount = pBondAmount
                            .DebitAmount = pBondAmount
                        End If

                        If gldetail.CaseBondID > 0 Then
                            .CaseBondID = tempCaseBond.CaseBondID
                        End If


                        If gldetail.TransactionPaymentID > 0 Then
                            .TransactionPaymentID = paymentcopy.TransactionPaymentID
                        End If
                        .Save()
                    End With
                    gldetail.Save()
                Next
            Next

            Dim tempCaseBAT As cCaseBondActionTaken = Nothing
            ' The new bond gets its own POST action with the cloned transaction, so undoing its
            ' post reverses only its share.
            tempCaseBAT = tempCaseBond.CaseBondActionTakens.AddActionTaken(tempCaseBond.CaseBondID, _GlobalClass.BondActions.GetByBondAction("POST"), tempCaseBond.PostDate, tempCaseBond.PostCaseDocket)
            tempCaseBAT.AddTransaction(newTransaction, "Post Bond", Nothing)
            tempCaseBAT.Save()

        End If
        Dim postcasedocket As cCaseDocket = Nothing
        If tempCaseBond.PostCaseDocket Is Nothing Then
            ' The new docket needs ParentCase, because it is created in the case's docket
            ' collection.
            postcasedocket = Me.ParentCase.CaseDockets.CreateNew

            If Not Me.PostCaseDocket Is Nothing Then
                With postcasedocket
                    .DocketCodeID = Me.PostCaseDocket.DocketCodeID
                    .DocketDate = Me.PostCaseDocket.DocketDate
                    ' The text is parsed from the new bond's docket code against the new bond, so
                    ' it shows the split amount; code, date and highlight are copied from the
                    ' original docket.
                    Dim lcode As cDocketCode = _GlobalClass.DocketCodes.Item(tempCaseBond.BondType.PostDocketCodeID)
                    postcasedocket.DocketText = lcode.Parse(tempCaseBond)
                    .SourceTableName = "tblCaseBond"
                    .SourceTableID = tempCaseBond.CaseBondID
                    .Highlight = Me.PostCaseDocket.Highlight
                    .Save()
                End With
                tempCaseBond.PostCaseDocketID = postcasedocket.CaseDocketID
                tempCaseBond.Save()
            Else

                Dim docketcode As cDocketCode = _GlobalClass.DocketCodes.Item(tempCaseBond.BondType.PostDocketCodeID)
                postcasedocket.DocketText = docketcode.Parse(tempCaseBond)
                Dim action As DateTime = Nothing
                Dim datestring As String
                If docketcode.DocketDateDefault.Length > 0 Then
                    datestring = docketcode.ParseDate(tempCaseBond, action)
                    ' A warning is logged when parsing the docket code's default date yields empty
                    ' text.
                    If datestring.Length = 0 AndAlso datestring.Trim <> "1/1/0001 12:00:00 AM" Then
                        _GlobalClass.LogMessage("AutoDocket DateParsing from " & tempCaseBond.GetType.Name & " (" & tempCaseBond.ToString & ") had " & docketcode.Parser.ErrorCount & " error(s) - " & datestring & " from Docket Code: " & docketcode.DocketCode & "(ID: " & docketcode.ID & ")", Nothing, TraceEventType.Warning, False)
                    End If
                End If
                If action = Nothing Then
                    action = Me._DB.GetCurrentDateTime.Date
                End If
                postcasedocket.SourceTableID = tempCaseBond.CaseBondID
                postcasedocket.SourceTableName = tempCaseBond.GetTableName
                postcasedocket.Save()
                tempCaseBond.PostCaseDocketID = postcasedocket.CaseDocketID
                docketcode = Nothing
            End If
        End If
        ' Each document on the original docket is duplicated under the new docket. The new
        ' document is saved first to get an ID, then the image is copied from the start of the
        ' original's stream.
        If Not Me.PostCaseDocket Is Nothing Then

            Dim tempdocument As cDocument = Nothing
            For Each doc As cDocument In Me.PostCaseDocket.Documents
                tempdocument = tempCaseBond.PostCaseDocket.Documents.CreateNew
                With tempdocument
                    .SourceTableID = tempCaseBond.PostCaseDocket.CaseDocketID
                    .SourceTableName = "tblCaseDocket"
                    .Save()
                    .DocumentExtension = doc.DocumentExtension
                    .DocumentSequence = 1
                    .PageSequence = tempCaseBond.PostCaseDocket.Documents.Count
                    If Not doc.ImageStream Is Nothing Then
                        doc.ImageStream.Position = 0
                        .SaveImage(doc.ImageStream, True, 0, True, "", True, True)
                    End If

                    .Save()
                End With
            Next
            tempCaseBond.PostCaseDocket.Save()
        End If
        tempCaseBond.Save()
        Return tempCaseBond
    End Function


    ''' <summary>
    ''' Before the base delete, removes the post transaction's GL rows, details and payments, and
    ''' every action-taken row of this bond, each with Delete(False). bSave is passed only to the
    ''' base delete.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        'Undo the post transaction;  someone in the Loop above may have applied a payment to the 
        'bond.  The amount of the payment needs to be reversed and the person's balance increased.
        If Not PostTransaction Is Nothing Then
            For Each tDtl As cTransactionDetail In PostTransaction.TransactionDetails
                For Each gldetail As cGLDetail In tDtl.GLDetails
                    gldetail.Delete(False)
                Next
                tDtl.Delete(False)
            Next
            For Each tPayment As cTransactionPayment In PostTransaction.TransactionPayments
                tPayment.Delete(False)
            Next

        End If

        For Each bat As cCaseBondActionTaken In Me.CaseBondActionTakens
            bat.Delete(False)
        Next

        MyBase.Delete(bSave)
    End Sub

    ''' <summary>
    ''' When the depositor party changes, the cached party is dropped. Unless SuppressDirty is set,
    ''' the depositor name and address are refilled from the party and the address chosen by the
    ''' default indexed property; an ID of 0 or less clears them all. For example, setting 42 copies
    ''' party 42's display name and active address.
    ''' </summary>
    Public Overrides Property DepositorPartyID() As Integer
        Get
            Return MyBase.DepositorPartyID
        End Get
        Set(ByVal Value As Integer)
            If MyBase.DepositorPartyID = Value Then
                'do nothing
            Else
                'party ID is changing
                'dispose of old obj
                _Depositor = Nothing
            End If
            MyBase.DepositorPartyID = Value


            If SuppressDirty = False Then
                If Me.DepositorPartyID > 0 Then
                    Me.DepositorName = Me.Depositor.DisplayName
                    ' Me(...) calls PartyAddressIDForDEP_DEF; a result of 0 leaves the address
                    ' fields as they were.
                    Dim partyaddressid As Integer = Me(DepositorPartyID)
                    If partyaddressid > 0 Then
                        Using temppartyaddress As New cPartyAddress(_DB_, Me.GlobalClass)
                            temppartyaddress.Load(partyaddressid)
                            With temppartyaddress
                                Me.DepositorAddress1 = .Address1
                                Me.DepositorAddress2 = .Address2
                                Me.DepositorCity = .City
                                Me.DepositorState = .State
                                Me.DepositorZip = .Zip
                                Me.DepositorCountry = .Country
                            End With
                        End Using
                    End If
                Else
                    Me.DepositorName = String.Empty
                    Me.DepositorAddress1 = String.Empty
                    Me.DepositorAddress2 = String.Empty
                    Me.DepositorCity = String.Empty
                    Me.DepositorState = String.Empty
                    Me.DepositorZip = String.Empty
                    Me.DepositorCountry = String.Empty
                End If

            End If

        End Set
    End Property
    ''' <summary>
    ''' Mirrors DepositorPartyID for the defendant fields. The change test reads the backing field,
    ''' which holds the same value as the base property.
    ''' </summary>
    Public Overrides Property DefendantPartyID() As Integer
        Get
            Return MyBase.DefendantPartyID
        End Get
        Set(ByVal Value As Integer)
            If _DefendantPartyID = Value Then
                'do nothing
            Else
                'party ID is changing
                'dispose of old obj
                _Defendant = Nothing
            End If
            MyBase.DefendantPartyID = Value

            If SuppressDirty = False Then
                If Me.DefendantPartyID > 0 Then
                    Me.DefendantName = Me.Defendant.DisplayName
                    Dim partyaddressid As Integer = Me(DefendantPartyID)
                    If partyaddressid > 0 Then
                        Using temppartyaddress As New cPartyAddress(_DB_, Me.GlobalClass)
                            temppartyaddress.Load(partyaddressid)
                            With temppartyaddress
                                Me.DefendantAddress1 = .Address1
                                Me.DefendantAddress2 = .Address2
                                Me.DefendantCity = .City
                                Me.DefendantState = .State
                                Me.DefendantZip = .Zip
                                Me.DefendantCountry = .Country
                            End With
                        End Using
                    End If
                Else
                    Me.DefendantName = String.Empty
                    Me.DefendantAddress1 = String.Empty
                    Me.DefendantAddress2 = String.Empty
                    Me.DefendantCity = String.Empty
                    Me.DefendantState = String.Empty
                    Me.DefendantZip = String.Empty
                    Me.DefendantCountry = String.Empty
                End If

            End If
        End Set
    End Property
    ''' <summary>
    ''' Drops the cached insurer on an ID change only when SuppressDirty is off; unlike the other
    ''' party IDs, no name or address is copied.
    ''' </summary>
    Public Overrides Property InsurancePartyID() As Integer
        Get
            Return MyBase.InsurancePartyID
        End Get
        Set(ByVal Value As Integer)

            If SuppressDirty = False Then
                If MyBase.InsurancePartyID = Value Then
                    'do nothing
                Else
                    'party ID is changing
                    'dispose of old obj
                    _Insurer = Nothing
                End If
            End If
            MyBase.InsurancePartyID = Value
        End Set
    End Property
    ''' <summary>
    ''' Mirrors DepositorPartyID for the assigned-to fields; the check writers pay AssignedToName
    ''' when it is not empty.
    ''' </summary>
    Public Overrides Property AssignedToPartyID() As Integer
        Get
            Return MyBase.AssignedToPartyID
        End Get
        Set(ByVal Value As Integer)
            If MyBase.AssignedToPartyID = Value Then
                'do nothing
            Else
                'party ID is changing
                'dispose of old obj
                _AssignedTo = Nothing
            End If
            MyBase.AssignedToPartyID = Value

            If Not SuppressDirty Then
                If Me.AssignedToPartyID > 0 Then
                    Me.AssignedToName = Me.AssignedTo.DisplayName
                    Dim partyaddressid As Integer = Me(AssignedToPartyID)
                    If partyaddressid > 0 Then
                        Using temppartyaddress As New cPartyAddress(_DB_, Me.GlobalClass)
                            temppartyaddress.Load(partyaddressid)
                            With temppartyaddress
                                Me.AssignedToAddress1 = .Address1
                                Me.AssignedToAddress2 = .Address2
                                Me.AssignedToCity = .City
                                Me.AssignedToState = .State
                                Me.AssignedToZip = .Zip
                                Me.AssignedToCountry = .Country
                            End With
                        End Using

                    End If
                Else
                    Me.AssignedToName = String.Empty
                    Me.AssignedToAddress1 = String.Empty
                    Me.AssignedToAddress2 = String.Empty
                    Me.AssignedToCity = String.Empty
                    Me.AssignedToState = String.Empty
                    Me.AssignedToZip = String.Empty
                    Me.AssignedToCountry = String.Empty
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Dropping the cached charge makes the next CaseCharge read resolve the new ID from the case
    ''' or the database.
    ''' </summary>
    Public Overrides Property CaseChargeID() As Integer
        Get
            Return MyBase.CaseChargeID
        End Get
        Set(ByVal Value As Integer)
            If _CaseChargeID = Value Then
                'do nothing
            Else
                'charge ID is changing
                'dispose of old obj
                _CaseCharge = Nothing
            End If
            MyBase.CaseChargeID = Value
        End Set
    End Property
    ''' <summary>
    ''' Dropping the cached transaction makes the next PostTransaction read load the new ID.
    ''' </summary>
    Public Overrides Property PostTransactionID() As Integer
        Get
            Return MyBase.PostTransactionID
        End Get
        Set(ByVal Value As Integer)
            If _PostTransactionID = Value Then
                'do nothing
            Else
                'transaction ID is changing
                'dispose of old obj
                _PostTransaction = Nothing
            End If
            MyBase.PostTransactionID = Value
        End Set
    End Property
    ''' <summary>
    ''' Dropping the cached bond type makes the next BondType read fetch the new ID from the global
    ''' cache.
    ''' </summary>
    Public Overrides Property BondTypeID() As Integer
        Get
            Return MyBase.BondTypeID
        End Get
        Set(ByVal Value As Integer)
            If _BondTypeID = Value Then
                'do nothing
            Else
                'bond type ID is changing
                'dispose of old obj
                _BondType = Nothing
            End If
            MyBase.BondTypeID = Value
        End Set
    End Property

    ''' <summary>
    ''' Unless SuppressDirty is set, a changed ID disposes the cached docket object and clears the
    ''' cache before the new ID is stored.
    ''' </summary>
    Public Overrides Property PostCaseDocketID() As Integer
        Get
            Return MyBase.PostCaseDocketID
        End Get
        Set(ByVal Value As Integer)
            If SuppressDirty = False Then
                If _PostCaseDocketID = Value Then
                    'do nothing
                Else
                    'docket ID is changing
                    'dispose of old obj
                    If _PostCaseDocket IsNot Nothing Then
                        _PostCaseDocket.Dispose()
                    End If
                    _PostCaseDocket = Nothing
                End If
            End If
            MyBase.PostCaseDocketID = Value
        End Set
    End Property
    ''' <summary>
    ''' Saves the post docket first (skipped for deleted bonds) and copies its ID back, so a docket
    ''' created in memory gets its real ID before the bond row is written. The action-taken rows and
    ''' the base row follow, and the return value is the sum of the three results.
    ''' </summary>
    Public Overrides Function Save() As Integer
        Dim iReturn As Integer = 0

        If Not Me.IsDeleted Then
            If Not Me.PostCaseDocket Is Nothing Then
                iReturn += Me.PostCaseDocket.Save
                Me.PostCaseDocketID = Me.PostCaseDocket.CaseDocketID
            End If

        End If

        iReturn += Me.CaseBondActionTakens.Save
        iReturn += MyBase.Save()
        Return iReturn
    End Function
    ''' <summary>
    ''' A changed CheckID drops the cached check; Check re-resolves it from Checks on the next read.
    ''' </summary>
    Public Overrides Property CheckID() As Integer
        Get
            Return MyBase.CheckID
        End Get
        Set(ByVal Value As Integer)
            If MyBase.CheckID = Value Then
            Else
                _Check = Nothing
            End If

            MyBase.CheckID = Value
        End Set
    End Property

    ''' <summary>
    ''' Frees everything this bond loaded or opened. Siblings' cases opened through the global cache
    ''' are closed; a charge borrowed from an opened parent case is not disposed; the post docket is
    ''' disposed only when this bond loaded its own copy. The parent case is closed last and the
    ''' change handler unhooked.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Me.IsDisposed Then Return
        MyBase.Dispose(disposing)

        If _BondNumberSiblings IsNot Nothing Then
            For Each sibb As cCaseBond In Me.BondNumberSiblings
                ' Reads the sibling's private _ParentCase field instead of its ParentCase
                ' property, so only cases actually opened are closed and none are opened here.
                If Not sibb._ParentCase Is Nothing Then
                    _GlobalClass.CloseGlobalCase(sibb._ParentCase, False)
                End If
            Next
            _BondNumberSiblings.Dispose()
            _BondNumberSiblings = Nothing
        End If
        If _ParentCase Is Nothing AndAlso Not _CaseCharge Is Nothing Then
            _CaseCharge.Dispose()
        End If
        _CaseCharge = Nothing
        UnloadChecks()
        If Not _Check Is Nothing Then
            _Check = Nothing
        End If

        ' Checks the base backing field so an action-taken collection that was never loaded is not
        ' loaded just to be disposed.
        If Not _FKT_CaseBondActionTakens Is Nothing Then
            Me.CaseBondActionTakens.Dispose()
        End If

        _BondType = Nothing
        If Not _Depositor Is Nothing Then
            _Depositor.Dispose()
        End If
        _Depositor = Nothing
        If Not _Defendant Is Nothing Then
            _Defendant.Dispose()
        End If
        _Defendant = Nothing
        If Not _PostCaseDocket Is Nothing AndAlso disposePostCaseDocket Then
            _PostCaseDocket.Dispose()
        End If
        _PostCaseDocket = Nothing
        If Not _CaseProcessAction Is Nothing Then
            _CaseProcessAction.Dispose()
        End If
        _CaseProcessAction = Nothing

        If Not _PostTransaction Is Nothing Then
            _PostTransaction.Dispose()
        End If
        _PostTransaction = Nothing

        If Not _Insurer Is Nothing Then
            _Insurer.Dispose()
        End If
        _Insurer = Nothing

        If Not _TransactionPayments Is Nothing Then
            _TransactionPayments.Dispose()
        End If
        _TransactionPayments = Nothing
        If _ParentCase IsNot Nothing Then
            _GlobalClass.CloseGlobalCase(_ParentCase, False)
            _ParentCase = Nothing
        End If

        RemoveHandler PropertyChanged, AddressOf HandlePropertyChanged
    End Sub
    ''' <summary>
    ''' Unless SuppressDirty is set, allowing release copies BondAmountPaid into BondAmountAvailable
    ''' when no check exists yet, and disallowing zeroes it. The base value is stored last.
    ''' </summary>
    Public Overrides Property CanReleaseEstreated As Boolean
        Get
            Return MyBase.CanReleaseEstreated
        End Get
        Set(value As Boolean)
            If Not SuppressDirty Then
                If value AndAlso Me.CheckID <= 0 Then
                    Me.BondAmountAvailable = Me.BondAmountPaid
                End If
                If Not value Then
                    Me.BondAmountAvailable = 0D
                End If
            End If
            MyBase.CanReleaseEstreated = value
        End Set
    End Property


    ''' <summary>
    ''' Returns distinct case IDs of bonds with this number; an empty number returns an empty list
    ''' without a query. Single quotes are doubled before the number is placed in the SQL text, and
    ''' NOLOCK reads without waiting on locks. Errors are rethrown wrapped in ApplicationException.
    ''' </summary>
    Public Shared Function CaseIDsByBondNumber(ByVal psBondNumber As String) As List(Of Integer)
        Dim tempList As New List(Of Integer)
        Dim sb As String
        Try
            If String.Compare(psBondNumber, String.Empty, True) = 0 Then
                Return tempList
            End If

            sb = "SELECT DISTINCT CaseID FROM tblCaseBond WITH (NOLOCK) WHERE BondNumber = '" & Replace(psBondNumber, "'", "''") & "'"
            Using dBR As DbDataReader = DataBaseShared.GetDataReader(sb)
                While dBR.Read
                    tempList.Add(dBR.GetInt32(0))
                End While
                dBR.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Error Finding CaseIDs by a BookingNumber: " & psBondNumber & ": " & ex.Message, ex)
        End Try
        Return tempList
    End Function
    ''' <summary>
    ''' Same as CaseIDsByBondNumber, matched on BookingNumber.
    ''' </summary>
    Public Shared Function CaseIDsByBookingNumber(ByVal psBookingNumber As String) As List(Of Integer)
        Dim tempList As New List(Of Integer)
        Dim sb As String
        Try
            If String.Compare(psBookingNumber, String.Empty, True) = 0 Then
                Return tempList
            End If

            sb = "SELECT DISTINCT CaseID FROM tblCaseBond WITH (NOLOCK) WHERE BookingNumber = '" & Replace(psBookingNumber, "'", "''") & "'"
            Using dBR As DbDataReader = DataBaseShared.GetDataReader(sb)
                While dBR.Read
                    tempList.Add(dBR.GetInt32(0))
                End While
                dBR.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Error Finding CaseIDs by a BookingNumber: " & psBookingNumber & ": " & ex.Message, ex)
        End Try
        Return tempList
    End Function
    ''' <summary>
    ''' Same pattern, returning distinct CaseBondIDs for a booking number.
    ''' </summary>
    Public Shared Function CaseBondIDsByBookingNumber(ByVal psBookingNumber As String) As List(Of Integer)
        Dim tempList As New List(Of Integer)
        Dim sb As String
        Try
            If String.Compare(psBookingNumber, String.Empty, True) = 0 Then
                Return tempList
            End If

            sb = "SELECT DISTINCT CaseBondID FROM tblCaseBond WITH (NOLOCK) WHERE BookingNumber = '" & Replace(psBookingNumber, "'", "''") & "'"
            Using dBR As DbDataReader = DataBaseShared.GetDataReader(sb)
                While dBR.Read
                    tempList.Add(dBR.GetInt32(0))
                End While
                dBR.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Error Finding CaseIDs by a BookingNumber: " & psBookingNumber & ": " & ex.Message, ex)
        End Try
        Return tempList
    End Function
    ''' <summary>
    ''' Same pattern, returning distinct CaseBondIDs for a bond number.
    ''' </summary>
    Public Shared Function CaseBondIDsByBondNumber(ByVal psBondNumber As String) As List(Of Integer)
        Dim tempList As New List(Of Integer)
        Dim sb As String
        Try
            If String.Compare(psBondNumber, String.Empty, True) = 0 Then
                Return tempList
            End If

            sb = "SELECT DISTINCT CaseBondID FROM tblCaseBond WITH (NOLOCK) WHERE BondNumber = '" & Replace(psBondNumber, "'", "''") & "'"
            Using dBR As DbDataReader = DataBaseShared.GetDataReader(sb)
                While dBR.Read
                    tempList.Add(dBR.GetInt32(0))
                End While
                dBR.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Error Finding CaseIDs by a BondNumber: " & psBondNumber & ": " & ex.Message, ex)
        End Try
        Return tempList
    End Function
    ''' <summary>
    ''' Returns 0 for a non-positive ID; otherwise the scalar CaseID is converted with CIntFromObj.
    ''' </summary>
    Public Shared Function CaseIDFromCaseBondID(ByVal pCaseBondID As Integer) As Integer
        Dim iCaseID As Integer = 0

        If pCaseBondID > 0 Then
            Dim sb As String = "SELECT CaseID FROM tblCaseBond WITH (NOLOCK) WHERE CaseBondID = " & pCaseBondID
            iCaseID = CIntFromObj(DataBaseShared.ExecuteScalar(sb))
        End If

        Return iCaseID

    End Function

    ''' <summary>
    ''' Returns an empty string for a non-positive ID; otherwise it returns the scalar result's
    ''' text.
    ''' </summary>
    Public Shared Function BondNumberFromCaseBondID(ByVal pCaseBondID As Integer) As String
        Dim psBondNumber As String = String.Empty

        If pCaseBondID > 0 Then
            Dim sb As String = "SELECT BondNumber FROM tblCaseBond WITH (NOLOCK) WHERE CaseBondID = " & pCaseBondID
            psBondNumber = DataBaseShared.ExecuteScalar(sb).ToString

        End If

        Return psBondNumber

    End Function
    ''' <summary>
    ''' Joins the IDs with spaces into one stored-procedure parameter; for example, {5, 9} becomes
    ''' "5 9". An empty array returns an empty list without calling the procedure.
    ''' </summary>
    Public Shared Function BondNumbersFromCaseBondIDs(ByVal paryCaseBondID() As Integer) As List(Of String)
        Dim tempList As New List(Of String)
        Dim sp As String
        If paryCaseBondID.Length > 0 Then
            sp = "win_BondNumbersFromCaseBondIds_2_4"
            Dim params As New List(Of KeyValuePair(Of String, Object))
            params.Add(New KeyValuePair(Of String, Object)("@BondIds", String.Join(" ", Array.ConvertAll(paryCaseBondID, Function(i As Integer) i.ToString))))
            Using dataTab As DataTable = DataBaseShared.GetDataSetFromProcedure(sp, params).Tables(0)
                For Each dr As DataRow In dataTab.Rows
                    tempList.Add(dr("BondNumber").ToString)
                Next
            End Using
        End If

        Return tempList

    End Function
    ''' <summary>
    ''' Returns each distinct bond number on the case, read with GetString, so rows are expected to
    ''' hold text.
    ''' </summary>
    Public Shared Function BondNumbersByCaseID(ByVal piCaseID As Integer) As Collections.ObjectModel.Collection(Of String)
        Dim tempList As New Collections.ObjectModel.Collection(Of String)
        Dim sb As String
        Try
            sb = "SELECT DISTINCT BondNumber FROM tblCaseBond WITH (NOLOCK) WHERE CaseID = " & piCaseID
            Using dBR As DbDataReader = DataBaseShared.GetDataReader(sb)
                While dBR.Read
                    tempList.Add(dBR.GetString(0))
                End While
                dBR.Close()
            End Using
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
        Return tempList
    End Function
    ''' <summary>
    ''' Set by PostCaseDocket when it loads its own docket copy, and read by Dispose. Nothing in
    ''' this class resets it to False.
    ''' </summary>
    Private disposePostCaseDocket As Boolean = False
    Private _bondTypeBondStatuses As cBondTypeBondStatuses = Nothing

    ''' <summary>
    ''' Applies a configured bond action. Validation, field side effects and any scripted action run
    ''' first; then the status moves by the transition defined for this action on the current
    ''' bond-type status, and the bond is saved. Afterwards the action is recorded with its auto
    ''' docket, and PostActions updates the date field and raises change notices.
    ''' </summary>
    Public Function DoAction(ByVal pbondAction As cBondAction, ByVal pActionDate As Date) As StringBuilder
        Dim lSB As StringBuilder = Nothing
        Dim actionDate As Date = pActionDate
        lSB = ValidateAction(pbondAction)
        If lSB.Length > 0 Then Return lSB

        SetCaseBondFieldsPerBondAction(pbondAction)
        PerformBondActionScriptedAction(pbondAction.ActionID)
        ' The transition is read from the status the bond is in before the change, and the result
        ' status ID is mapped through the global status cache.
        SetBondStatus(GlobalClass.BondStatuses.Item(Me.CurrentBondTypeBondStatus.BondStatusBondActions.GetByBondActionID(pbondAction.BondActionID).ResultBondStatusID), False)
        Me.Save()

        Dim tempCaseDocket As cCaseDocket = Nothing
        ' The auto-docket key is "cCaseBond." plus the action name, for example
        ' "cCaseBond.REVOKE"; no key or no case means the action is recorded without a docket.
        Dim autodocketfield As cAutoDocketField = GlobalClass.AutoDocketFields.GetByProgramKey(String.Format("cCaseBond.{0}", pbondAction.BondAction))
        Dim actionTaken As cCaseBondActionTaken
        If ParentCase IsNot Nothing AndAlso autodocketfield IsNot Nothing Then
            tempCaseDocket = ParentCase.CaseDockets.FindAutoDocket(Me.ToBaseItem, autodocketfield)
        End If
        actionTaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, pbondAction, actionDate, tempCaseDocket)
        actionTaken.Save()
        PostActions(pbondAction, actionDate)
        If lSB Is Nothing Then lSB = New StringBuilder
        Return lSB
    End Function

    ''' <summary>
    ''' Runs the globally configured action with this bond as target when the ID is positive and
    ''' known; otherwise it does nothing.
    ''' </summary>
    Private Sub PerformBondActionScriptedAction(ByVal pActionID As Integer)
        If pActionID > 0 AndAlso GlobalClass.Actions.Contains(pActionID) Then GlobalClass.Actions(pActionID).PerformAction(Me, True, True)
    End Sub

    ''' <summary>
    ''' Writes the action date into the configured date field, then raises change notices for the
    ''' computed date properties of revoke, surrender and judgment, so bound views refresh them.
    ''' </summary>
    Private Sub PostActions(ByVal pbondAction As cBondAction, ByVal pactionDate As Date)
        Dim changedArgs As System.ComponentModel.PropertyChangedEventArgs = Nothing
        Select Case pbondAction.BondAction.ToLower
            Case "revoke"
                changedArgs = New System.ComponentModel.PropertyChangedEventArgs("RevokeDate")
            Case "surrender"
                changedArgs = New System.ComponentModel.PropertyChangedEventArgs("SurrenderDate")
            Case "judgment"
                changedArgs = New System.ComponentModel.PropertyChangedEventArgs("JudgmentDate")
        End Select
        If pbondAction.DateFieldToUpdate.Length > 0 Then SetDateField(pbondAction.DateFieldToUpdate, pactionDate)
        If changedArgs IsNot Nothing Then Me.RaiseThePropertyChangedEvent(Me, changedArgs)
    End Sub

    ''' <summary>
    ''' An empty date becomes the server's current time. A field name that does not exist on the
    ''' bond is ignored.
    ''' </summary>
    Private Sub SetDateField(ByVal pDateField As String, ByVal pDate As Date)
        If pDateField.Length = 0 Then Return
        If pDate = Nothing Then pDate = _DB.GetCurrentDateTime
        If FieldExists(pDateField) Then Me.FieldByName(pDateField) = pDate
    End Sub

    ''' <summary>
    ''' Names are compared in lower case. "issue" assigns the bond number before creating the post
    ''' docket, so the docket text shows it; it then saves and shows the issued report. Forfeit and
    ''' estreat build realization records.
    ''' </summary>
    Private Sub SetCaseBondFieldsPerBondAction(ByVal pbondAction As cBondAction)
        Select Case pbondAction.BondAction.ToLower
            Case "revoke"

            Case "surrender"

            Case "issue"
                IssueBondNumberIfNecessary()
                CreatePostCaseDocket()
                Save()
                ShowIssuedReport()
            Case "forfeit", "estreat"
                CreateForfeitureRealizationRecords()
        End Select
    End Sub

    ''' <summary>
    ''' Opens the "BondIssued" report, or does nothing when that query is missing. The report
    ''' receives this bond, the clerk's party (the current user's party) and two unsaved parties
    ''' with IDs -1 and -2 that carry only the typed depositor and defendant names. It is attached
    ''' to the post docket.
    ''' </summary>
    Private Sub ShowIssuedReport()
        Dim query As cQuery = GlobalClass.Queries.GetQueryByKey("BondIssued")
        If query Is Nothing Then Return

        Dim reportItems As New List(Of FENRIZABaseClassItem)
        Dim reportFieldNames As New List(Of String)
        Dim reportFlags As New List(Of Boolean)

        reportItems.Add(Me)
        reportFieldNames.Add("")
        reportFlags.Add(False)

        Dim clerkParty As New cParty(_DB_, GlobalClass)
        clerkParty.Load(_DB.CurrentUser.PartyID)
        reportItems.Add(clerkParty)
        reportFieldNames.Add("CLKPartyID")
        reportFlags.Add(True)

        Dim tempDepositor As New cParty(_DB_, GlobalClass)
        ' SuppressDirty keeps these in-memory parties from being marked changed while their IDs
        ' and names are filled.
        tempDepositor.SuppressDirty = True
        tempDepositor.PartyID = -1
        Dim depositorPartyName As cPartyName = tempDepositor.PartyNames.CreateNew
        depositorPartyName.LastOrBusinessName = DepositorName
        reportItems.Add(tempDepositor)
        reportFieldNames.Add("DEPPartyID")
        reportFlags.Add(True)

        Dim tempDefendant As New cParty(_DB_, GlobalClass)
        tempDefendant.SuppressDirty = True
        tempDefendant.PartyID = -2
        Dim defendantPartyName As cPartyName = tempDefendant.PartyNames.CreateNew
        defendantPartyName.LastOrBusinessName = DefendantName
        reportItems.Add(tempDefendant)
        reportFieldNames.Add("DEFPartyID")
        reportFlags.Add(True)

        GlobalClass.ShowReport(query.QueryID, reportItems.ToArray, reportFieldNames.ToArray, reportFlags.ToArray, Nothing, Nothing, PostCaseDocket)
    End Sub

    ''' <summary>
    ''' Returns an empty builder for every action as written, so DoAction always continues past its
    ''' check.
    ''' </summary>
    Private Function ValidateAction(ByVal pbondAction As cBondAction) As StringBuilder
        Dim lSB As New StringBuilder
        Select Case pbondAction.BondAction.ToLower
            Case "revoke"

            Case "surrender"

        End Select
        Return lSB
    End Function

    ''' <summary>
    ''' Estreats a bond. It records the ESTREAT action, stamps the forfeit date and the current
    ''' user, builds realization records and saves. It then finds the estreat auto docket, advances
    ''' the status, aligns the action date and docket link, and saves again to persist the
    ''' action-taken changes. ParentCase must resolve for the docket lookup.
    ''' </summary>
    Public Sub Estreat(ByVal pforfeitDate As Date)
        Dim tempCaseDocket As cCaseDocket = Nothing
        Dim bondActiontaken As cCaseBondActionTaken = Nothing

        bondActiontaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, _GlobalClass.BondActions.GetByBondAction("ESTREAT"), pforfeitDate, Nothing)
        ForfeitDate = pforfeitDate
        ForfeitByUserID = Me._DB.CurrentUser.PartyID
        CreateForfeitureRealizationRecords()

        Save()

        tempCaseDocket = ParentCase.CaseDockets.FindAutoDocket(Me.ToBaseItem, _GlobalClass.AutoDocketFields.GetByProgramKey("cCaseBond.Estreat"))
        IncrementStatus(_GlobalClass.BondActions.GetByBondAction("ESTREAT"), False)
        bondActiontaken.ActionDate = Me.ForfeitDate
        If tempCaseDocket IsNot Nothing Then bondActiontaken.CaseDocketID = tempCaseDocket.CaseDocketID

        Save()
    End Sub
    ''' <summary>
    ''' Forfeits a cash bond through CreateForfeitCashBondTransaction and records the FORFEIT action
    ''' with that transaction and its receipt on the forfeit auto docket. Surety bonds do none of
    ''' this work.
    ''' </summary>
    Public Sub Forfeit(ByVal pForfeitDate As Date)
        Dim tempCaseDocket As cCaseDocket = Nothing
        Dim bondActiontaken As cCaseBondActionTaken = Nothing

        If Me.CashBondBehavior Then
            'Forfeit Cash Bond
            '
            bondActiontaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, _GlobalClass.BondActions.GetByBondAction("FORFEIT"), Nothing, Nothing)

            Dim tempTrans As cTransaction = Me.CreateForfeitCashBondTransaction
            'BUG IN TRANSACTION; Sets ForfeitTransactionID to wrong ID
            'BUG REPRODUCTION STEPS:
            '1. Issue two bonds
            '2. Remove Transaction (in tblTransaction) with smaller TransactionID
            '3. Attempt to Undo Forfeit on 1. the bond created first then 2. the leftover bond
            Me.ForfeitTransactionID = tempTrans.TransactionID
            ' The forfeit date and user come from the transaction's cashier stamp rather than from
            ' pForfeitDate.
            Me.ForfeitDate = tempTrans.CashierDate
            Me.ForfeitByUserID = tempTrans.CashierByUserID

            CreateForfeitureRealizationRecords()

            Save()

            '
            ' If bond is attached to inmate/case, then add docket script
            '
            If Not ParentCollection Is Nothing AndAlso TypeOf ParentCollection.ParentItem Is cCase Then
                ' The receipt is attached only when the bond sits in a case's collection and the
                ' case has a matching auto docket.
                tempCaseDocket = ParentCase.CaseDockets.FindAutoDocket(Me.ToBaseItem, _GlobalClass.AutoDocketFields.GetByProgramKey("cCaseBond.Forfeit"))
                If Not tempCaseDocket Is Nothing Then
                    Using reportStream As IO.Stream = tempTrans.GetReceiptStream
                        tempCaseDocket.Documents.AddPDFStream(reportStream, 1, True)
                    End Using
                End If
                tempCaseDocket = Nothing
            End If
            'And add a transaction to the bond action taken
            bondActiontaken.AddTransaction(tempTrans, "FORFEIT", Nothing)
            IncrementStatus(_GlobalClass.BondActions.GetByBondAction("FORFEIT"), False)
        End If

        bondActiontaken.ActionDate = Me.ForfeitDate
        If tempCaseDocket IsNot Nothing Then bondActiontaken.CaseDocketID = tempCaseDocket.CaseDocketID
        Save()
    End Sub

    ''' <summary>
    ''' Grants a motion to set aside a forfeited surety bond. An ESTREATUREUNPAID bond is only
    ''' marked released now. Otherwise realizations are adjusted by pamount, release of the estreat
    ''' is allowed, and the available amount becomes motioned minus already released; for example,
    ''' 400 motioned with 100 released leaves 300. The MOTION action and status step run for every
    ''' bond.
    ''' </summary>
    Public Sub MotionToSetAside(ByVal pamount As Decimal)
        If Me.SuretyBondBehavior AndAlso Me.ForfeitDate <> Nothing Then
            If Me.CurrentBondStatus Is _GlobalClass.BondStatuses.GetByBondStatus("ESTREATUREUNPAID") Then
                'don't allow estreated bond to be released after the forfeiture was undone
                ReleasedDate = _DB.GetCurrentDateTime
                ReleaseByUserID = _DB.CurrentUser.PartyID
            Else
                'The obligation is excused but still on the books.  We can do this if the Bond has 
                'a surety or cash.  If cash, the bond can be converted to Refund if it hasn't
                'already been refunded.
                CasebondForfeitureRealizations.AdjustRealizationsForMotionToSetAside(pamount)
                ' Setting CanReleaseEstreated first copies BondAmountPaid into available; the next
                ' lines overwrite that with motioned minus released.
                CanReleaseEstreated = True
                'added 2/25/2013 problem when setting the bond amount motioned below, it was throwing a sqlerror, because was less than checks on this bond.
                '
                BondAmountMotioned = pamount
                BondAmountAvailable = BondAmountMotioned - BondAmountReleased
                ReleasedDate = _DB.GetCurrentDateTime
                ReleaseByUserID = _DB.CurrentUser.PartyID
                Save()
            End If
        End If
        Dim lbat As cCaseBondActionTaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, _GlobalClass.BondActions.GetByBondAction("MOTION"), ReleasedDate, Nothing)
        IncrementStatus(_GlobalClass.BondActions.GetByBondAction("MOTION"), False)
        Save()
    End Sub
    ''' <summary>
    ''' Releases a bond using a master financial and a disbursement manager. It sets the release
    ''' date, records a RELEASE action, pays fees with PayFees2, writes checks with CreateChecks,
    ''' stamps the user, advances the status and saves. It returns the fee transaction, which is
    ''' Nothing when no fee was paid.
    ''' </summary>
    Public Function Release(ByVal pReleasedDate As Date, disbursementmanager As cDisbursementManager _
                               , ByRef sbProblems As StringBuilder, pbondaction As cBondAction, cMF As cMasterFinancial) As cTransaction
        If sbProblems Is Nothing Then sbProblems = New StringBuilder
        Dim tempTransaction As cTransaction = Nothing
        Dim CURL As String = String.Empty
        Dim FieldName As String = String.Empty
        ' Releasing several bonds with the same date: assigning Nothing and then the same date
        ' again forces a change to register even though the value is equal.
        If Me.ReleasedDate = pReleasedDate Then
            'get at Seconds level so that its possible to release each bond one after other 
            Dim d As Date = Me.ReleasedDate
            Me.ReleasedDate = Nothing
            Me.ReleasedDate = d
        Else
            Me.ReleasedDate = pReleasedDate
        End If

        'create bat with new cTransaction
        Dim tempCaseBAT As cCaseBondActionTaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, _GlobalClass.BondActions.GetByBondAction("RELEASE"), Me.ReleasedDate, Nothing)
        'possible create transaction is required so save detail records in it
        tempTransaction = Me.PayFees2(disbursementmanager, tempCaseBAT, cMF)

        'add checks and updata CaseBondList
        CreateChecks(disbursementmanager, tempCaseBAT)


        Me.ReleaseByUserID = Me._DB.CurrentUser.PartyID
        Me.IncrementStatus(pbondaction, False)
        Me.Save()

        Return tempTransaction


    End Function
    ''' <summary>
    ''' Writes one check per recipient in the disbursement manager. Recipients with a party get a
    ''' check-fee transaction marked PENDINGCHECK and a new check to that party; recipients without
    ''' a party are refunded to the depositor or assigned-to through CreateCheckRecord. It stops at
    ''' once when no money remains after pending checks.
    ''' </summary>
    Private Sub CreateChecks(pdisbursementmanager As cDisbursementManager, ByVal pCBAT As cCaseBondActionTaken)

        If Not BondAmountAvailable - AmountOfPendingChecks > 0D Then Return

        Dim tempTrans As cTransaction = Nothing
        Dim tempCheck As cCheck = Nothing
        Dim tempCheckDetail As cCheckDetail = Nothing
        Dim lDocketID As Integer = 0
        If Me.PostCaseDocketID > 0 Then
            lDocketID = Me.PostCaseDocketID
        End If
        'released the entire amount of the bond
        For Each cr As cCheckRecipient In pdisbursementmanager.Checks
            If Not cr.Party Is Nothing Then
                tempTrans = New cTransaction(_DB_, _GlobalClass)
                ' The check-fee detail carries the MasterGLID of the bond type's check account.
                tempTrans.AddFeeDetail(_GlobalClass.Fees(Me.BondType.CheckFee(Me).FeeID), 1, cr.Amount, eEntryType.NORMAL, Me, _GlobalClass.CheckAccounts.Item(Me.BondType.CheckAccount(Me).CheckAccountID).MasterGLID, "")
                tempTrans.SaveTransaction(False, eTransactionStatus.PENDINGCHECK, Nothing)
                tempCheck = New cCheck(_DB_, _GlobalClass, Me.BondType.CheckAccount(Me).CheckAccountID, cr.Party.PartyID)
                tempCheck.Save()
                ' CheckID is overwritten for each party check, so after the loop it holds the last
                ' check created.
                Me.CheckID = tempCheck.CheckID
                If ParentCase Is Nothing Then
                    ' With no loaded case, the detail uses the stored CaseID and 0 as third
                    ' argument; with a loaded case it uses that case's ID and -1.
                    tempCheck.AddDetail(Me.CaseID, Me.CaseBondID, 0, cr.Amount, "Paid from Refund of BondNumber " & Me.BondNumber, tempTrans.TransactionID, 0, 0, "")
                Else
                    tempCheck.AddDetail(ParentCase.CaseID, Me.CaseBondID, -1, cr.Amount, "Paid from Refund of BondNumber " & Me.BondNumber, tempTrans.TransactionID, 0, 0, "")
                End If
                '
                '   create detail image
                '
                If lDocketID > 0 Then
                    Using newImage As New cCheckDetailImage(Me._DB, Me._GlobalClass)
                        newImage.SourceTableName = "tblCaseDocket"
                        newImage.SourceTableID = lDocketID
                        newImage.CheckDetailID = tempCheck.CheckDetails.Items(0).CheckDetailID
                        newImage.Save()
                    End Using

                End If

                pCBAT.AddTransaction(tempTrans, "Check", tempCheck.CheckDetails.Items(0))
                tempCheck.Dispose()
            Else
                'party is nothing for this checkrecipient; which means refund to original depositor
                tempTrans = New cTransaction(_DB_, _GlobalClass)
                tempTrans.AddFeeDetail(_GlobalClass.Fees(Me.BondType.CheckFee(Me).FeeID), 1, cr.Amount, eEntryType.NORMAL, Me, _GlobalClass.CheckAccounts.Item(Me.BondType.CheckAccount(Me).CheckAccountID).MasterGLID, "")
                tempTrans.SaveTransaction(False, eTransactionStatus.PENDINGCHECK, Nothing)

                Me.CreateCheckRecord(tempTrans, pCBAT)
            End If
            ' Each transaction takes the assigned-to name and address when one is set, otherwise
            ' the depositor's, and is saved and disposed.
            With tempTrans
                If String.Compare(AssignedToName, String.Empty) = 0 Then
                    .TransactionName = Me.DepositorName
                    .Address1 = Me.DepositorAddress1
                    .Address2 = Me.DepositorAddress2
                    .City = Me.DepositorCity
                    .State = Me.DepositorState
                    .Zip = Me.DepositorZip
                Else
                    .TransactionName = Me.AssignedToName
                    .Address1 = Me.AssignedToAddress1
                    .Address2 = Me.AssignedToAddress2
                    .City = Me.AssignedToCity
                    .State = Me.AssignedToState
                    .Zip = Me.AssignedToZip
                End If
                .Save()
                .Dispose()
            End With
        Next

    End Sub
    ''' <summary>
    ''' Releases a bond to an explicit list of recipients. The given case fees are paid first
    ''' through PayFees. Checks are then written for recipients with a positive amount, and with
    ''' pReclaimRemaining what is left is either reclaimed or limited to the pending checks. It
    ''' returns an empty builder.
    ''' </summary>
    Public Function Release(ByVal pReleasedDate As Date, ByVal CheckRecipients As Collections.ObjectModel.Collection(Of cCheckRecipient),
                            ByVal pReclaimRemaining As Boolean,
                               ByVal pcaseFees As Collections.ObjectModel.Collection(Of cCaseFee),
                               pbondaction As cBondAction) As StringBuilder

        Dim retSB As New StringBuilder
        Dim CURL As String = String.Empty
        Dim FieldName As String = String.Empty
        If Me.ReleasedDate = pReleasedDate Then
            'get at Seconds level so that its possible to release each bond one after other 
            Dim d As Date = Me.ReleasedDate
            Me.ReleasedDate = Nothing
            Me.ReleasedDate = d
        Else
            Me.ReleasedDate = pReleasedDate
        End If

        'create bat with new cTransaction
        Dim tempCaseBAT As cCaseBondActionTaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, _GlobalClass.BondActions.GetByBondAction("RELEASE"), Me.ReleasedDate, Nothing)
        ' Fees are paid before checks, so PayFees reduces the money the checks can use.
        If Not pcaseFees Is Nothing Then Me.PayFees(pcaseFees, tempCaseBAT)

        ' The checks and reclaim steps are skipped entirely when nothing remains after pending
        ' checks.
        If Me.BondAmountAvailable - Me.AmountOfPendingChecks > 0D Then
            Dim tempTrans As cTransaction = Nothing
            Dim tempCheck As cCheck = Nothing
            Dim tempCheckDetail As cCheckDetail = Nothing
            For Each cr As cCheckRecipient In CheckRecipients
                If cr.Amount > 0D Then
                    If Not cr.Party Is Nothing Then
                        tempTrans = New cTransaction(_DB_, _GlobalClass)
                        tempTrans.AddFeeDetail(_GlobalClass.Fees(Me.BondType.CheckFee(Me).FeeID), 1, cr.Amount, eEntryType.NORMAL, Me, _GlobalClass.CheckAccounts.Item(Me.BondType.CheckAccount(Me).CheckAccountID).MasterGLID, "")

                        tempTrans.SaveTransaction(False, eTransactionStatus.PENDINGCHECK, Nothing)
                        tempCheck = New cCheck(_DB_, _GlobalClass, Me.BondType.CheckAccount(Me).CheckAccountID, cr.Party.PartyID)
                        tempCheck.Save()
                        If ParentCase Is Nothing Then
                            tempCheck.AddDetail(Me.CaseID, Me.CaseBondID, 0, cr.Amount, "Paid from Refund of BondNumber " & Me.BondNumber, tempTrans.TransactionID, 0, 0, "")
                        Else
                            tempCheck.AddDetail(Me.ParentCase.CaseID, Me.CaseBondID, -1, cr.Amount, "Paid from Refund of BondNumber " & Me.BondNumber, tempTrans.TransactionID, 0, 0, "")
                        End If

                        tempCaseBAT.AddTransaction(tempTrans, "Check", tempCheck.CheckDetails.Items(0))
                        tempCheck.Dispose()
                    Else
                        tempTrans = New cTransaction(_DB_, _GlobalClass)
                        tempTrans.AddFeeDetail(_GlobalClass.Fees(Me.BondType.CheckFee(Me).FeeID), 1, cr.Amount, eEntryType.NORMAL, Me, _GlobalClass.CheckAccounts.Item(Me.BondType.CheckAccount(Me).CheckAccountID).MasterGLID, "")
                        tempTrans.SaveTransaction(False, eTransactionStatus.PENDINGCHECK, Nothing)

                        Me.CreateCheckRecord(tempTrans, tempCaseBAT)
                    End If
                    With tempTrans

                        If String.Compare(AssignedToName, String.Empty) = 0 Then
                            .TransactionName = Me.DepositorName
                            .Address1 = Me.DepositorAddress1
                            .Address2 = Me.DepositorAddress2
                            .City = Me.DepositorCity
                            .State = Me.DepositorState
                            .Zip = Me.DepositorZip
                        Else
                            .TransactionName = Me.AssignedToName
                            .Address1 = Me.AssignedToAddress1
                            .Address2 = Me.AssignedToAddress2
                            .City = Me.AssignedToCity
                            .State = Me.AssignedToState
                            .Zip = Me.AssignedToZip
                        End If
                        .Save()
                        .Dispose()

                    End With
                End If

            Next
            ' With a reclaim fee the remainder after pending checks goes to a reclaim transaction;
            ' without one, BondAmountAvailable is cut to the pending-check total so the checks can
            ' still be printed.
            If pReclaimRemaining Then
                If Me.BondType.ReclaimFee(Me) IsNot Nothing Then
                    Me.CreateReclaimTransaction(Me.BondAmountAvailable - Me.AmountOfPendingChecks, tempCaseBAT)
                Else
                    Me.BondAmountAvailable = Me.AmountOfPendingChecks    'this ensures that checks are printed even though bond is not to be reclaimed
                End If
            End If

        End If

        ' Clear and Nothing force Checks to reload on the next read, which picks up the checks
        ' created above.
        Me.Checks.Clear()
        Me.Checks = Nothing
        Me.ReleaseByUserID = Me._DB.CurrentUser.PartyID
        Me.Save()

        ' The status moves after the save, so the new status is stored by the next Save of the
        ' bond.
        Me.IncrementStatus(pbondaction, False)

        Return retSB


    End Function


    ''' <summary>
    ''' Posts a READYTOPOST bond; any other status returns Nothing without changes. Cash bonds
    ''' create and post a payment transaction, take their post date and user from its cashier stamp,
    ''' and attach the receipt to the post docket. Surety bonds take the given date and the current
    ''' user. A number is assigned when needed, a POST action is recorded, the status advances and
    ''' the bond is saved.
    ''' </summary>
    Public Function Post(ByVal pcPaymentType As cPaymentType, ByVal pPostDate As DateTime) As cTransaction

        Dim tempTrans As cTransaction = Nothing
        'Just in case this is being called from somewhere else in code not lock down,
        'force just a check of Post status
        '
        If Not Me.CurrentBondStatus Is _GlobalClass.BondStatuses.GetByBondStatus("READYTOPOST") Then Return tempTrans

        Dim lPostDate As DateTime = pPostDate
        ' A default post date means "now" by the server clock.
        If lPostDate = Nothing Then
            lPostDate = Me._DB.GetCurrentDateTime()
        End If

        If Not Me.CaseCharge Is Nothing Then
            ' The charge is saved first so CaseChargeID holds its real ID before the bond is
            ' written.
            Me.CaseCharge.Save()
            Me.CaseChargeID = Me.CaseCharge.CaseChargeID
        End If

        If Me.CashBondBehavior Then
            'Set the Post stuff that occurs for an initial Cash Bond Post
            '     * There is a requirement in court to handle cash bonds opposite of jail.
            '     * Cash bonds need an entry in the financial system immediately for accounting.
            '     * After the cash bond is created, then the balance on the bond can be transferred
            '     * to another person as an entry in the financial subsystem.
            tempTrans = Me.CreateBondPaymentTransaction(pcPaymentType, "Cash Bond payment for bond# " & Me.BondNumber, Nothing, Nothing)

            If tempTrans Is Nothing Then
                Return tempTrans
            End If

            Me.PostTransactionID = tempTrans.TransactionID
            Me.PostTransaction = tempTrans
            ' The bond's MasterGLID follows the first disbursement of the first detail's fee.
            Me.MasterGLID = tempTrans.TransactionDetails.Items(0).Fee.FeeDisbursements.Items(0).MasterGLID
            Me.PostDate = tempTrans.CashierDate     ' us the cashier date, the accounting date wont advance until
            'the cashier closes the period so it should be the same as the 
            'accounting date during the open cashier day.
            Me.PostByUserID = tempTrans.CashierByUserID

            ' The receipt is attached only when a post docket already exists; it is saved as a PDF
            ' document and the docket icon is switched to show an attachment.
            If Not Me.PostCaseDocket Is Nothing Then
                Using reportStream As IO.Stream = tempTrans.GetReceiptStream()
                    If Not reportStream Is Nothing Then

                        Dim tempDocument As cDocument = Me.PostCaseDocket.Documents.CreateNew
                        With tempDocument
                            .SourceTableName = Me.PostCaseDocket.GetTableName
                            .SourceTableID = Me.PostCaseDocket.ID
                            .DocumentExtension = "pdf"
                            .DocumentSequence = 1
                            .PageSequence = Me.PostCaseDocket.Documents.Count
                            .Save()

                            reportStream.Position = 0

                            .SaveImage(reportStream, True, 0, True, "", True, True)
                            .Save()
                        End With

                    End If
                End Using

                Me.PostCaseDocket.DocketIcon = eDocketIcon.DocketwithAttachment

                Me.PostCaseDocket.Save()
            End If


        Else
            'Therefore Surety Bond
            Me.PostDate = lPostDate
            Me.PostByUserID = Me._DB.CurrentUser.PartyID
        End If

        ' Bond types with a sequence get the next number when the current one is blank or
        ' "PENDING". For example, code "CB" and sequence 42 give "CB000042", or "000042" without
        ' the type code.
        If Me.BondType.SequenceNumberID > 0 Then
            If BondNumber.Trim().Length = 0 OrElse String.Compare(BondNumber, "PENDING", True) = 0 Then
                Dim x As Integer = _GlobalClass.SequenceNumbers(Me.BondType.SequenceNumberID).GetNextSequenceNumber()

                If BondType.IncludeBondTypeInBondNumber Then
                    BondNumber = String.Format("{0}{1}", Me.BondType.BondTypeCode, x.ToString("000000"))
                Else
                    BondNumber = String.Format("{0}", x.ToString("000000"))
                End If
            End If
        End If
        Me.NewBond = False
        ' The POST action records the post docket, and for cash bonds the transaction, so
        ' UndoCaseBondActionTaken can reverse it later.
        Dim tempCaseBAT As cCaseBondActionTaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, _GlobalClass.BondActions.GetByBondAction("POST"), Me.PostDate, Me.PostCaseDocket)
        If Not tempTrans Is Nothing Then tempCaseBAT.AddTransaction(tempTrans, "Post Bond", Nothing)
        'We have all info needed for a Post action
        IncrementStatus(_GlobalClass.BondActions.GetByBondAction("POST"), False)
        Me.Save()
        Return tempTrans

    End Function
    ''' <summary>
    ''' Same numbering rule as in Post, except that a whitespace-only number is kept here because
    ''' only Length is tested.
    ''' </summary>
    Public Sub IssueBondNumberIfNecessary()
        If Me.BondType IsNot Nothing AndAlso Me.BondType.SequenceNumberID > 0 Then
            If Me.BondNumber.Length = 0 OrElse String.Compare(Me.BondNumber, "PENDING", True) = 0 Then
                Dim x As Integer = _GlobalClass.SequenceNumbers(Me.BondType.SequenceNumberID).GetNextSequenceNumber()
                If Me.BondType.IncludeBondTypeInBondNumber Then
                    Me.BondNumber = String.Format("{0}{1}", Me.BondType.BondTypeCode, x.ToString("000000"))
                Else
                    Me.BondNumber = String.Format("{0}", x.ToString("000000"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes payment of an estreature through CreateBondPaymentTransaction and stores it as the
    ''' forfeit transaction. A posted payment (cashier date set) marks the bond paid and released,
    ''' attaches the receipt, builds realizations and records a PAYESTREATURE action with a status
    ''' step. A pending transaction only stores the ID. A Nothing transaction throws.
    ''' </summary>
    Public Function PayEstreature(ByRef pcPaymenttype As cPaymentType, ByVal pReference As String, Optional ByVal pestreaturePayment As cTransactionPayment = Nothing) As cTransaction

        Dim tempTrans As cTransaction = Me.CreateBondPaymentTransaction(pcPaymenttype, pReference & " -Estreated Bond payment for bond# " & Me.BondNumber, pestreaturePayment, ParentCase)

        If Not tempTrans Is Nothing Then
            'Then there is an estreatment for this bond
            Me.ForfeitTransactionID = tempTrans.TransactionID
            Dim tempcasedocket As cCaseDocket = Nothing

            If tempTrans.CashierDate <> Nothing Then   'this is a good payment
                ' The paid amount is the transaction's payment total, and nothing stays available
                ' for refund.
                Me.BondAmountPaid = tempTrans.TransactionPayments.TotalPayments
                Me.BondAmountAvailable = 0D
                Me.ReleasedDate = tempTrans.CashierDate
                ReleaseByUserID = tempTrans.CashierByUserID

                Me.Save()
                If Not ParentCollection Is Nothing AndAlso TypeOf ParentCollection.ParentItem Is cCase Then
                    ' The receipt goes to the case's "Receipt" auto docket only when the bond sits
                    ' in a case collection.
                    tempcasedocket = ParentCase.CaseDockets.FindAutoDocket(Me.ToBaseItem, "Receipt")
                    If Not tempcasedocket Is Nothing Then
                        Dim reportStream As IO.Stream = tempTrans.GetReceiptStream()
                        If Not reportStream Is Nothing Then
                            tempcasedocket.Documents.AddPDFStream(reportStream, 1, True)
                            reportStream.Dispose()
                            tempcasedocket.DocketIcon = eDocketIcon.DocketwithAttachment
                            tempcasedocket.Save()
                        End If
                    End If
                End If
                Me.CreateForfeitureRealizationRecords()
                Dim tempCaseBAT As cCaseBondActionTaken = Me.CaseBondActionTakens.AddActionTaken(Me.CaseBondID, _GlobalClass.BondActions.GetByBondAction("PAYESTREATURE"), tempTrans.CashierDate, tempcasedocket)
                tempCaseBAT.AddTransaction(tempTrans, "Pay Estreature", Nothing)
                IncrementStatus(_GlobalClass.BondActions.GetByBondAction("PAYESTREATURE"), False)

            End If
            Me.Save()
        Else
            Throw New ApplicationException("Failed to create a Bond Payment Transaction for Estreated Bond payment for bond# " & Me.BondNumber)
        End If
        Return tempTrans

    End Function
    '
    Public Function UndoAction(ByVal pbondAction As cBondAction, Optional ByVal pCBAT As cCaseBondActionTaken = Nothing) As StringBuilder
        ' Undoes one bond action. Without pCBAT it picks the first action-taken row for that
        ' action with no UndoDate and reverses it record by record. When no row is found, it falls
        ' back to DoOldUndoAction, keyed on the action's undo name.
        Dim lSB As StringBuilder = Nothing
        Try
            Dim caseBondActionTaken As cCaseBondActionTaken = Nothing
            If pCBAT Is Nothing Then
                If pbondAction IsNot Nothing Then
                    For Each at As cCaseBondActionTaken In Me.CaseBondActionTakens
                        If at.BondActionID = pbondAction.BondActionID AndAlso at.UndoDate = Nothing Then
                            caseBondActionTaken = at
                            Exit For
                        End If
                    Next
                End If
            Else
                caseBondActionTaken = pCBAT
            End If
            If caseBondActionTaken Is Nothing Then
                lSB = DoOldUndoAction(pbondAction)
            Else
                lSB = UndoCaseBondActionTaken(caseBondActionTaken)
            End If
        Catch
            Throw
        End Try
        Return lSB
    End Function
    '
    ' Both methods for undoing a bond action should set the same fields on the casebond
    '
    Private Function UndoCaseBondActionTaken(ByVal pCBAT As cCaseBondActionTaken) As StringBuilder
        ' Reverses one action-taken row. It validates first and returns the messages if any. Each
        ' unreversed transaction is then undone: checks are invalidated when unnumbered, and other
        ' transactions are reversed and voided. Finally the undo is stamped, the status and fields
        ' are reset, and the receipt is filed on the undo auto docket in this case and every other
        ' case whose fees were touched.
        Dim casesToMonitor As New SortedList(Of Integer, cCase)
        ' caseOrder records the opening order so Finally closes exactly the cases opened here;
        ' casesToMonitor is keyed by case ID.
        Dim caseOrder As New List(Of Integer)

        Dim lSB As StringBuilder = Nothing
        Dim caseBondAction_sb As New StringBuilder

        Dim tTrans As cTransaction
        Dim tempCheck As cCheck
        Try
            lSB = ValidateUndoAction(pCBAT)
            If lSB.Length > 0 Then Return lSB

            tTrans = Nothing
            tempCheck = Nothing
            Dim transactions As New List(Of cTransaction)
            Dim tChecks As New List(Of cCheck)
            Dim undo_date As Date = _DB.GetCurrentDateTime
            Dim settingchanged As Boolean = False
            Dim checkDisposed As Boolean = False
            Dim tBatrans As cCaseBondActionTakenTransaction = Nothing
            For ix As Integer = 0 To pCBAT.CaseBondActionTakenTransactions.Count - 1
                tBatrans = pCBAT.CaseBondActionTakenTransactions.Items(ix)

                If Not tBatrans.Reversed AndAlso tBatrans.TransactionID > 0 Then
                    If tBatrans.CheckID > 0 Then
                        ' A check already in the bond's Checks is used in place and left
                        ' undisposed; otherwise a loaded copy is disposed after use.
                        If Me.Checks.Contains(tBatrans.CheckID) Then
                            tempCheck = Me.Checks.Item(tBatrans.CheckID)
                            checkDisposed = False
                        Else
                            tempCheck = New cCheck(_DB_, _GlobalClass)
                            tempCheck.Load(tBatrans.CheckID)
                            checkDisposed = True
                        End If
                        ' Only checks that have no number yet are invalidated; their transactions
                        ' are reversed by the check itself.
                        If tempCheck.CheckNumber = 0 Then
                            tempCheck.InvalidateCheckDetailsAndReverseTransactionsIfNecessary(Me.CaseBondID)
                            settingchanged = True
                        End If
                        If checkDisposed Then tempCheck.Dispose()
                    Else
                        tTrans = New cTransaction(_DB_, _GlobalClass)
                        tTrans.Load(tBatrans.TransactionID)
                        For Each tDetail As cTransactionDetail In tTrans.TransactionDetails
                            If tDetail.CaseFeeID > 0 Then
                                'get at Case Object if any and set it to Transaction Detail so that GL Records could be reversed and they would also have related casefeeid
                                Dim offCase As Integer = cCaseFee.GetCaseIDFromCaseFeeID(tDetail.CaseFeeID)

                                If offCase > 0 Then
                                    If Not caseOrder.Contains(offCase) Then
                                        caseOrder.Add(offCase)
                                        ' A case that cannot be opened is removed from both lists
                                        ' again, so the Finally loop never closes Nothing.
                                        casesToMonitor.Add(offCase, _GlobalClass.OpenGlobalCase(offCase))
                                        If casesToMonitor.Item(offCase) Is Nothing Then
                                            casesToMonitor.Remove(offCase)
                                            caseOrder.RemoveAt(caseOrder.Count - 1)
                                        End If
                                    End If
                                    ' Giving each detail its live case fee lets the GL reversals
                                    ' carry the case fee ID.
                                    If casesToMonitor.ContainsKey(offCase) Then tDetail.CaseFee = casesToMonitor.Item(offCase).CaseFees.Item(tDetail.CaseFeeID)
                                End If
                            End If
                            tDetail.ReverseEntries(undo_date, _DB.CurrentUser.PartyID, tTrans.CashierDate, Nothing)
                            ' Only REVERSE entries on this bond's post fee return money to the
                            ' bond; for example, a reversed amount of 150 adds 150 to
                            ' BondAmountAvailable.
                            If tDetail.CaseBondID = Me.CaseBondID AndAlso tDetail.FeeID = Me.PostBondFeeID Then
                                If tDetail.eEntryType = eEntryType.REVERSE Then
                                    Me.BondAmountAvailable = Me.BondAmountAvailable + tDetail.ReversedAmount
                                End If
                            End If
                            tDetail.Save()
                        Next
                        tTrans.TransactionPayments.VoidPayments(undo_date)

                        tTrans.VoidDate = undo_date
                        tTrans.VoidByUserID = _DB.CurrentUser.PartyID
                        tTrans.VoidRelatedCheckDetails()
                        tTrans.SaveTransaction(True, eTransactionStatus.NOTSET, Nothing)
                        tTrans.Save()
                    End If
                    tBatrans.Reversed = True

                End If
            Next

            If settingchanged Then
                Dim tpce As New System.ComponentModel.PropertyChangedEventArgs("CheckNumber")
                Me.RaiseThePropertyChangedEvent(Me, tpce)
            End If

            pCBAT.UndoDate = undo_date
            pCBAT.UndoByUserID = _DB.CurrentUser.PartyID
            ' The status goes through SetBondStatus with Undo True, so a status repeated in the
            ' history is kept.
            SetBondStatus(_GlobalClass.BondStatuses.Item(Me.CurrentBondTypeBondStatus.BondStatusBondActions.GetByBondActionAndUndo(pCBAT.BondActionID, True).ResultUndoBondStatusID), True)
            SetCaseBondFieldsPerUndoBondAction(_GlobalClass.BondActions.Item(pCBAT.BondActionID))

            Me.Save()

            Dim autodocketfield As cAutoDocketField = _GlobalClass.AutoDocketFields.GetByProgramKey(String.Format("cCaseBond.{0}", pCBAT.BondAction.UndoBondAction))
            Dim lcasedocket As cCaseDocket = Nothing
            If Not ParentCase Is Nothing AndAlso Not autodocketfield Is Nothing Then
                ' tTrans is the last transaction reversed; when only checks were undone, no undo
                ' docket is filed.
                If tTrans IsNot Nothing Then
                    Dim tempcasedocket As cCaseDocket = Me.ParentCase.CaseDockets.FindAutoDocket(Me.ToBaseItem, autodocketfield)

                    If Not tempcasedocket Is Nothing Then
                        pCBAT.UndoCaseDocketID = tempcasedocket.CaseDocketID
                        Dim strmIn As IO.Stream = tTrans.GetReceiptStream()
                        tempcasedocket.Documents.AddPDFStream(strmIn, 1, True)
                        tempcasedocket.Save()

                        Dim newfieldslist() As String = New String() {"CaseID", "DocketSequenceNumber", "SourceTableName", "SourceTableID", "HighLight", "DocketIcon"}
                        Dim casestoMonitorEnum As IEnumerator(Of KeyValuePair(Of Integer, cCase)) = casesToMonitor.GetEnumerator
                        casestoMonitorEnum.Reset()

                        ' The undo docket and receipt are copied into every monitored case except
                        ' this bond's own, rewinding the stream each time.
                        While casestoMonitorEnum.MoveNext
                            If casestoMonitorEnum.Current.Value.CaseID <> Me.CaseID Then
                                strmIn.Position = 0
                                lcasedocket = casestoMonitorEnum.Current.Value.CaseDockets.CreateNew()
                                tempcasedocket.CopyTo(lcasedocket, newfieldslist)
                                lcasedocket.Save()
                                lcasedocket.Documents.AddPDFStream(strmIn, 1, True)
                                lcasedocket.Save()
                            End If
                        End While
                        Array.Clear(newfieldslist, 0, newfieldslist.Length)
                        Array.Resize(newfieldslist, 0)
                        newfieldslist = Nothing
                        lcasedocket = Nothing
                    End If
                    tempcasedocket = Nothing
                End If
            End If

        Catch
            Throw
        Finally
            ' Runs even when the undo throws, so cases opened through the global cache are always
            ' closed.
            For ixx As Integer = 0 To caseOrder.Count - 1
                _GlobalClass.CloseGlobalCase(casesToMonitor.Item(caseOrder(ixx)), False)
            Next
            casesToMonitor.Clear()
            casesToMonitor = Nothing
            caseOrder.Clear()
        End Try
        If lSB Is Nothing Then
            lSB = New StringBuilder
        End If
        Return lSB
    End Function

    ''' <summary>
    ''' Lists what blocks an undo. A printed, unvoided check linked to the action's transactions
    ''' blocks it, and so does any unvoided numbered check issued from them. The plural wording
    ''' counts only the first kind. The check's void date is copied into pCBAT.ActionDate as a side
    ''' effect.
    ''' </summary>
    Private Function ValidateUndoAction(ByVal pCBAT As cCaseBondActionTaken) As StringBuilder
        Dim lSB As New StringBuilder
        Dim tBond As cBondAction
        Dim lunderpaymentsolution As Boolean = False
        Try
            tBond = _GlobalClass.BondActions.Item(pCBAT.BondActionID)

            Select Case tBond.BondAction
                Case "UNDOPAYESTREATURE"
                    If Me.BondType.SavePayEstreatureTransaction Then lunderpaymentsolution = True
            End Select

            Dim tempTrans As cTransaction = Nothing
            Dim tempCheck As cCheck = Nothing
            Dim cTransCount As Integer = 0

            For Each batcheck As cCaseBondActionTakenTransaction In pCBAT.CaseBondActionTakenTransactions
                If Not batcheck.Reversed AndAlso batcheck.TransactionID > 0 Then
                    If batcheck.CheckID > 0 Then
                        tempCheck = New cCheck(_DB_, _GlobalClass)
                        tempCheck.Load(Me.CheckID)
                        If tempCheck.CheckNumber > 0 AndAlso tempCheck.VoidDate = Nothing Then
                            lSB.AppendFormat("Check #{0} to {1} has already been printed." & Chr(10), tempCheck.CheckNumber, tempCheck.CheckName)

                            cTransCount += 1
                        End If
                        pCBAT.ActionDate = tempCheck.VoidDate
                        tempCheck.Dispose()
                        tempCheck = Nothing
                    End If

                    Dim checkids As List(Of Integer) = cCheck.CheckIDFromOriginatingTransactionID(batcheck.TransactionID, _GlobalClass.Database)
                    Dim issuedCheck As cCheck = Nothing
                    For Each checkid As Integer In checkids

                        issuedCheck = New cCheck(_DB_, _GlobalClass)
                        issuedCheck.Load(checkid)

                        If issuedCheck.CheckNumber > 0 AndAlso issuedCheck.VoidDate = Nothing Then
                            lSB.AppendFormat("Check #{0} to {1} has already been printed." & Chr(10), issuedCheck.CheckNumber, issuedCheck.CheckName)

                        End If
                        issuedCheck.Dispose()
                        issuedCheck = Nothing
                    Next
                End If
            Next
            ' One blocking check gets the singular sentence and more than one the plural, both
            ' naming the undo action's description.
            If cTransCount = 1 Then
                lSB.AppendLine(String.Format("This check must be voided before {0} can be performed.", tBond.UndoBondActionDescription))
            ElseIf cTransCount > 1 Then
                lSB.AppendLine(String.Format("These checks must be voided before {0} can be performed.", tBond.UndoBondActionDescription))
            End If

            ' When the undo-payment rule applies, each transaction that still carries payments
            ' must first be reversed by the cashier.
            For Each batTrans As cCaseBondActionTakenTransaction In pCBAT.CaseBondActionTakenTransactions
                If lunderpaymentsolution Then
                    tempTrans = New cTransaction(_DB_, _GlobalClass)
                    tempTrans.Load(batTrans.TransactionID)
                    If tempTrans.TransactionPayments.TotalPayments <> 0D Then
                        lSB.AppendLine(String.Format("The cashier must reverse transactionID {0} before {1} can be performed", tempTrans.TransactionID, tBond.UndoBondActionDescription))
                    End If
                End If
            Next
        Catch
            Throw
        End Try
        Return lSB
    End Function
    ' Both methods for undoing a bond action should set the same fields on the casebond
    Private Sub SetCaseBondFieldsPerUndoBondAction(ByVal pbondAction As cBondAction)
        ' Resets the bond fields an action had set, keyed on the upper-case action name. POST
        ' clears amounts and post fields. FORFEIT and ESTREAT restore available funds and drop
        ' realizations. PAYESTREATURE, MOTION and RELEASEPAIDAMOUNT clear their payment and
        ' release fields. RELEASE clears the release date only when no release remains in the
        ' history.
        Select Case pbondAction.BondAction
            Case "POST"
                Me.BondAmountPaid = 0D
                Me.BondAmountAvailable = 0D
                Me.PostTransactionID = 0

                Me.PostDate = Nothing
                Me.PostByUserID = 0
                Me.PostCaseDocketID = 0
            Case "FORFEIT", "ESTREAT"
                Me.ForfeitDate = Nothing
                Me.ForfeitByUserID = 0
                Me.BondAmountAvailable = Me.BondAmountPaid
                ' Realizations are deleted from the last index to the first, so removing an item
                ' does not shift the ones not yet visited.
                For ifr As Integer = CasebondForfeitureRealizations.Count - 1 To 0 Step -1
                    Me.CasebondForfeitureRealizations.Items(ifr).Delete(False)
                Next
                Me.CasebondForfeitureRealizations.Save()
            Case "PAYESTREATURE"
                Me.ReleasedDate = Nothing
                Me.ReleaseByUserID = 0
                Me.ForfeitTransactionID = 0
                Me.BondAmountPaid = 0D

                Me.CheckID = 0
            Case "MOTION"
                Me.ReleasedDate = Nothing
                Me.ReleaseByUserID = 0
                Me.CanReleaseEstreated = False
                ' Realizations are adjusted back by the motioned amount before that amount is
                ' zeroed, since the adjustment needs it.
                Me.CasebondForfeitureRealizations.AdjustRealizationsForUNDOMotionToSetAside(Me.BondAmountMotioned)
                Me.BondAmountMotioned = 0D
                Me.BondAmountAvailable = 0D
            Case "RELEASEPAIDAMOUNT"
                Me.CheckID = 0
                Me.CanReleaseEstreated = False

            Case "RELEASE"
                Me.CheckID = 0

                ' Another release still in effect keeps the release date; for example, with
                ' ReleaseCount 1 after this undo, ReleasedDate stays.
                If Me.ReleaseCount = 0 Then
                    Me.ReleasedDate = Nothing
                    Me.ReleaseByUserID = 0
                End If
            Case "REVOKE"

            Case "SURRENDER"

        End Select

    End Sub
    ''' <summary>
    ''' Older undo path used when no action-taken row exists; it calls the dedicated undo method for
    ''' the action's undo name. Revoke and surrender cannot be undone this way and return an
    ''' explanatory message, and unknown names return an empty builder.
    ''' </summary>
    Private Function DoOldUndoAction(ByVal pbondAction As cBondAction) As StringBuilder
        Dim lSB As StringBuilder = Nothing

        Select Case pbondAction.UndoBondAction

            Case "UNDOPOST"
                lSB = Me.UndoPost(False)
            Case "UNDOFORFEIT", "UNDOESTREAT"
                lSB = Me.UndoForfeit
            Case "UNDOPAYESTREATURE"
                lSB = UndoPayEstreature()
            Case "UNDOMOTION"
                lSB = Me.UndoMotionToSetAside
            Case "UNDORELEASEPAIDAMOUNT"
                lSB = UndoReleasePaidAmount(False)
            Case "UNDORELEASE"
                lSB = UndoRelease()
            Case "UNDOREVOKE", "UNDOSURRENDER"
                lSB = New StringBuilder
                lSB.AppendLine("Could not find records in the proper state to perform this action.")
                lSB.AppendLine("This may be due to a previous error or possibly this action should not")
                lSB.AppendLine("have been an option for this bond.")
                lSB.AppendLine("Please contact FENRIZA for assistance with this problem.")

            Case Else
        End Select

        If lSB Is Nothing Then
            lSB = New StringBuilder
        End If
        Return lSB

    End Function
    ''' <summary>
    ''' Undoes a post. Cash bonds reverse and void the post transaction, unless the bond has no hold
    ''' fee and its first payment is already in a closeout. Surety bonds only clear the post fields.
    ''' In both cases the post docket link is cleared and the status goes back to READYTOPOST, even
    ''' when no reversal happened.
    ''' </summary>
    Public Function UndoPost(Optional ByVal pbOverride As Boolean = False) As StringBuilder
        'NOTE:  This should handle the CHE and other fee releases.  Releasing a bond in TOL
        '       at the same time the fee is paid seems to require a separate transaction that, when reversed, lets the fee
        '       move back to the prior arrangement.

        Dim lSB As New StringBuilder
        Dim reverse As Boolean = True
        Dim tempcasedocket As cCaseDocket = Nothing
        Dim postTrans As cTransaction = Nothing
        If Me.CashBondBehavior Then
            If Me.BondType.HoldFee(Me) Is Nothing Then
                'The fee should be allowed to be undone if there is no trust artifact and if there is no toL artifact
                reverse = Me.PostTransaction.TransactionPayments.Items(0).CloseoutID = 0
            End If

            If reverse Then
                Dim tdte As Date = _DB.GetCurrentDateTime
                If Not Me.PostTransaction.AccountingDateIsClosed Then
                    ' While the accounting date is open, the reversal is dated one second after
                    ' the original; for example, a cashier time of 10:00:00 gives 10:00:01,
                    ' keeping the reversal on the same day after the original. A closed date uses
                    ' the current time.
                    tdte = Me.PostTransaction.CashierDate.AddSeconds(1)
                End If
                Me.PostTransaction.ReverseTransaction(tdte, _DB.CurrentUser.PartyID, False)
                Me.PostTransaction.TransactionPayments.VoidPayments(tdte)
                Me.PostTransaction.SaveTransaction(True, eTransactionStatus.NOTSET, Nothing)
                postTrans = Me.PostTransaction
                Me.BondAmountPaid = 0D
                Me.BondAmountAvailable = 0D
                Me.PostTransactionID = 0
                Me.PostDate = Nothing
                Me.PostByUserID = 0
            End If
        Else
            Me.PostByUserID = 0
            Me.PostDate = Nothing
            reverse = False
        End If
        Me.Save()


        ' The receipt of the reversed transaction is attached to the UndoPost auto docket only
        ' when a reversal happened and a case exists.
        If Not ParentCase Is Nothing AndAlso Not postTrans Is Nothing AndAlso reverse Then
            tempcasedocket = Me.ParentCase.CaseDockets.FindAutoDocket(Me.ToBaseItem, _GlobalClass.AutoDocketFields.GetByProgramKey("cCaseBond.UndoPost"))

            If Not tempcasedocket Is Nothing Then
                Using reportStream As IO.Stream = postTrans.GetReceiptStream
                    tempcasedocket.Documents.AddPDFStream(reportStream, 1, True)
                End Using
            End If
            tempcasedocket = Nothing
        End If
        Me.PostCaseDocketID = 0
        Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("READYTOPOST")
        Me.Save()
        Return lSB
    End Function

    ''' <summary>
    ''' Undoes a release. It is refused while any check for the release has been created. For cash
    ''' bonds, unnumbered checks are invalidated and the latest OK transaction paid from this bond
    ''' is reversed, returning its fee amounts to BondAmountAvailable and filing a modified receipt.
    ''' The bond then returns to POSTED with the release cleared.
    ''' </summary>
    Public Function UndoRelease() As StringBuilder
        Dim casesToMonitor As New List(Of cCase)
        Dim lSB As New StringBuilder
        Try
            'The UndoRelease shows all checks that need to be voided.
            'The corrections to the bondamountavailable are applied when the cashier undoes the checks.
            'Otherwise we have double entry with the bondamountavailable being changed after the check is undone.
            'This is done selectively because currently RELEASEPAIDAMOUNT only affects
            'estreatured cases where UNDORELEASE is more prominent and affects all bonds in the three bond 
            'banks.  If created checks exist then no undo is allowed.

            If Me.Checks.Count > 0 Then
                'If the amount of the checks isn't the same amount as the bondamountavailable then there is some
                'reconciliation that needs to take place with realizations.
                If Me.Checks.ChecksAreCreated Then
                    lSB.AppendLine("At least one check for this release has already been created.")
                    lSB.AppendLine("Please void the created check(s) before performing this action")
                End If
            End If
            If lSB.Length = 0 Then
                '
                Dim tString As String = String.Empty
                Dim tempdec As Decimal = 0D
                Dim tListcases As New List(Of Integer)
                Dim tfeeid As Integer = 0
                If Me.CashBondBehavior Then  'cash bonds

                    For Each tempcheck As cCheck In Me.Checks
                        If tempcheck.CheckNumber = 0 Then
                            'check has not been processed, reject the bond amounts and reverse entries in GL and Transaction 
                            tempdec = tempdec + tempcheck.InvalidateCheckDetailsAndReverseTransactionsIfNecessary(Me.CaseBondID)
                        End If
                    Next
                    Me.Checks.Clear()
                    Me.Checks = Nothing
                    Me.CheckID = 0

                    Dim bondpaymethod As cPaymentType = Me._GlobalClass.PaymentTypes.GetByPaymentType("BOND")
                    Dim pmtid As Integer = bondpaymethod.PaymentTypeID

                    ' Picks the newest (highest TransactionID) OK transaction that has a BOND
                    ' payment linked to this bond.
                    tString = String.Format("SELECT  TOP 1 * FROM tblTransaction WITH (NOLOCK) WHERE TransactionID IN ( SELECT TransactionID FROM tblTransactionPayment WITH (NOLOCK)  WHERE CaseBondID = {0} AND PaymentTypeID = {1}) AND [Status] = 'OK' ORDER BY TransactionID DESC", Me.CaseBondID, pmtid)
                    Dim _TempTrans As cTransaction = Nothing
                    _TempTrans = New cTransaction(_DB_, _GlobalClass)
                    _TempTrans.Load(tString)

                    Dim tempcasefeeids As New List(Of Integer)
                    For Each trd As cTransactionDetail In _TempTrans.TransactionDetails
                        If trd.CaseFeeID > 0 Then
                            Dim cn As Integer = cCaseFee.GetCaseIDFromCaseFeeID(trd.CaseFeeID)
                            ' Only cases not already open are opened and tracked, so Finally
                            ' closes just those this method opened.
                            If Not _GlobalClass.OpenCases.Contains(cn) Then
                                casesToMonitor.Add(_GlobalClass.OpenGlobalCase(cn))
                            End If
                        End If
                    Next

                    Dim tempDDTE As Date = _DB.GetCurrentDateTime
                    For Each pdtl As cTransactionDetail In _TempTrans.TransactionDetails
                        If pdtl.CaseFeeID > 0 Then
                            'get at Case Object if any and set it to Transaction Detail so that GL Records could be reversed and they would also have related casefeeid
                            pdtl.CaseFee = CType(_GlobalClass.OpenCases.Item(cCaseFee.GetCaseIDFromCaseFeeID(pdtl.CaseFeeID)), cGlobal.OpenCaseInfo).CaseObject.CaseFees.Item(pdtl.CaseFeeID)
                        End If
                        If Not pdtl.CaseFee Is Nothing Then
                            If Not tempcasefeeids.Contains(pdtl.CaseFee.CaseID) Then tempcasefeeids.Add(pdtl.CaseFee.CaseID)
                        End If
                        If pdtl.CaseFeeID > 0 Then
                            tfeeid = pdtl.CaseFeeID
                            pdtl.ReverseEntries(tempDDTE, _DB.CurrentUser.PartyID, _TempTrans.CashierDate, Nothing)
                            ' The absolute reversed amount is added, so reversed entries always
                            ' increase available funds.
                            Me.BondAmountAvailable += System.Math.Abs(pdtl.ReversedAmount)
                            pdtl.Save()
                            pdtl.Dispose()
                        Else
                            pdtl.ReverseEntries(tempDDTE, _DB.CurrentUser.PartyID, _TempTrans.CashierDate, Nothing)
                            pdtl.Save()
                            pdtl.Dispose()
                        End If

                    Next

                    ' Each payment is set to VOID with the same timestamp and user as the detail
                    ' reversals.
                    For Each tpmt As cTransactionPayment In _TempTrans.TransactionPayments
                        With tpmt
                            .Status = "VOID"
                            .VoidDate = tempDDTE
                            .VoidByUserID = _DB.CurrentUser.PartyID
                            .Save()
                        End With
                    Next


                    '
                    Dim _query As cQuery = _GlobalClass.Queries.GetQueryByKey("Receipt")
                    _query.LoadQueryFieldsFromItem(_TempTrans.ToBaseItem(), "", True)
                    Dim repor As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    Dim report As String = _GlobalClass.Settings.DefaultReportPath & _query.QueryKey & ".rpt"
                    Dim i As Integer = 0
                    Dim repLoaded As Boolean = False
                    Dim ex As Exception = Nothing

                    While i < 10 AndAlso repLoaded = False
                        Try
                            i += 1
                            repor.Load(report, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                            repLoaded = True
                        Catch ex0 As Exception
                            ex = ex0
                        End Try
                    End While
                    If repLoaded = False Then
                        Throw New ApplicationException("Failure Loading Report: """ & report & """ for " & _query.Description & " - " & ex.Message, ex)
                    End If
                    Dim ds As DataSet = _query.RunQuery(Nothing, Nothing)
                    cGlobal.SetImageBlobsInDataSet(ds)
                    repor.SetDataSource(ds.Tables(0))
                    repor.Refresh()
                    Dim report_file As MemoryStream = Nothing
                    report_file = CType(repor.ExportToStream(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat), MemoryStream)


                    Dim newPostcasedocket As cCaseDocket = Me.ParentCase.CaseDockets.CreateNew
                    ' The receipt document is created under the transaction's documents but points
                    ' at the new RECEIPT docket.
                    Dim docDocument As cDocument = _TempTrans.Documents.CreateNew
                    With newPostcasedocket
                        .DocketCodeID = _GlobalClass.DocketCodes.GetByDocketCode("RECEIPT").DocketCodeID
                        .DocketDate = _GlobalClass.Database.GetCurrentDateTime
                        .DocketText = String.Format("RECEIPT # {0} MODIFIED: PAYMENT ${1}", _TempTrans.ReceiptNumber, CDec("0.00"))
                        .CaseID = Me.CaseID
                        .SourceTableName = "tblTransaction"
                        .SourceTableID = _TempTrans.TransactionID
                        .Save()
                    End With
                    '
                    With docDocument
                        .Save()
                        .SourceTableName = "tblCaseDocket"
                        .SourceTableID = newPostcasedocket.CaseDocketID
                        .DocumentExtension = "pdf"
                        .DocumentSequence = 1
                        .PageSequence = _TempTrans.Documents.Count
                        .Save()

                        If Not report_file Is Nothing Then
                            report_file.Position = 0
                            .SaveImage(report_file, True, 0, True, "", True, True)
                            .Save()

                            Dim otherCase As cCase = Nothing
                            ' Every other case whose fees were on the transaction gets a copy of
                            ' the docket and of the stored receipt image.
                            For Each cfid As Integer In tempcasefeeids
                                If cfid = Me.CaseID Then Continue For
                                otherCase = _GlobalClass.OpenGlobalCase(cfid)
                                Dim newPostcasedocket1 As cCaseDocket = otherCase.CaseDockets.CreateNew
                                Dim docDocument1 As cDocument = _TempTrans.Documents.CreateNew
                                With newPostcasedocket1
                                    .DocketCodeID = newPostcasedocket.DocketCodeID
                                    .DocketDate = newPostcasedocket.DocketDate
                                    .DocketText = newPostcasedocket.DocketText
                                    .CaseID = cfid
                                    .Save()
                                End With
                                With docDocument1
                                    .Save()
                                    .SourceTableName = "tblCaseDocket"
                                    .SourceTableID = newPostcasedocket1.CaseDocketID
                                    .DocumentExtension = "pdf"
                                    .DocumentSequence = 1
                                    .PageSequence = newPostcasedocket.Documents.Count
                                    .Save()
                                    .SaveImage(docDocument.ImageStream, True, 0, True, "", True, True)
                                    .Save()
                                End With
                                newPostcasedocket1 = Nothing
                                docDocument1 = Nothing
                                _GlobalClass.CloseGlobalCase(otherCase, False)
                            Next
                        End If

                        report_file.Dispose()
                        docDocument = Nothing

                        newPostcasedocket = Nothing
                        repor.Dispose()
                        repor = Nothing
                        _query = Nothing
                    End With


                End If
                Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("POSTED")
                Me.ReleasedDate = Nothing
                Me.ReleaseByUserID = 0

                Me.Save()
            End If
        Finally
            For ii As Integer = 0 To casesToMonitor.Count - 1
                _GlobalClass.CloseGlobalCase(casesToMonitor.Item(ii), False)
                casesToMonitor.Item(ii).Dispose()
            Next
            casesToMonitor.Clear()
            casesToMonitor = Nothing
        End Try
        Return lSB
    End Function
    ''' <summary>
    ''' Undoes the release of an estreated bond's paid amount. It requires CanReleaseEstreated and
    ''' no created checks. For surety bonds with a check, an unnumbered check is invalidated; with
    ''' pbOverride, each valid detail's transaction is reversed instead. The bond then returns to
    ''' RELEASEDESTREATUREPAID. Cash bonds are left unchanged.
    ''' </summary>
    Public Function UndoReleasePaidAmount(Optional ByVal pbOverride As Boolean = False) As StringBuilder
        Dim lSB As New StringBuilder
        Dim tempTrans As cTransaction = Nothing

        If Me.CanReleaseEstreated = False Then
            'verify the bond was released before allowing the undo
            lSB.AppendLine("This bond has not been released")
        End If

        If Me.Checks.ChecksAreCreated Then
            lSB.AppendLine("At least one check has already been paid so the action cannot be performed.")
            lSB.AppendLine("Please void the checks this bond has created before undoing this release.")
        End If

        If lSB.Length = 0 Then
            If Me.SuretyBondBehavior Then

                If Me.CheckID > 0 Then
                    If Me.CanReleaseEstreated = True AndAlso Me.Check.CheckNumber = 0 Then
                        Me.Check.InvalidateCheckDetailsAndReverseTransactionsIfNecessary(Me.CaseBondID)
                        Me.CheckID = 0
                        Me.CanReleaseEstreated = False
                        Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("RELEASEDESTREATUREPAID")
                        Me.Save()
                    ElseIf pbOverride Then
                        tempTrans = Nothing
                        For Each cd As cCheckDetail In Me.Check.CheckDetails
                            If cd.BondID = Me.CaseBondID AndAlso cd.Valid Then
                                tempTrans = New cTransaction(_DB_, _GlobalClass)
                                tempTrans.Load(cd.TransactionID)
                                Dim tdte As Date = _DB.GetCurrentDateTime()
                                ' Same dating rule as UndoPost: one second after the cashier time
                                ' while the accounting date is open.
                                If Not tempTrans.AccountingDateIsClosed Then
                                    tdte = tempTrans.CashierDate.AddSeconds(1)
                                End If
                                tempTrans.ReverseTransaction(tdte, _DB.CurrentUser.PartyID, False)
                                tempTrans.SaveTransaction(True, eTransactionStatus.NOTSET, Nothing)
                                tempTrans.Save()
                                tempTrans.Dispose()

                                cd.Valid = False
                            End If
                        Next
                        Me.CheckID = 0
                        Me.CanReleaseEstreated = False
                        Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("RELEASEDESTREATUREPAID")
                        Me.Save()

                    End If
                    Me.Save()
                End If

            End If
        End If
        Return lSB
    End Function
    ''' <summary>
    ''' Undoes a motion to set aside. Disallowing the release zeroes available funds. A surety bond
    ''' in RELEASEDMOTIONED also has its release cleared and its realizations adjusted back. The
    ''' status becomes ESTREATUREUNPAID when nothing was paid, otherwise RELEASEDESTREATUREPAID. It
    ''' always returns an empty builder.
    ''' </summary>
    Public Function UndoMotionToSetAside() As StringBuilder
        Me.CanReleaseEstreated = False
        If Me.SuretyBondBehavior AndAlso Me.ForfeitDate <> Nothing Then
            If Me.CurrentBondStatus Is _GlobalClass.BondStatuses.GetByBondStatus("RELEASEDMOTIONED") Then
                'forfeited/estreated bond was released by amount
                Me.ReleasedDate = Nothing
                Me.ReleaseByUserID = 0
                Me.CasebondForfeitureRealizations.AdjustRealizationsForUNDOMotionToSetAside(Me.BondAmountMotioned)
            End If
        End If
        Me.BondAmountMotioned = 0D
        Me.BondAmountAvailable = 0D

        If Me.BondAmountPaid = 0D Then
            'return the bond to original status
            Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("ESTREATUREUNPAID")
        Else
            Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("RELEASEDESTREATUREPAID")
        End If
        Me.Save()

        Dim lSB As New StringBuilder
        Return lSB
    End Function
    ''' <summary>
    ''' Undoes an estreature payment. Bond types that save the payment transaction delete it when it
    ''' is unposted, reset the bond when the cashier has reversed it, and otherwise return a
    ''' message. Other forfeited surety bonds reverse and void the forfeit transaction here. Only
    ''' that last path files the receipt on an auto docket.
    ''' </summary>
    Public Function UndoPayEstreature() As StringBuilder
        'Money has been moved by event.
        Dim lSB As New StringBuilder
        Dim tempTrans As cTransaction = Nothing
        Dim efforfeitondate As Date = _DB.GetCurrentDateTime
        If Me.BondType.SavePayEstreatureTransaction Then
            If Me.ForfeitTransactionIsUnposted Then
                Me.DeleteForfeitTransaction()
            Else
                If Me.ForfeitTransactionIsReversed Then
                    Me.ReleasedDate = Nothing
                    Me.ReleaseByUserID = 0
                    Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("ESTREATUREUNPAID")
                    Me.ForfeitTransactionID = 0
                    Me.BondAmountPaid = 0D
                    Me.CheckID = 0
                    Me.Save()
                    efforfeitondate = Me.ForfeitTransactionCashierDate
                Else
                    lSB.Append("The cashier must reverse the forfeit transaction first")
                End If
            End If
        Else
            If Me.SuretyBondBehavior AndAlso Me.ForfeitDate <> Nothing Then
                Me.ReleasedDate = Nothing
                Me.ReleaseByUserID = 0
                Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("ESTREATUREUNPAID")
                Me.Save()

                tempTrans = New cTransaction(_DB_, _GlobalClass)
                tempTrans.Load(Me.ForfeitTransactionID)
                ' Same dating rule as UndoPost: one second after the original cashier time while
                ' the accounting date is open.
                If Not tempTrans.AccountingDateIsClosed Then
                    efforfeitondate = tempTrans.CashierDate.AddSeconds(1)
                End If
                tempTrans.ReverseTransaction(efforfeitondate, _DB.CurrentUser.PartyID, False)
                tempTrans.TransactionPayments.VoidPayments(efforfeitondate)
                tempTrans.SaveTransaction(True, eTransactionStatus.NOTSET, Nothing)
                Me.ForfeitTransactionID = 0
                Me.BondAmountPaid = 0D
                Me.CheckID = 0
                tempTrans.Save()
            End If
        End If
        Me.Save()
        If lSB.Length = 0 Then
            If Not ParentCase Is Nothing AndAlso Not tempTrans Is Nothing Then
                Dim tempcasedocket As cCaseDocket = Me.ParentCase.CaseDockets.FindAutoDocket(Me, _GlobalClass.AutoDocketFields.GetByProgramKey("cCaseBond.UndoPayEstreature"))
                If Not tempcasedocket Is Nothing Then
                    Using reportStream As IO.Stream = tempTrans.GetReceiptStream
                        If Not reportStream Is Nothing Then
                            tempcasedocket.Documents.AddPDFStream(reportStream, 1, True)
                        End If
                    End Using
                End If
                tempTrans.Dispose()

            End If
        End If
        Return lSB
    End Function
    ''' <summary>
    ''' Undoes a forfeit or estreat. Cash bonds reverse and void the forfeit transaction, file its
    ''' receipt on the UndoForfeitCA auto docket and restore available funds to the paid amount.
    ''' Both kinds clear the forfeit date, delete all realization records and return to POSTED.
    ''' </summary>
    Public Function UndoForfeit() As StringBuilder
        'Money has been moved by event.
        Dim lSB As New StringBuilder
        If Me.CashBondBehavior Then
            Dim tempcasedocket As cCaseDocket = Nothing
            Dim tempTrans As New cTransaction(_DB_, _GlobalClass)
            tempTrans.Load(Me.ForfeitTransactionID)

            Dim tdte As Date = _DB.GetCurrentDateTime
            If Not tempTrans.AccountingDateIsClosed Then
                tdte = tempTrans.CashierDate.AddSeconds(1)
            End If

            tempTrans.ReverseTransaction(tdte, _DB.CurrentUser.PartyID, False)
            tempTrans.TransactionPayments.VoidPayments(tdte)
            tempTrans.SaveTransaction(True, eTransactionStatus.NOTSET, Nothing)

            Me.ForfeitDate = Nothing
            Me.ForfeitByUserID = 0
            Me.Save()

            If Not ParentCase Is Nothing Then
                tempcasedocket = Me.ParentCase.CaseDockets.FindAutoDocket(Me.ToBaseItem, _GlobalClass.AutoDocketFields.GetByProgramKey("cCaseBond.UndoForfeitCA"))

                If Not tempcasedocket Is Nothing Then
                    Using reportStream As IO.Stream = tempTrans.GetReceiptStream
                        tempcasedocket.Documents.AddPDFStream(reportStream, 1, True)
                    End Using
                End If
                tempcasedocket = Nothing
            End If

            tempTrans.Save()
            tempTrans.Dispose()
            Me.BondAmountAvailable = Me.BondAmountPaid
        Else
            Me.ForfeitDate = Nothing
            Me.ForfeitByUserID = 0
        End If
        For ir As Integer = Me.CasebondForfeitureRealizations.Count - 1 To 0 Step -1
            Me.CasebondForfeitureRealizations.Items(ir).Delete(False)
        Next
        Me.CasebondForfeitureRealizations.Save()
        Me.CurrentBondStatus = _GlobalClass.BondStatuses.GetByBondStatus("POSTED")

        Me.Save()
        Return lSB
    End Function
    '
    ' Used from cCashier2 for undos
    Public Sub IncrementStatusWhenSavedPayEstreatureTransactionPaid()
        ' Advances the status by the PAYESTREATURE transition once a saved estreature transaction
        ' is paid; it does nothing when that action is not configured.
        Dim tempaction As cBondAction = _GlobalClass.BondActions.GetByBondAction("PAYESTREATURE")
        If tempaction IsNot Nothing Then Me.IncrementStatus(tempaction, False)
    End Sub
    '
    'To undo status change for the bond in question
    Public Sub DecrementStatusWhenSavedPayEstreatureTransactionUnPaid()
        ' Applies the undo transition of PAYESTREATURE when a saved estreature transaction becomes
        ' unpaid again.
        Dim tempaction As cBondAction = _GlobalClass.BondActions.GetByBondAction("PAYESTREATURE")
        If tempaction IsNot Nothing Then Me.IncrementStatus(tempaction, True)
    End Sub

    ''' <summary>
    ''' Moves the status along the transition configured for this action, or for its undo, on the
    ''' current bond-type status. No status row or no matching transition leaves the status
    ''' unchanged. Unlike SetBondStatus, it has no guard for repeated statuses.
    ''' </summary>
    Private Sub IncrementStatus(ByVal pbondAction As cBondAction, Optional ByVal pUndo As Boolean = False)
        If Me.CurrentBondTypeBondStatus Is Nothing Then Return

        Dim cb As cBondStatusBondAction = Me.CurrentBondTypeBondStatus.BondStatusBondActions.GetByBondActionAndUndo(pbondAction.BondActionID, pUndo)
        If cb IsNot Nothing Then Me.BondStatus = _GlobalClass.BondStatuses.GetByBondStatusID(cb.ResultBondStatusID).BondStatus
    End Sub



    ''' <summary>
    ''' Picks the status table in order of precedence. A table defined by the case's court type for
    ''' this bond type comes first; then the bond type's own table filtered by CourtTypeID;
    ''' otherwise a new empty collection is returned.
    ''' </summary>
    Public ReadOnly Property BondTypeBondStatuses() As cBondTypeBondStatuses
        Get
            If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.HasBondTypeBondStatusesForBondTypeID(Me.BondTypeID) Then
                Return ParentCase.CourtType.GetBondTypeBondStatusesByBondTypeID(Me.BondTypeID)
            ElseIf BondType IsNot Nothing AndAlso BondType.BondTypeBondStatuses.Count > 0 Then
                Return BondType.BondTypeBondStatusesByCourtTypeID(Me.CourtTypeID)
            Else
                Return New cBondTypeBondStatuses(_DB_, GlobalClass)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Zero when the bond has no case or the case has no court type; BondTypeBondStatuses passes
    ''' that zero on as the court type filter.
    ''' </summary>
    Public ReadOnly Property CourtTypeID As Integer
        Get
            If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then Return ParentCase.CourtType.CourtTypeID
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Returns the table row for the current status string, or Nothing when the table has none,
    ''' which makes IncrementStatus a no-op. The list is cleared and disposed after the lookup; the
    ''' returned row stays referenced.
    ''' </summary>
    Public ReadOnly Property CurrentBondTypeBondStatus() As cBondTypeBondStatus
        Get
            Dim bondTypeBondStatus As cBondTypeBondStatus = Nothing
            Using bondTypeBondStatusesLst As cBondTypeBondStatuses = Me.BondTypeBondStatuses
                bondTypeBondStatus = bondTypeBondStatusesLst.GetByBondStatus(Me.BondStatus)
                bondTypeBondStatusesLst.Clear()
            End Using
            Return bondTypeBondStatus
        End Get
    End Property

    ''' <summary>
    ''' Builds the realization schedule once for a forfeited bond with money paid. It needs a
    ''' start-date field that exists on the bond, a non-empty schedule on the bond type, and no
    ''' existing realization rows. Each row's date is offset from the start date and its amount is a
    ''' percentage of BondAmount.
    ''' </summary>
    Public Sub CreateForfeitureRealizationRecords()
        If Not Me.BondType.RealizationStartDateFieldName.Trim.Length <> 0 OrElse Not FieldExists(Me.BondType.RealizationStartDateFieldName) Then Return
        If Not Me.BondType.BondTypeForfeitureRealizationSchedules.Count <> 0 Then Return
        If Not Me.CasebondForfeitureRealizations.Count <= 0 Then Return    'can only create these records when there are none
        If Me.BondAmountPaid = 0D Then Return   ' no need for realization records if no money is paid
        Dim rDate As Date = CDateFromObj(Me.FieldByName(Me.BondType.RealizationStartDateFieldName))

        ' The schedule is sorted by Sequence, then walked from the last row down, so the
        ' lowest-sequence row is processed last.
        Me.BondType.BondTypeForfeitureRealizationSchedules.Sort("Sequence ASC")

        Dim bft As cCaseBondForfeitureRealization = Nothing
        Dim fsched As cBondTypeForfeitureRealizationSchedule = Nothing
        Dim lastdate As Date = rDate
        Dim backamount As Decimal = Me.BondAmount
        Dim lTempAmount As Decimal = Me.BondAmount
        Dim ogamount As Decimal = 0D

        For ix = Me.BondType.BondTypeForfeitureRealizationSchedules.Count - 1 To 0 Step -1
            ' Each date is measured from the start date, not chained to the previous row; days are
            ' added first, then months (AddMonths moves to the last day of a shorter month), then
            ' years.
            lastdate = rDate
            fsched = Me.BondType.BondTypeForfeitureRealizationSchedules.Items(ix)

            bft = Me.CasebondForfeitureRealizations.CreateNew
            With bft
                .CaseBondID = Me.ID
                .BondTypeForfeitureRealizationScheduleID = fsched.ID
                .Sequence = fsched.Sequence

                lastdate = lastdate.AddDays(fsched.PeriodDays)
                lastdate = lastdate.AddMonths(fsched.PeriodMonths)
                lastdate = lastdate.AddYears(fsched.PeriodYears)

                .RealizationDate = lastdate
                ' Every row except index 0 takes round(BondAmount × Percentage, 2); index 0 takes
                ' whatever is left. For example, with 1000 and rows of 30% at indexes 2 and 1,
                ' they get 300 each and index 0 gets 400, so the rows always sum to BondAmount.
                If ix > 0 Then
                    ogamount = Math.Round(backamount * fsched.Percentage, 2)
                Else
                    ogamount = lTempAmount
                End If
                lTempAmount -= ogamount
                .RealizationAmount = ogamount
                .ScheduledAmount = ogamount
                .Save()
            End With


        Next
    End Sub
    ''' <summary>
    ''' Books one scheduled realization. It skips a Nothing row or one that already has a
    ''' transaction. It needs the bond's case to open and a realization fee to exist, then posts a
    ''' transaction moving the scheduled amount off the bond through a master financial and stamps
    ''' the row with the actual amount, date and transaction.
    ''' </summary>
    Public Sub ProcessForfeitureRealization(ByVal pcbfr As cCaseBondForfeitureRealization)

        If pcbfr Is Nothing Then Return
        If pcbfr.TransactionID > 0 Then Return
        Dim fromCase As cCase = Nothing, toCase As New cCase(_DB_, GlobalClass)
        ' The unsaved case with CaseID -1 is addressed below as oCmf.Item(-1) and holds the
        ' realization fee.
        toCase.CaseID = -1
        Try
            fromCase = _GlobalClass.OpenGlobalCase(Me.CaseID)
            If fromCase Is Nothing Then Return
            Dim realizationFee As cFee = Me.BondType.RealizationFee(Me)
            If realizationFee Is Nothing Then Return

            Dim oCmf As cMasterFinancial = New cMasterFinancial(Me.GlobalClass)

            oCmf.AddCase(toCase)    'added as source
            oCmf.AddCase(fromCase)  'added as targets
            'note: don't need to move payments into master financial; the system handles it for us

            For Each f2 As cFeeThumbnail In oCmf.Item(fromCase.CaseID).Fees
                f2.AllocationAmount = 0D
            Next
            ' The realization fee's temporary amounts are recomputed for one unit at the scheduled
            ' amount before it is wrapped.
            realizationFee.ResetTemps()
            realizationFee.TempFeeBaseAmount = pcbfr.ScheduledAmount
            realizationFee.TempQuantity = 1
            realizationFee.ReCalculateTemps(0)
            Dim realizeFeeTrx As cFeeThumbnail = New cFeeThumbnail(realizationFee, -1D, False)
            realizeFeeTrx.Casebond = Me
            oCmf.Item(-1).Fees.AddItem(realizeFeeTrx)
            ' The payment is the scheduled amount against the bond's forfeit fee, marked VoidOnly,
            ' then applied across the master financial before posting.
            Dim payment As cPayment = New cPayment(Me, pcbfr.ScheduledAmount, Me.BondType.ForfeitFee(Me).FeeID)
            payment.VoidOnly = True
            oCmf.GlobalPayments.AddItem(payment)
            oCmf.ApplyPayments(GlobalClass, False, False, True)

            Dim newtrans As New cTransaction(_DB_, GlobalClass)

            newtrans.TransactionName = "County Forfeiture Reclaimation"
            newtrans.PostCMF(oCmf)
            pcbfr.ActualAmount = pcbfr.ScheduledAmount
            pcbfr.ActualDate = newtrans.CashierDate
            pcbfr.TransactionID = newtrans.TransactionID
            pcbfr.Save()
            oCmf.Dispose()

        Finally
            ' Finally disposes the unsaved case and closes the bond's case through the global
            ' cache, even when posting fails.
            toCase.Dispose()
            If Not fromCase Is Nothing Then _GlobalClass.CloseGlobalCase(fromCase, False)

        End Try
    End Sub

    ''' <summary>
    ''' Separate cache for AssignedToParty. AssignedToPartyID's setter clears only _AssignedTo, so
    ''' this one keeps its first loaded party after an ID change, and Dispose does not free it.
    ''' </summary>
    Public _AssignedToParty As cParty
    Public Overloads ReadOnly Property AssignedToParty As cParty
        Get
            If _AssignedToParty Is Nothing AndAlso Me.AssignedToPartyID > 0 Then
                _AssignedToParty = New cParty(_DB_, _GlobalClass)
                _AssignedToParty.Load(Me.AssignedToPartyID)
            End If
            Return _AssignedToParty
        End Get
    End Property
    ''' <summary>
    ''' Returns the same cached object as Defendant.
    ''' </summary>
    Public ReadOnly Property DefendantParty As cParty
        Get
            Return Me.Defendant
        End Get
    End Property
    ''' <summary>
    ''' Returns the same cached object as Depositor.
    ''' </summary>
    Public ReadOnly Property DepositorParty As cParty
        Get
            Return Me.Depositor
        End Get
    End Property
    ''' <summary>
    ''' Returns the same cached object as Insurer.
    ''' </summary>
    Public ReadOnly Property InsuranceParty As cParty
        Get
            Return Me.Insurer
        End Get
    End Property

    ''' <summary>
    ''' Stamps the given transaction ID on every ISSUED bond whose IssuedBondTransactionID is Null
    ''' or 0; a non-positive ID does nothing. The integer is placed into the SQL text with
    ''' String.Format.
    ''' </summary>
    Public Shared Sub AssignTransactionIDForIssuedBonds(ByVal transID As Integer)
        If transID <= 0 Then Return

        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("UPDATE tblCaseBond")
        sql.AppendLine("SET")
        sql.AppendLine("  IssuedBondTransactionID = {0}")
        sql.AppendLine("WHERE")
        sql.AppendLine("    BondStatus = 'ISSUED'")
        sql.AppendLine("  AND")
        sql.AppendLine("    ISNULL(IssuedBondTransactionID,0) = 0")

        DataBaseShared.ExecuteNonQuery(String.Format(sql.ToString, transID.ToString))
    End Sub

    ''' <summary>
    ''' Sets IssuedBondTransactionID back to 0 on every bond that carries the given ID, whatever its
    ''' status; a non-positive ID does nothing.
    ''' </summary>
    Public Shared Sub UnAssignTransactionIDForIssuedBonds(ByVal transID As Integer)
        If transID <= 0 Then Return

        Dim sql As New System.Text.StringBuilder
        sql.AppendLine("UPDATE tblCaseBond")
        sql.AppendLine("SET")
        sql.AppendLine("  IssuedBondTransactionID = 0")
        sql.AppendLine("WHERE")
        sql.AppendLine("  ISNULL(IssuedBondTransactionID,0) = {0}")

        DataBaseShared.ExecuteNonQuery(String.Format(sql.ToString, transID.ToString))
    End Sub
End Class
