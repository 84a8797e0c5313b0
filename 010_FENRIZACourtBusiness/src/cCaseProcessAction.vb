' Implements the row object for a case process action, which is a process action tied to a case
' and backed by tblCaseProcessAction, on top of cBaseCaseProcessAction. Read-only properties
' resolve IDs and codes into display text through global lookups and cache it in private fields,
' and the overridden setters clear that cache. SaveSingleCaseCPA runs a fixed sequence after
' saving: rearrest sync, warrant numbering and fees for new rows, court type switch or transfer,
' then docket image work. Save sends the record to SaveMultiCaseCPA when a warrant is shared
' across cases. _changedExecuteStatusCode is set by the change handlers, read during the save, and
' cleared at its end.
Imports FENRIZA.Collections
Imports FENRIZA
Imports System.ComponentModel

''' <summary>
''' Links ProcessActions to cases and stores other process action information. - Individual Row Class for the tblCaseProcessAction Table
''' </summary>
<Description("Links ProcessActions to cases and stores other process action information. - Individual Row Class for the tblCaseProcessAction Table")> _
Public Class cCaseProcessAction
    Inherits cBaseCaseProcessAction

#Region "Members"

    ''' <summary>
    ''' Parent case opened through GlobalClass.OpenGlobalCase when this item is not inside a case's
    ''' child collection. Dispose hands it back with CloseGlobalCase.
    ''' </summary>
    Protected _case As cCase

    ''' <summary>
    ''' Case Event Associated With Process Action
    ''' </summary>
    Dim _CaseEvent As cCaseEvent

    ''' <summary>
    ''' Contains the original Case from which the Process Action was first setup and deployed.
    ''' </summary>
    Dim _OriginatingCase As cCase

    ''' <summary>
    ''' Cached display strings, one per ID or code. A cache is filled on first read when it is
    ''' empty, and the override of the matching setter resets it to String.Empty. An empty string
    ''' therefore means "not loaded yet" and never a real result.
    ''' </summary>
    Dim _partyaddresstext As String
    Dim _issuedToPartyDisplayName As String
    Dim _caseEventDisplayText As String
    Dim _judgeDisplayName As String
    Dim _rearrestReasonDescription As String
    Dim _rearrestingAgencyDisplayName As String
    Dim _methodDescription As String
    Dim _executeOfficerDisplayName As String
    Dim _executeStatusDescription As String
    ''' <summary>
    ''' Set by the two execute-status change handlers. SaveSingleCaseCPA reads it to reset the
    ''' vendor and acceptance fields and to decide on the diagonal stamp, then clears it near the
    ''' end of the save.
    ''' </summary>
    Dim _changedExecuteStatusCode As Boolean
    ''' <summary>
    ''' The constructors leave these lists as Nothing. Callers fill them before a multi-case save,
    ''' and SaveMultiCaseCPA consumes them and then sets the two clone lists back to Nothing.
    ''' </summary>
    Dim _cloneCaseIDsList As List(Of Integer)
    Dim _cloneCPAsList As List(Of cCaseProcessAction)
    Dim _CPAsCaseChargeList As List(Of List(Of cCaseCharge))
    Dim _releaseoptionsDescription As String
    Dim _CurrentStatusDocketCode As cDocketCode
    ''' <summary>
    ''' Set by CheckToTransferCourtType when a transfer produced a case. SaveSingleCaseCPA raises
    ''' ProcessActionTriggeredCaseTransfer with the target case ID and then resets both fields.
    ''' </summary>
    Dim _caseWasTransferred As Boolean
    Dim _caseIDTransferredTo As Integer
    Dim _processActionReasonDescription As String


#End Region

#Region "Construction"

    ''' <summary>
    ''' Normal constructor. It passes the data connection and global context to the base row, then
    ''' starts every reference as Nothing and every cached text as empty so the lazy getters know to
    ''' load.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)

        _case = Nothing
        _CaseEvent = Nothing
        _OriginatingCase = Nothing

        _partyaddresstext = String.Empty
        _issuedToPartyDisplayName = String.Empty
        _caseEventDisplayText = String.Empty
        _judgeDisplayName = String.Empty
        _rearrestReasonDescription = String.Empty
        _rearrestingAgencyDisplayName = String.Empty
        _methodDescription = String.Empty
        _executeOfficerDisplayName = String.Empty
        _executeStatusDescription = String.Empty
        _changedExecuteStatusCode = False


        _releaseoptionsDescription = String.Empty
        _CurrentStatusDocketCode = Nothing
        _caseWasTransferred = False
        _caseIDTransferredTo = 0

    End Sub


    ''' <summary>
    ''' DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        ' Same initialisation as the parameterized constructor, but without a database or global
        ' context. The Obsolete attribute's error flag is True, so direct calls are rejected at
        ' build time.
        MyBase.New()

        _case = Nothing
        _CaseEvent = Nothing
        _OriginatingCase = Nothing

        _partyaddresstext = String.Empty
        _issuedToPartyDisplayName = String.Empty
        _caseEventDisplayText = String.Empty
        _judgeDisplayName = String.Empty
        _rearrestReasonDescription = String.Empty
        _rearrestingAgencyDisplayName = String.Empty
        _methodDescription = String.Empty
        _executeOfficerDisplayName = String.Empty
        _executeStatusDescription = String.Empty
        _changedExecuteStatusCode = False


        _releaseoptionsDescription = String.Empty
        _CurrentStatusDocketCode = Nothing
        _caseWasTransferred = False
        _caseIDTransferredTo = 0
    End Sub

#End Region

#Region "Custom Text And Text Replacement Functionality"


    Public Sub Me_HandleChildChanged(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.BaseItemChangedEventArgs) Handles MyBase.ChildChanged
        ' Do Child Stuff Here
    End Sub

    ''' <summary>
    ''' Catches base PropertyChanged notifications by name. Only "ExecuteStatusCode" matters here:
    ''' it marks the status as changed for the next save.
    ''' </summary>
    Public Sub Me_HandlePropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        Select Case e.PropertyName
            Case "ExecuteStatusCode"
                _changedExecuteStatusCode = True
        End Select
    End Sub

    ''' <summary>
    ''' A second route to the same flag, through the dedicated ExecuteStatusCodeChanged event, so a
    ''' change raised by either event is seen by SaveSingleCaseCPA.
    ''' </summary>
    Public Sub Me_HandleExecuteStatusCodeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ExecuteStatusCodeChanged
        _changedExecuteStatusCode = True
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Raised only at the end of SaveSingleCaseCPA, and only after CheckToTransferCourtType created
    ''' a case. The argument is that new case's ID.
    ''' </summary>
    Public Event ProcessActionTriggeredCaseTransfer(ByVal sender As Object, ByVal transferredToCaseID As Integer)

    ''' <summary>
    ''' Reads the number straight from tblCase on every access and caches nothing. An ID of 0
    ''' short-circuits to an empty string without a query.
    ''' </summary>
    Public ReadOnly Property OriginatingCaseNumber() As String
        Get
            If OriginatingCaseID = 0 Then
                Return ""
            Else
                Return ElvaRo.Conversion.StringFromObject(_DB.ExecuteScalar("SELECT CaseNumber FROM tblCase WITH(NOLOCK) WHERE CaseID=" & OriginatingCaseID))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Loads the originating case on first access when its ID is positive and keeps it. Dispose
    ''' disposes this object directly instead of closing it through the global case list.
    ''' </summary>
    Public ReadOnly Property OriginatingCase() As cCase
        Get
            If _OriginatingCase Is Nothing AndAlso _OriginatingCaseID > 0 Then
                _OriginatingCase = New cCase(_DB_, GlobalClass)
                _OriginatingCase.Load(_OriginatingCaseID)
            End If
            Return _OriginatingCase
        End Get
    End Property

    ''' <summary>
    ''' Takes the short statute description from the current phase statute of the first charge in
    ''' the originating case's collection. Missing case, no charges or no statute all give an empty
    ''' string.
    ''' </summary>
    Public ReadOnly Property OriginatingCaseChargeDescription() As String
        Get
            If _OriginatingCaseID = 0 Then
                Return String.Empty
            End If
            If OriginatingCase IsNot Nothing AndAlso OriginatingCase.CaseCharges.Count > 0 Then
                If OriginatingCase.CaseCharges.Items(0).CurrentPhaseStatute IsNot Nothing Then
                    Return OriginatingCase.CaseCharges.Items(0).CurrentPhaseStatute.StatuteShortDescription
                End If
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' The getter loads the event lazily from CaseEventID. The setter keeps CaseEventID in step
    ''' with the object (0 for Nothing), and assigning CaseEventID also clears the cached event
    ''' display text through its override.
    ''' </summary>
    Public Property CaseEvent() As cCaseEvent
        Get
            If _CaseEvent Is Nothing AndAlso CaseEventID > 0 Then
                _CaseEvent = New cCaseEvent(_DB_, GlobalClass)
                _CaseEvent.Load(CaseEventID)
            End If
            Return _CaseEvent
        End Get

        Set(value As cCaseEvent)
            If Not _CaseEvent Is value Then   ' If the value set is not the one the books are open off of..
                _CaseEvent = value
                If _CaseEvent IsNot Nothing Then
                    CaseEventID = _CaseEvent.CaseEventID
                Else
                    CaseEventID = 0
                End If
            End If
            _CaseEvent = value
        End Set
    End Property

    ''' <summary>
    ''' Loads a fresh cParty on every read and disposes it through Using, keeping only its display
    ''' name. Nothing is cached.
    ''' </summary>
    Public ReadOnly Property ExecutingAgencyDisplayName() As String
        Get
            Dim AgencyDisplayName As String = ""
            If ExecuteAgencyPartyID > 0 Then

                Using AgencyParty As New cParty(_DB_, GlobalClass)
                    AgencyParty.Load(ExecuteAgencyPartyID)
                    AgencyDisplayName = AgencyParty.DisplayName
                End Using
            End If
            Return AgencyDisplayName
        End Get
    End Property

    ''' <summary>
    ''' Returns a string of the Parent cases ToString() method with the CaseID# concatenated to it
    ''' </summary>
    Public ReadOnly Property CaseString() As String
        Get
            ' With no parent case the result only shows the stored ID, for example "(Unknown Case
            ' ID#15)" when CaseID is 15.
            If Not ParentCase Is Nothing Then
                Return String.Concat(ParentCase.ToString(), " (Case ID# ", ParentCase.ID, ")")
            Else
                Return "(Unknown Case ID#" & CaseID.ToString & ")"
            End If
        End Get
    End Property

    Public ReadOnly Property ProcessActionTypeDescription() As String
        Get

            ' A positive type ID whose type cannot be found in the global list logs a warning and
            ' returns "(Unknown ID# n)". The log text calls ToString, which builds NodeText.
            If ProcessActionTypeID > 0 Then

                If ProcessActionType IsNot Nothing Then

                    Return ProcessActionType.ProcessActionTypeDescription

                Else

                    GlobalClass.LogMessage("Invalid Process Action Type (ID#" & ProcessActionTypeID.ToString & ") Associated With Case Process Action #" & Me.ID & " - " & ToString() & " on Case " & CaseString & ")", , TraceEventType.Warning)
                    Return "(Unknown ID# " & ProcessActionTypeID.ToString & ")"

                End If

            Else

                Return String.Empty

            End If

        End Get
    End Property

    ''' <summary>
    ''' A Node Text String For An Object In An Object Tree
    ''' </summary>
    ''' <value>String</value>
    Public ReadOnly Property NodeText() As String
        Get
            ' Builds tree text as description, short issue date in parentheses, two spaces, then "
            ' -- " and the execute status description. When the status lookup fails, the text ends
            ' with the two spaces.
            Dim pat As cProcessActionType
            Dim ExecStatus As cLookup

            pat = GlobalClass.ProcessActionTypes(ProcessActionTypeID)
            If (pat Is Nothing) Then
                Return "Type Not Selected"
            Else
                Dim idatestr As String = IssueDate.ToShortDateString
                ExecStatus = GlobalClass.Lookups.GetByCodeLookupGroup(ExecuteStatusCode, "ExecuteStatus")
                Dim vstatus As String = String.Empty
                If ExecStatus IsNot Nothing Then
                    vstatus = " -- " & ExecStatus.Description
                End If

                Return GlobalClass.ProcessActionTypes(ProcessActionTypeID).ProcessActionTypeDescription & "(" & idatestr & ")  " & vstatus
            End If
        End Get
    End Property


    Public Property ProcessActionType() As cProcessActionType
        Get
            ' Resolved from the global type list on every read, not stored locally. Assigning
            ' Nothing is ignored and leaves ProcessActionTypeID unchanged.
            If ProcessActionTypeID > 0 Then
                Return GlobalClass.ProcessActionTypes(ProcessActionTypeID)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As cProcessActionType)
            If value IsNot Nothing Then ProcessActionTypeID = value.ProcessActionTypeID
        End Set
    End Property

    ''' <summary>
    ''' Returns the cCase Object this object belongs to.
    ''' </summary>
    ''' <value>A cCase Object</value>
    Public ReadOnly Property [ParentCase]() As cCase
        Get
            ' If Item in a Child Collection Get Grandparent
            If ParentCollection IsNot Nothing AndAlso _
                ParentCollection.ParentItem IsNot Nothing AndAlso _
                TypeOf ParentCollection.ParentItem Is cCase Then

                ' Send Back Grandparent As Parent 
                Return ParentCollection.ParentItem


            Else  ' Get Local _case Object
                ' Used when the item is not held in a case's child collection. The case is opened
                ' once by CaseID and reused until Dispose closes it.
                If _case Is Nothing Then
                    _case = GlobalClass.OpenGlobalCase(CaseID)
                End If
                Return _case
            End If


        End Get
    End Property

    ''' <summary>
    ''' Gets the Party Object For Judge For This Case
    ''' </summary>
    ''' <value>A cParty Object</value>
    Public ReadOnly Property PartyJudge() As cParty
        Get
            ' PartyJudge and Judge both return the parent case's judge, not a party loaded from
            ' this record's PartyJudgeID. Both fail if ParentCase is Nothing.
            Return ParentCase.Judge
        End Get
    End Property

    ''' <summary>
    ''' Gets the Party Object For Judge For This Case
    ''' </summary>
    ''' <value>A cParty Object</value>
    Public ReadOnly Property Judge() As cParty
        Get
            Return ParentCase.Judge
        End Get
    End Property

    ''' <summary>
    ''' Returns Or sets the Party to which the Process is issued.  
    ''' </summary>
    ''' <value>An Integer Value</value>
    ''' <remarks>Uses Original Case Party ID If Applicable</remarks>
    Public Overrides Property IssuedToPartyID() As Integer
        Get
            Return MyBase.IssuedToPartyID
        End Get
        Set(ByVal value As Integer)
            ' The substitution runs only on user edits, when SuppressDirty is off. A positive
            ' value is checked against the parent case's parties. If the matching party is
            ' confidential, expunged or sealed and has a positive original ID, that original ID is
            ' stored instead, so party 57 sealed with original 12 stores 12.
            If Not SuppressDirty Then
                ' This is an insert and value is user selection
                If (value > 0) AndAlso (Not ParentCase Is Nothing AndAlso Not ParentCase.CaseParties Is Nothing) Then
                    For Each ccp As cCaseParty In ParentCase.CaseParties
                        If ccp.PartyID = value Then
                            ' If cp protected, point case process action, issued to party id to its original
                            ' Perform secure check here so that private info is not exposed.
                            Dim isconf As Boolean = ccp.IsConfidential()
                            Dim isexp As Boolean = ccp.IsExpunged()
                            Dim isseal As Boolean = ccp.IsSealed()
                            If (isseal = True) OrElse (isexp = True) OrElse (isconf = True) Then
                                ' protect the originalpartyid on case process action too
                                Dim originalPartyId As Integer = ccp.GetOriginalPartyID()
                                ' Without a usable original ID, the loop continues and the
                                ' selected value is stored unchanged after it.
                                If originalPartyId > 0 Then
                                    MyBase.IssuedToPartyID = originalPartyId
                                    Return
                                End If
                            End If
                        End If
                    Next
                End If
                MyBase.IssuedToPartyID = value
            Else
                MyBase.IssuedToPartyID = value
            End If

        End Set
    End Property

    Public ReadOnly Property IssuedToCaseParty As cCaseParty
        Get
            ' Matches on either PartyID or OriginalPartyID. An ID swapped to the original by the
            ' setter above therefore still finds its case party.
            If IssuedToPartyID > 0 And Not ParentCase Is Nothing AndAlso Not ParentCase.CaseParties Is Nothing Then
                For Each ccp As cCaseParty In ParentCase.CaseParties
                    If ccp.PartyID = IssuedToPartyID OrElse ccp.OriginalPartyID = IssuedToPartyID Then
                        Return ccp
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property IsIssuedToPartySecure As Boolean
        Get
            ' True when the issued-to case party is confidential, expunged or sealed. Each check
            ' reads IssuedToCaseParty again, which rescans the parent case's parties.
            If IssuedToCaseParty IsNot Nothing Then
                Dim isconf As Boolean = IssuedToCaseParty.IsConfidential()
                Dim isexp As Boolean = IssuedToCaseParty.IsExpunged()
                Dim isseal As Boolean = IssuedToCaseParty.IsSealed()
                If (isseal = True) OrElse (isexp = True) OrElse (isconf = True) Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property

    Public ReadOnly Property IssuedToParty() As cParty
        Get
            If IssuedToPartyID > 0 Then
                ' Creates and loads a new party on every read. IssuedToPartyDisplayName caches
                ' only the name taken from it.
                Dim p As New cParty(Nothing, Nothing)
                p.Load(IssuedToPartyID)
                Return p
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property IssuedToPartyAddressText() As String
        Get
            If IssuedToPartyAddressID > 0 Then
                If _partyaddresstext.Length = 0 Then
                    Dim pa As New cPartyAddress(_DB_, GlobalClass)
                    pa.Load(IssuedToPartyAddressID)
                    ' Line breaks are turned into spaces. Chr(10) is replaced first, so a CRLF
                    ' becomes two spaces: "Line1" CRLF "Line2" gives "Line1  Line2".
                    _partyaddresstext = pa.DisplayAddress.Replace(Chr(10), " ").Replace(vbCrLf, " ").Replace(Chr(13), " ").Replace(vbLf, " ")
                End If
                Return _partyaddresstext
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Overrides Property IssuedToPartyAddressID() As Integer
        Get
            Return MyBase.IssuedToPartyAddressID
        End Get

        Set(value As Integer)
            MyBase.IssuedToPartyAddressID = value
            ' A new address ID forces the next read of IssuedToPartyAddressText to reload and
            ' flatten the address.
            _partyaddresstext = String.Empty
        End Set
    End Property

    Public ReadOnly Property IssuedToPartyDisplayName() As String

        Get

            If IssuedToPartyID > 0 Then
                ' Filled once from IssuedToParty. An empty display name is not remembered, so it
                ' is fetched again on the next read.
                If _issuedToPartyDisplayName.Length = 0 Then
                    _issuedToPartyDisplayName = IssuedToParty.DisplayName
                End If

                Return _issuedToPartyDisplayName
            Else
                Return String.Empty
            End If

        End Get

    End Property

    Public ReadOnly Property CaseEventDisplayText() As String
        Get
            If CaseEventID > 0 Then
                If _caseEventDisplayText.Length = 0 Then
                    _caseEventDisplayText = CaseEvent.ToString
                End If
                Return _caseEventDisplayText
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Overrides Property CaseEventID() As Integer
        Get
            Return MyBase.CaseEventID
        End Get

        Set(value As Integer)
            MyBase.CaseEventID = value
            _caseEventDisplayText = String.Empty
        End Set
    End Property
    Public ReadOnly Property JudgeDisplayName() As String
        Get
            ' The guard checks this record's PartyJudgeID, but the name comes from PartyJudge,
            ' which is the parent case's judge.
            If PartyJudgeID > 0 Then
                If _judgeDisplayName.Length = 0 Then
                    _judgeDisplayName = PartyJudge.DisplayName
                End If
                Return _judgeDisplayName
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Overrides Property PartyJudgeID() As Integer
        Get
            Return MyBase.PartyJudgeID
        End Get

        Set(value As Integer)
            MyBase.PartyJudgeID = value
            _judgeDisplayName = String.Empty
        End Set
    End Property

    Public ReadOnly Property RearrestReasonDescription() As String
        Get
            ' The cache is used only while both the code and the cached text are non-empty. On a
            ' miss the lookup runs twice, once to test it and once to read Description. An unknown
            ' code returns empty and caches nothing.
            If ArrestReason.Length > 0 AndAlso _rearrestReasonDescription.Length > 0 Then
                ' Alt Name Already Loaded Get local Version
                Return _rearrestReasonDescription

            ElseIf ArrestReason.Length > 0 AndAlso Not GlobalClass.Lookups.GetByCodeLookupGroup(ArrestReason, "RearrestReason") Is Nothing Then
                ' Get And Set Local Version
                If _rearrestReasonDescription.Length = 0 Then
                    _rearrestReasonDescription = GlobalClass.Lookups.GetByCodeLookupGroup(ArrestReason, "RearrestReason").Description
                End If

                Return _rearrestReasonDescription
            Else
                ' No Alt No Alt Name Set
                Return String.Empty
            End If
        End Get
    End Property
    Public Overrides Property ArrestReason() As String
        Get
            Return MyBase.ArrestReason
        End Get
        Set(value As String)
            MyBase.ArrestReason = value
            _rearrestReasonDescription = String.Empty
        End Set
    End Property

    Public ReadOnly Property RearrestingAgencyDisplayName() As String
        Get
            If ArrestPartyAgencyID > 0 Then
                ' Get the display name for the combined party
                If _rearrestingAgencyDisplayName.Length = 0 Then
                    ' The name comes from the global agency party list. An ID that is not found
                    ' leaves the cache empty, so the lookup repeats on each read.
                    Dim pp As cParty = GlobalClass.PartyAgencies.GetByID(ArrestPartyAgencyID)
                    If pp IsNot Nothing Then
                        _rearrestingAgencyDisplayName = pp.DisplayName
                    End If
                End If
                Return _rearrestingAgencyDisplayName
            Else
                Return String.Empty
            End If
        End Get
    End Property
    Public Overrides Property ArrestPartyAgencyID() As Integer
        Get
            Return MyBase.ArrestPartyAgencyID
        End Get
        Set(value As Integer)
            MyBase.ArrestPartyAgencyID = value
            _rearrestingAgencyDisplayName = String.Empty
        End Set
    End Property

    Public ReadOnly Property MethodDescription() As String
        Get
            ' Same cache-then-lookup pattern as the rearrest reason, against the
            ' "ProcessActionMethod" lookup group, and reset by the Method setter.
            If Method.Length > 0 AndAlso _MethodDescription.Length > 0 Then
                ' Alt Name Already Loaded Get local Version
                Return _MethodDescription

            ElseIf Method.Length > 0 AndAlso Not GlobalClass.Lookups.GetByCodeLookupGroup(Method, "ProcessActionMethod") Is Nothing Then
                ' Get And Set Local Version
                If _MethodDescription.Length = 0 Then
                    _MethodDescription = GlobalClass.Lookups.GetByCodeLookupGroup(Method, "ProcessActionMethod").Description
                End If

                Return _MethodDescription
            Else
                ' No Alt No Alt Name Set
                Return String.Empty
            End If
        End Get
    End Property
    Public Overrides Property Method() As String
        Get
            Return MyBase.Method
        End Get
        Set(value As String)
            MyBase.Method = value
            _MethodDescription = String.Empty
        End Set
    End Property

    Public ReadOnly Property ExecutingOfficerDisplayName() As String
        Get
            If ExecuteOfficerPartyID > 0 Then
                ' Get the display name for the combined party
                If _executeOfficerDisplayName.Length = 0 Then
                    ' Officer names come from the global officer party list. An unknown ID returns
                    ' an empty string and is looked up again next time.
                    Dim pp As cParty = GlobalClass.PartyOfficers.GetByID(ExecuteOfficerPartyID)
                    If pp IsNot Nothing Then
                        _executeOfficerDisplayName = pp.DisplayName
                    End If
                End If
                Return _executeOfficerDisplayName
            Else
                Return String.Empty
            End If
        End Get
    End Property
    Public Overrides Property ExecuteOfficerPartyID() As Integer
        Get
            Return MyBase.ExecuteOfficerPartyID
        End Get
        Set(value As Integer)
            MyBase.ExecuteOfficerPartyID = value
            _executeOfficerDisplayName = String.Empty
        End Set
    End Property

    Public ReadOnly Property ExecuteStatusDescription() As String
        Get
            ' Description of the execute status from the "ExecuteStatus" lookup group. The
            ' ExecuteStatusCode setter clears it, while the change flag is set separately by the
            ' handlers above.
            If ExecuteStatusCode.Length > 0 AndAlso _ExecuteStatusDescription.Length > 0 Then
                ' Alt Name Already Loaded Get local Version
                Return _ExecuteStatusDescription
            ElseIf ExecuteStatusCode.Length > 0 AndAlso Not GlobalClass.Lookups.GetByCodeLookupGroup(ExecuteStatusCode, "ExecuteStatus") Is Nothing Then
                ' Get And Set Local Version
                If _ExecuteStatusDescription.Length = 0 Then
                    _ExecuteStatusDescription = GlobalClass.Lookups.GetByCodeLookupGroup(ExecuteStatusCode, "ExecuteStatus").Description
                End If
                Return _ExecuteStatusDescription
            Else
                ' No Alt No Alt Name Set
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Plain storage for the multi-case save. The clone case IDs, clone process actions and charge
    ''' lists are not read by this class's other members except in SaveMultiCaseCPA.
    ''' </summary>
    Public Property CloneCaseIDsList() As List(Of Integer)
        Get
            Return _cloneCaseIDsList
        End Get

        Set(value As List(Of Integer))
            _cloneCaseIDsList = value
        End Set
    End Property

    Public Property CloneCPAsList() As List(Of cCaseProcessAction)
        Get
            Return _cloneCPAsList
        End Get

        Set(value As List(Of cCaseProcessAction))
            _cloneCPAsList = value
        End Set
    End Property

    Public Property CPAsCaseChargeList() As List(Of List(Of cCaseCharge))
        Get
            Return _CPAsCaseChargeList
        End Get

        Set(value As List(Of List(Of cCaseCharge)))
            _CPAsCaseChargeList = value
        End Set
    End Property

    Public Overrides Property ExecuteStatusCode() As String
        Get
            Return MyBase.ExecuteStatusCode
        End Get
        Set(value As String)
            MyBase.ExecuteStatusCode = value
            _ExecuteStatusDescription = String.Empty
        End Set
    End Property

    ''' <summary>
    ''' Given a ReasonCode selected flag the corresponding combo's so that the selection is properly visible.
    ''' </summary>
    ''' <param name="pcombos">List of ComboItems that should be selected</param>
    Public Sub SelectProcessActionReasonCombos(ByVal pcombos As List(Of cComboItem))
        ' ProcessActionReasonCode may hold several reasons separated by CRLF. Every combo is
        ' cleared first, then for each line the first combo whose trimmed Display matches it,
        ' ignoring case, is selected. A code of "A" CRLF "B" selects the combos shown as "a" and "
        ' B ".
        Dim reasondescriptions() = Split(Me.ProcessActionReasonCode, vbCrLf)

        For Each cbi As cComboItem In pcombos
            cbi.Selected = False
        Next

        For Each reason In reasondescriptions
            For cbiidx As Integer = 0 To pcombos.Count - 1
                If (String.Compare(pcombos(cbiidx).Display.Trim, reason.Trim, True) = 0) Then
                    pcombos(cbiidx).Selected = True
                    Exit For
                End If
            Next
        Next
    End Sub

    Public ReadOnly Property ReleaseOptionsDescription() As String
        Get
            ' Same lookup pattern for release options, in the "ReleaseOptions" group, and reset by
            ' the ReleaseOptions setter.
            If ReleaseOptions.Length > 0 AndAlso _releaseoptionsDescription.Length > 0 Then
                ' ReleaseOptions Name Already Loaded Get local Version
                Return _releaseoptionsDescription
            ElseIf ReleaseOptions.Length > 0 AndAlso Not GlobalClass.Lookups.GetByCodeLookupGroup(ReleaseOptions, "ReleaseOptions") Is Nothing Then
                ' Get And Set Local Version
                If _ReleaseOptionsDescription.Length = 0 Then
                    _ReleaseOptionsDescription = GlobalClass.Lookups.GetByCodeLookupGroup(ReleaseOptions, "ReleaseOptions").Description
                End If
                Return _ReleaseOptionsDescription
            Else
                ' No ReleaseOptions No ReleaseOptions Name Set
                Return String.Empty
            End If
        End Get
    End Property

    Public Overrides Property ReleaseOptions() As String
        Get
            Return MyBase.ReleaseOptions
        End Get
        Set(value As String)
            MyBase.ReleaseOptions = value
            _ReleaseOptionsDescription = String.Empty
        End Set
    End Property

    Public ReadOnly Property CurrentStatusDocketCode() As cDocketCode
        Get
            ' Finds the court type and process action type configuration for the parent case's
            ' court type, this type and the case type, then caches the docket code it names.
            ' Nothing in this class clears the cached code.
            If _CurrentStatusDocketCode Is Nothing AndAlso ProcessActionTypeID > 0 AndAlso ParentCase.CourtTypeID > 0 Then
                Dim ctpat As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(ParentCase.CourtTypeID, ProcessActionTypeID, ParentCase.CaseTypeID)
                If ctpat IsNot Nothing Then
                    If ctpat.CurrentStatusDocketCodeID > 0 Then
                        _CurrentStatusDocketCode = GlobalClass.DocketCodes.GetByDocketCodeID(ctpat.CurrentStatusDocketCodeID)
                    End If

                End If
            End If
            Return _CurrentStatusDocketCode
        End Get
    End Property

    Public ReadOnly Property CurrentStatusDocket() As cCaseDocket
        Get
            ' Not cached: every read repeats the configuration lookup and scans the case dockets.
            ' It returns the docket with the configured code whose source is tblCaseProcessAction
            ' (exact, case-sensitive name) and whose source ID is this record's ID.
            If ProcessActionTypeID > 0 AndAlso ParentCase.CourtTypeID > 0 Then
                Dim ctpat As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(ParentCase.CourtTypeID, ProcessActionTypeID, ParentCase.CaseTypeID)
                If ctpat IsNot Nothing Then
                    If ctpat.CurrentStatusDocketCodeID > 0 Then
                        If ParentCase IsNot Nothing AndAlso Not ParentCase.CaseDockets Is Nothing Then
                            For Each cd As cCaseDocket In ParentCase.CaseDockets
                                If cd.DocketCodeID = ctpat.CurrentStatusDocketCodeID AndAlso String.Compare(cd.SourceTableName, "tblCaseProcessAction") = 0 AndAlso cd.SourceTableID = CaseProcessActionID Then
                                    Return cd
                                End If
                            Next
                        End If
                    End If
                End If
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Fills defaults only for an unsaved record whose parent case has a court type. The parent
    ''' case applies the actual values from the court type and process action type configuration.
    ''' </summary>
    Public Sub SetDefaultValues()
        ' Quit if the process action has been saved already or the case object is not present yet.
        If CaseProcessActionID > 0 OrElse ParentCase Is Nothing OrElse ParentCase.CourtTypeID <= 0 Then
            Exit Sub
        End If

        ' If the processactiontype is not set then take the court type's default process action type
        If ProcessActionTypeID <= 0 Then
            ' With no type chosen, the first configuration marked CourtTypeDefault for the case's
            ' court type supplies it. If there is none, the method stops below.
            For Each defaultCtpat As cCourtTypeProcessActionType In From t In GlobalClass.CourtTypeProcessActionTypes Where t.CourtTypeID = ParentCase.CourtTypeID And t.CourtTypeDefault
                ProcessActionTypeID = defaultCtpat.ProcessActionTypeID
                Exit For
            Next
        End If
        If ProcessActionTypeID <= 0 Then
            Exit Sub
        End If
        ' By Now We Have A Case, ProcessActionType, And CaseType - So Get Defaults From CourtTypeProcessTypeObject
        Dim ctpat As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(ParentCase.CourtTypeID, ProcessActionTypeID, ParentCase.CaseTypeID)

        If ctpat IsNot Nothing Then
            ParentCase.SetDefaultsOnProcessAction(Me, ctpat)
        End If
    End Sub

    ''' <summary>
    ''' Each setting applies only when given, meaning a positive bond amount with at least one
    ''' linked charge, or a non-empty code. Codes are copied to every linked charge.
    ''' </summary>
    Public Sub SetValuesOnCharges(ByVal pdisbursetype As Integer, ByVal pbondamount As Decimal, ByVal pextradition As String, ByVal prelease As String)
        ' Set Bond Amount/Bond Releases/Extraidition radius for all the associated charges
        If pbondamount > 0 AndAlso CaseProcessActionCaseCharges.Count > 0 Then

            Dim setbondamt As Decimal = 0D, firstbondamount As Decimal = 0D

            ' Type 0 splits the bond. For 100 over 3 charges, setbondamt is Math.Round(33.333, 2)
            ' = 33.33 and firstbondamount is 100 - 2 × 33.33 = 33.34. Type 1 gives every charge
            ' the full amount. Any other type leaves both at 0.
            If pdisbursetype = 0 Then
                setbondamt = Math.Round(pbondamount / CaseProcessActionCaseCharges.Count, 2)
                firstbondamount = pbondamount - ((CaseProcessActionCaseCharges.Count - 1) * setbondamt)
            ElseIf pdisbursetype = 1 Then
                setbondamt = pbondamount
                firstbondamount = pbondamount
            End If

            Dim i As Integer = 0

            For Each ccc As cCaseProcessActionCaseCharge In CaseProcessActionCaseCharges
                i += 1
                ' The counter reaches Count only on the last charge in enumeration order. That
                ' charge gets firstbondamount, so in the example the charges receive 33.33, 33.33
                ' and 33.34, which sum to 100.
                If i < CaseProcessActionCaseCharges.Count Then
                    ccc.BondAmount = setbondamt
                Else
                    ccc.BondAmount = firstbondamount
                End If
            Next
        End If

        If pextradition.Length > 0 Then
            For Each ccc As cCaseProcessActionCaseCharge In CaseProcessActionCaseCharges
                ccc.ExtraditionRadiusCode = pextradition
            Next
        End If

        If prelease.Length > 0 Then
            For Each ccc As cCaseProcessActionCaseCharge In CaseProcessActionCaseCharges
                ccc.ReleaseOptionCode = prelease
            Next
        End If
    End Sub

    ''' <summary>
    ''' Totals the bond amounts of the linked charges. A zero total leaves the existing
    ''' SetBondAmount in place instead of overwriting it with 0.
    ''' </summary>
    Public Sub ComputeSetBondAmount()
        Dim setbondamount As Decimal = 0D
        For Each ccc As cCaseProcessActionCaseCharge In CaseProcessActionCaseCharges
            setbondamount += ccc.BondAmount
        Next
        If setbondamount > 0D Then
            SetBondAmount = setbondamount
        End If
    End Sub

    Public Function AddCPACaseCharge(ByVal pcaseCharge As cCaseCharge) As cCaseProcessActionCaseCharge

        ' The charge link is created with the current CaseProcessActionID, which is 0 or less for
        ' a record that has not been saved yet.
        Return CaseProcessActionCaseCharges.AddCaseCharge(pcaseCharge, CaseProcessActionID)

    End Function

    Public Sub RemoveCPACaseCharge(ByVal pCasecharge As cCaseCharge)

        CaseProcessActionCaseCharges.RemoveCPACaseCharge(pCasecharge)

    End Sub

    Public Sub RemoveCPACaseCharge(ByVal pCasechargeID As Integer)

        CaseProcessActionCaseCharges.RemoveCPACaseCharge(pCasechargeID)

    End Sub

    Public Sub SetBondAmountOnCPACC(ByVal pcaseCharge As cCaseCharge, ByVal pbondAmount As Decimal)
        ' Charge bond amounts are pushed down only when the
        ' PopulateProcessActionBondAmountFromCharge setting is on. Otherwise the call does
        ' nothing.
        If GlobalClass.Settings.PopulateProcessActionBondAmountFromCharge Then

            CaseProcessActionCaseCharges.SetBondAmount(pcaseCharge, pbondAmount)

        End If

    End Sub

    Public Sub SetReleaseOptionOnCPACC(ByVal pcaseCharge As cCaseCharge, ByVal preleaseOptionsCode As String)

        CaseProcessActionCaseCharges.SetReleaseOption(pcaseCharge, preleaseOptionsCode)

    End Sub

    Public Sub SetExtraditionRadiusOnCPACC(ByVal pcaseCharge As cCaseCharge, ByVal pextraditionRadiusCode As String)

        CaseProcessActionCaseCharges.SetExtraditionRadius(pcaseCharge, pextraditionRadiusCode)

    End Sub

    ''' <summary>
    ''' Works on hostCPA, not on Me. It opens the target case, creates a process action in that
    ''' case's collection, copies every field except CaseID, saves through SaveSingleCaseCPA and the
    ''' collection, then closes the case.
    ''' </summary>
    Public Function CloneCaseProcessAction(ByVal hostCPA As cCaseProcessAction, ByVal cloneCaseID As Integer) As cCaseProcessAction
        Dim cc As cCase = GlobalClass.OpenGlobalCase(cloneCaseID)
        Dim cpa As cCaseProcessAction = cc.CaseProcessActions.CreateNew()

        hostCPA.CopyTo(cpa, "CaseID")
        cpa.SaveSingleCaseCPA()
        cc.CaseProcessActions.Save()
        GlobalClass.CloseGlobalCase(cc)

        Return cpa
    End Function

    Public ReadOnly Property ActiveProcess() As Boolean
        Get
            ' Active only when the type exists, the execute status is a known "ExecuteStatus"
            ' lookup with a non-empty LookupKey, and the type itself is flagged ActiveProcess.
            If GlobalClass.ProcessActionTypes(ProcessActionTypeID) Is Nothing Then
                Return False
            ElseIf GlobalClass.Lookups.GetByCodeLookupGroup(ExecuteStatusCode, "ExecuteStatus") Is Nothing Then
                Return False
            ElseIf GlobalClass.Lookups.GetByCodeLookupGroup(ExecuteStatusCode, "ExecuteStatus").LookupKey.Length > 0 AndAlso GlobalClass.ProcessActionTypes(ProcessActionTypeID).ActiveProcess Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property ActiveProcessCivil() As Boolean
        Get
            If GlobalClass.ProcessActionTypes(ProcessActionTypeID) Is Nothing Then
                Return False
            ElseIf GlobalClass.Lookups.GetByCodeLookupGroup(ExecuteStatusCode, "ExecuteStatus") Is Nothing Then
                Return False
            ElseIf GlobalClass.Lookups.GetByCodeLookupGroup(ExecuteStatusCode, "ExecuteStatus").LookupKey.ToLower = "civilactiveprocess" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

#Region "Save"

    Public Overrides Function ToString() As String

        ' Tree text doubles as the string form, so logs and CaseEventDisplayText-style callers
        ' show the type, issue date and status.
        Return NodeText

    End Function

    ''' <summary>
    ''' Release - Remove References To Outside Local Library Objects
    ''' </summary>
    Public Overrides Sub Dispose()
        ' The parent case came from the global case list and is returned there. The originating
        ' case was created by this object and is disposed directly. Both are released before the
        ' base row.
        If Not _case Is Nothing Then
            GlobalClass.CloseGlobalCase(_case)
            _case = Nothing
        End If

        If Not _OriginatingCase Is Nothing Then
            _OriginatingCase.Dispose()
            _OriginatingCase = Nothing
        End If

        MyBase.Dispose()

    End Sub

    Public ReadOnly Property ProcessActionReasonDescription() As String
        Get
            ' Filled from the "ProcessActionReason" lookup only while the cache is blank and a
            ' code exists. Once filled, it is returned without checking the code again.
            If String.IsNullOrWhiteSpace(_processActionReasonDescription) AndAlso Not String.IsNullOrWhiteSpace(ProcessActionReasonCode) Then
                _processActionReasonDescription = GlobalClass.Lookups.GetByCodeLookupGroup(ProcessActionReasonCode, "ProcessActionReason").Description
            End If
            Return _processActionReasonDescription
        End Get
    End Property
    ''' <summary>
    ''' Produces text only when the case has a charge with charge count 1 that has an initial
    ''' statute, and the reason code is blank. Otherwise it returns an empty string.
    ''' </summary>
    Public Function Parse() As String
        Dim parseResult As String = ""
        Using newparse As New ElvaRo.FENRIZAParser(False, False)

            If (Not Me Is Nothing AndAlso Not ParentCase Is Nothing AndAlso Not ParentCase.CaseCharges Is Nothing) Then
                Dim collCC As cCaseCharges = ParentCase.CaseCharges
                If (collCC.Count > 0 AndAlso Not collCC.GetByChargeCount(1) Is Nothing) Then
                    Dim cc As cCaseCharge = collCC.GetByChargeCount(1)
                    Dim statute As cStatute = Nothing


                    ' That statute's complaint verbiage is parsed with this record as owner
                    ' object. Any parser exception becomes a message naming the statute ID instead
                    ' of being thrown.
                    If ProcessActionReasonCode.Trim = String.Empty Then
                        If cc.InitialStatuteID > 0 Then
                            statute = GlobalClass.Statutes.GetByStatuteID(cc.InitialStatuteID)
                            If statute IsNot Nothing Then
                                newparse.Text = statute.ComplaintVerbiage
                                newparse.OwnerObject = Me

                                Dim doneParsing As Boolean = False
                                Try
                                    parseResult = newparse.Run(doneParsing, True)
                                Catch
                                    parseResult = String.Format("Could not parse statute complaint text for statuteid = {0}", statute.StatuteID)
                                End Try

                            End If
                        End If

                    End If
                End If

            End If

        End Using

        Return parseResult
    End Function

    ''' <summary>
    ''' A SetBondAmount of 0 is treated as unset. In that case the minimum bond of the first
    ''' charge's initial statute is returned, and in every other case the stored SetBondAmount,
    ''' possibly 0.
    ''' </summary>
    Public Function GetMinBondAmount() As Decimal
        If (Not Me Is Nothing AndAlso Not ParentCase Is Nothing AndAlso Not ParentCase.CaseCharges Is Nothing) Then
            Dim collCC As cCaseCharges = ParentCase.CaseCharges

            If ((collCC.Count > 0) AndAlso (Not collCC.GetByChargeCount(1) Is Nothing)) Then
                Dim cc As cCaseCharge = collCC.GetByChargeCount(1)
                Dim chargeStatute As cStatute = Nothing
                ' If the bond amount has been set then leave it, otherwise get the min bond amount from the first charge statute
                If (SetBondAmount = 0D) Then
                    If (cc.InitialStatuteID > 0) Then
                        chargeStatute = GlobalClass.Statutes.GetByStatuteID(cc.InitialStatuteID)
                        If (Not chargeStatute Is Nothing) Then
                            Return chargeStatute.MinBondAmount
                        End If
                    End If
                End If
            End If
        End If
        ' nothing works return what we got
        Return SetBondAmount           ' Return SetBondAmount Otherwise
    End Function

    ''' <summary>
    ''' Mirrors GetMinBondAmount for release options. Nothing or an empty string counts as unset and
    ''' falls back to the first charge statute's DefaultBondReleaseOptions.
    ''' </summary>
    Public Function GetDefaultBondReleaseOptions() As String
        If (Not Me Is Nothing AndAlso Not ParentCase Is Nothing AndAlso Not ParentCase.CaseCharges Is Nothing) Then
            Dim collCC As cCaseCharges = ParentCase.CaseCharges

            If ((collCC.Count > 0) AndAlso (Not collCC.GetByChargeCount(1) Is Nothing)) Then
                Dim cc As cCaseCharge = collCC.GetByChargeCount(1)
                Dim chargeStatute As cStatute = Nothing
                ' If the bond release options has been set then leave it, otherwise get the bond release options from the first charge statute
                If ((ReleaseOptions Is Nothing) OrElse (ReleaseOptions = String.Empty)) Then
                    If (cc.InitialStatuteID > 0) Then
                        chargeStatute = GlobalClass.Statutes.GetByStatuteID(cc.InitialStatuteID)
                        If (Not chargeStatute Is Nothing) Then
                            Return chargeStatute.DefaultBondReleaseOptions
                        End If
                    End If
                End If
            End If
        End If
        ' nothing works return what we got
        Return ReleaseOptions           ' Return ReleaseOptions Otherwise
    End Function

    Private Sub ReSequenceCurrentStatusDocket()
        ' Re-sequence the CurrentStatusDocket if needed.
        If ParentCase IsNot Nothing AndAlso CurrentStatusDocket IsNot Nothing Then
            ' Each CurrentStatusDocket read repeats its lookup. The docket's sequence number is
            ' recomputed from the case, its docket date and its own ID, then the docket and the
            ' parent case are both saved.
            CurrentStatusDocket.DocketSequenceNumber = cCase.SetGetNextDocketSequenceNumber(CaseID, CurrentStatusDocket.DocketDate, CurrentStatusDocket.CaseDocketID)
            CurrentStatusDocket.Save()
            ParentCase.Save()
        End If
    End Sub


    ''' <summary>
    ''' Saves the process action
    ''' </summary>
    ''' <returns>Integer</returns>
    ''' <remarks>In non multi-case process action environment, it delegates to SaveSingleCaseCPA()</remarks>
    Public Overrides Function Save() As Integer

        ' A clean record returns Nothing, which is 0 as an Integer, and runs none of the post-save
        ' steps.
        If Not IsDirty Then
            Return Nothing
        End If
        ' The multi-case path needs all three: the AllowMultiCaseActiveProcesses setting, a
        ' non-empty warrant number, and a type with EnableMultiCase. Anything less saves this
        ' record alone.
        Dim multiCaseCPA As Boolean = False
        If Me.ProcessActionType IsNot Nothing Then
            If Me.ProcessActionType.EnableMultiCase Then
                multiCaseCPA = True
            End If
        End If
        'If Settings allow and need save to all cases, then save to all else save only this one
        If GlobalClass.Settings.AllowMultiCaseActiveProcesses And (Not String.IsNullOrEmpty(WarrantNumber)) And multiCaseCPA Then
            Return SaveMultiCaseCPA()
        Else
            Return SaveSingleCaseCPA()
        End If

    End Function

    Public Function SaveSingleCaseCPA(Optional ByVal skipImages As Boolean = False) As Integer
        ' process any pending transfer on the CPA

        Dim newCPA As Boolean = (CaseProcessActionID <= 0)

        ' A changed execute status resets vendor state. WarrantStatusToSuppressVendorFlag is a
        ' comma list matched by trimmed, case-insensitive comparison. With "RC, CN" and status
        ' "cn", VendorReceived becomes True, and without a match it becomes False.
        If (_changedExecuteStatusCode) Then
            Dim applyVendorFlag As Boolean = True
            Dim suppressVendorStatus As String = GlobalClass.Settings.WarrantStatusToSuppressVendorFlag
            If (Not String.IsNullOrEmpty(suppressVendorStatus)) Then
                Dim suppressVendorStatusArray = suppressVendorStatus.Split(",")
                If (Not (suppressVendorStatusArray Is Nothing) AndAlso suppressVendorStatusArray.Length > 0) Then
                    For Each status In suppressVendorStatusArray
                        If (String.Compare(status.Trim(), ExecuteStatusCode.Trim(), True) = 0) Then
                            applyVendorFlag = False
                            Exit For
                        End If
                    Next
                    suppressVendorStatusArray = Nothing
                End If
                suppressVendorStatus = Nothing
            End If


            ' Assigning the inverse first means the final assignment always differs from the value
            ' just before it, whatever the starting value.
            If (applyVendorFlag) Then
                VendorReceived = Not VendorReceived
                VendorReceived = False
            Else
                VendorReceived = Not VendorReceived
                VendorReceived = True
            End If

            'Clear the AccepteadByUserID & AcceptedDate fields.

            AcceptedByUserID = 0
            AcceptedDate = Nothing

        End If

        Dim i As Integer = 0

        ' A deleted record has its type ID zeroed before the base save.
        If IsDeleted() Then
            ProcessActionTypeID = 0
        End If

        ' Linked charges are saved before the parent row, and only when that child collection has
        ' been created.
        If _FKT_CaseProcessActionCaseCharges IsNot Nothing Then
            i += CaseProcessActionCaseCharges.Save()
        End If
        ' Execute the base class save
        i += MyBase.Save()

        ' A new record has no ID until the first base save, so the CCIS number is assigned
        ' afterwards as the case's current maximum plus one, for example 4 becomes 5.
        If CaseID > 0 AndAlso CaseProcessActionID > 0 AndAlso CCISSequenceNumber = 0 Then
            ' set CCISSequenceNumber to max of CCISSequemce plus one
            CCISSequenceNumber = ElvaRo.Conversion.CIntFromObj(_DB.ExecuteScalar("SELECT MAX(CCISSequenceNumber) FROM tblCaseProcessAction WITH (NOLOCK) WHERE CaseID=" & CaseID.ToString)) + 1
        End If

        ' The second base save writes the CCIS number assigned above.
        i += MyBase.Save()

        ' ************ check to see if we need to synchronize the rearrest information from the cpa with the casemaintable
        SynchronizeRearrest()
        ' newCPA was captured before the first save. When CheckToUseSequenceNumber saves again,
        ' the nested SaveSingleCaseCPA sees a positive ID and does not repeat warrant numbering or
        ' fees.
        If newCPA Then
            CheckToUseSequenceNumber()
            ' ************ Check to see if we need to apply fees
            CheckToAddFees()
        End If
        ' ************Check to see if the values for the warrant + status trigger a change in the court type on the case
        CheckToSwitchCourtType()

        ' Runs after the switch check, so it is evaluated against whatever court type the switch
        ' may have just set on the case.
        CheckToTransferCourtType()

        ' skipImages is passed as True for clones in SaveMultiCaseCPA, which leaves their docket
        ' refresh, image association, stamping and re-sequencing undone.
        If (Not skipImages) Then
            If (Not CurrentStatusDocket Is Nothing) Then
                CurrentStatusDocket.Refresh()
            End If

            CheckToAssociateIssuedImageToCurrent()
            CheckToApplyDiagonalStatusStampToImages()
            ReSequenceCurrentStatusDocket()
        End If
        ' Cleared only after the diagonal stamp check, which needs it to still be True.
        _changedExecuteStatusCode = False

        ' The event is raised at the very end, after all saves, and the flags are reset so a later
        ' save does not raise it again.
        If _caseWasTransferred Then
            RaiseEvent ProcessActionTriggeredCaseTransfer(Me, _caseIDTransferredTo)

            _caseWasTransferred = False
            _caseIDTransferredTo = 0
        End If

        Return i
    End Function

    Private Function SaveMultiCaseCPA() As Integer
        ' Every case sharing this warrant number is loaded. The first loop finds which of them
        ' holds this record by ID.
        Dim listOfCases As List(Of cCase) = GlobalClass.GetCasesFromWarrantNumber(WarrantNumber)
        Dim processActionsSaved As New List(Of Integer)
        Dim currentCase As cCase = Nothing
        Dim foundProcessAction As Boolean = False


        For Each loadedCase As cCase In listOfCases
            For Each cpa As cCaseProcessAction In loadedCase.CaseProcessActions.ToList()
                If cpa.CaseProcessActionID = CaseProcessActionID Then
                    foundProcessAction = True
                    currentCase = loadedCase
                    Exit For
                End If
            Next
        Next

        ' This record is saved through the single-case path either way. When its case was found,
        ' that case is removed from the list and closed so the update loop below does not process
        ' it.
        If foundProcessAction Then
            'Save Single for current case
            processActionsSaved.Add(SaveSingleCaseCPA())
            listOfCases.Remove(currentCase)
            GlobalClass.CloseGlobalCase(currentCase.CaseID)

        Else
            processActionsSaved.Add(SaveSingleCaseCPA())
        End If

        'Copy this CPA into the cloned CPAs, save them and add the result to the list
        If CloneCPAsList IsNot Nothing Then
            ' Clones get every field except CaseID copied from this record and are saved with
            ' image work skipped.
            For Each clonedCPA In CloneCPAsList
                Me.CopyTo(clonedCPA, "CaseID")
                processActionsSaved.Add(clonedCPA.SaveSingleCaseCPA(True))
            Next
        End If

        If CloneCaseIDsList IsNot Nothing Then
            ' Each clone case is opened, saved and closed so the process actions and fees created
            ' on it are written.
            For Each clonedcaseid As Integer In CloneCaseIDsList
                Dim clonedCase As cCase = GlobalClass.OpenGlobalCase(clonedcaseid)

                ' Save Parent Case In Creating Process Actions And Fee To Preserve Referential Integrity
                clonedCase.Save()
                GlobalClass.CloseGlobalCase(clonedCase)
            Next
        End If
        CloneCaseIDsList = Nothing
        CloneCPAsList = Nothing

        ' Remaining cases get this record's fields copied into each process action whose warrant
        ' number equals this one exactly (ordinal String.Equals), each is saved, and then the case
        ' is closed.
        For Each caseToUpdate As cCase In listOfCases
            For Each pa As cCaseProcessAction In caseToUpdate.CaseProcessActions.ToList()
                If (String.Equals(pa.WarrantNumber, WarrantNumber)) Then
                    Me.CopyTo(pa, "CaseID")
                    processActionsSaved.Add(pa.SaveSingleCaseCPA())
                End If
            Next
            'Close opened cases
            GlobalClass.CloseGlobalCase(caseToUpdate)
        Next


        listOfCases.Clear()
        listOfCases = Nothing
        ' The result is the sum of the save counts collected from every single-case save above.
        Dim saveResult As Integer = 0
        'total result of process action save
        For Each i As Integer In processActionsSaved
            saveResult += i
        Next
        Return saveResult
    End Function

    ''' <summary>
    ''' Runs only with warrant status image stamping enabled, and only for imaged PDF documents on
    ''' the current status docket.
    ''' </summary>
    Private Sub CheckToConvertPDFWarrantDocumentToTiff()
        If Not GlobalClass.Settings.EnableWarrantStatusImageStamping Then
            Exit Sub
        End If

        Dim saveRequired As Boolean = False

        If CurrentStatusDocket IsNot Nothing Then
            If CurrentStatusDocket.Documents(0) IsNot Nothing AndAlso CurrentStatusDocket.Documents(0).Count > 0 Then
                For Each doc As cDocument In CurrentStatusDocket.Documents(0).ToList
                    If doc.HasImage Then
                        saveRequired = True

                        ' Convert only if it is a PDF Document and does not have a finalized Query
                        If Not (String.IsNullOrEmpty(doc.DocumentExtension)) AndAlso doc.eDocumentExtension = eImageType.PDF Then
                            'Now check whether this PDF document has a finalized query on it.
                            ' If it does, this means that the original PDF/Query has been preserved in the Scanned Docket and the current one has already been converted
                            ' and stamped ( and also used in the fulfill query process).  Therefore, dont perform the conversion.

                            Dim querySaveHeader As cQuerySaveHeader = Nothing
                            If ParentCase IsNot Nothing AndAlso ParentCase.QuerySaveHeaders IsNot Nothing Then
                                querySaveHeader = ParentCase.QuerySaveHeaders.GetByID(cQuerySaveHeader.GetQSHIDByDocumentID(doc))
                            End If

                            ' A PDF tied to a query header that is not finalized is left alone.
                            ' Otherwise the conversion is called on the docket's whole document
                            ' collection, once for each such PDF.
                            If querySaveHeader IsNot Nothing AndAlso querySaveHeader.FinalizeStatus <> eQuerySaveHeaderStatus.Finalized Then
                                ' This means that the PWD has not yet been fulfilled.
                                ' Therefore, dont do the conversion
                            Else

                                ' Convert PDF to Tiff
                                Dim filterexp As String = ""
                                CurrentStatusDocket.Documents(0).ConvertPDFToTiffSynchronous(filterexp)

                            End If


                        End If


                    End If

                Next

                If saveRequired Then
                    CurrentStatusDocket.Save()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Finds the docket generated from this record: the source table name is compared ignoring
    ''' case, and its docket code's comma-separated DefaultImage list must contain this type's code.
    ''' "A, B" matches type code "b". Returns 0 when none match.
    ''' </summary>
    Public Function GetGeneratedWarrantCaseDocketID() As Integer
        If ParentCase IsNot Nothing AndAlso ParentCase.CaseDockets IsNot Nothing Then
            For Each dock As cCaseDocket In ParentCase.CaseDockets
                If String.Compare(dock.SourceTableName, "tblCaseProcessAction", True) = 0 AndAlso dock.SourceTableID = CaseProcessActionID Then
                    ' Get the default image data for the docket code, if any
                    Dim docketcode As cDocketCode = GlobalClass.DocketCodes.GetByDocketCodeID(dock.DocketCodeID)
                    If docketcode IsNot Nothing Then
                        If Not (String.IsNullOrEmpty(docketcode.DefaultImage)) Then
                            Dim splitDefaultImages = docketcode.DefaultImage.Split(",")
                            If splitDefaultImages IsNot Nothing AndAlso splitDefaultImages.Count > 0 Then
                                For Each splitImage As String In splitDefaultImages
                                    If Not (String.IsNullOrEmpty(splitImage)) AndAlso String.Compare(splitImage.Trim, ProcessActionType.ProcessActionTypeCode.Trim, True) = 0 Then
                                        docketcode = Nothing
                                        Return dock.CaseDocketID
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            Next
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Only runs when stamping is enabled and the current status docket has no documents. It then
    ''' copies the documents of the generated docket found by the same rule as
    ''' GetGeneratedWarrantCaseDocketID.
    ''' </summary>
    Private Sub CheckToAssociateIssuedImageToCurrent()
        If Not GlobalClass.Settings.EnableWarrantStatusImageStamping Then
            Exit Sub
        End If

        If CurrentStatusDocket IsNot Nothing AndAlso ProcessActionType IsNot Nothing Then

            If CurrentStatusDocket.Documents(0) Is Nothing OrElse CurrentStatusDocket.Documents(0).Count = 0 Then
                If (ParentCase IsNot Nothing) Then

                    If Not ParentCase.CaseDockets Is Nothing Then
                        For Each dock As cCaseDocket In ParentCase.CaseDockets
                            If String.Compare(dock.SourceTableName, "tblCaseProcessAction", True) = 0 AndAlso dock.SourceTableID = CaseProcessActionID Then
                                ' Get the default image data for the docket code, if any
                                Dim docketcode As cDocketCode = GlobalClass.DocketCodes.GetByDocketCodeID(dock.DocketCodeID)
                                If docketcode IsNot Nothing Then
                                    If Not (String.IsNullOrEmpty(docketcode.DefaultImage)) Then
                                        Dim splitDefaultImages = docketcode.DefaultImage.Split(",")
                                        If splitDefaultImages IsNot Nothing AndAlso splitDefaultImages.Count > 0 Then
                                            For Each splitImage As String In splitDefaultImages
                                                If Not (String.IsNullOrEmpty(splitImage)) AndAlso String.Compare(splitImage.Trim, ProcessActionType.ProcessActionTypeCode.Trim, True) = 0 Then
                                                    ' Associate CurrentStatusDocket and the master Docket so that the image in the master ( lying in the issued directory) is attached to the current docket
                                                    If Not dock.Documents(0) Is Nothing AndAlso dock.Documents(0).Count > 0 Then
                                                        Dim currentDoc As cDocument = Nothing
                                                        For Each tempDoc As cDocument In dock.Documents(0).ToList()
                                                            currentDoc = CurrentStatusDocket.Documents(0).CreateNew()
                                                            ' Storage location fields and SourceTableID are not
                                                            ' copied. The new record is pointed at the current
                                                            ' status docket and saved before its image stream is
                                                            ' written, then the docket is saved.
                                                            tempDoc.CopyTo(currentDoc, "DocumentShare", "DocumentPath", "DocumentImage", _
                                                                           "OriginalDocumentShare", "OriginalDocumentPath", "OriginalDocumentImage", "SourceTableID")
                                                            currentDoc.SourceTableID = CurrentStatusDocket.CaseDocketID
                                                            currentDoc.Save()

                                                            currentDoc.SaveImage(tempDoc.ImageStream)

                                                            currentDoc = Nothing
                                                        Next
                                                        CurrentStatusDocket.Save()
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        Next

                    End If

                End If
            End If
        End If
    End Sub

    Public Sub CheckToApplyFiledDateStamp()
        If Not GlobalClass.Settings.EnableWarrantStatusImageStamping Then
            Exit Sub
        End If

        Dim saveRequired As Boolean = False

        If CurrentStatusDocket IsNot Nothing Then
            If CurrentStatusDocket.Documents(0) IsNot Nothing AndAlso CurrentStatusDocket.Documents(0).Count > 0 Then
                For Each doc As cDocument In CurrentStatusDocket.Documents(0).ToList
                    If doc.HasImage Then
                        saveRequired = True

                        ' Stamp only if it is a TIFF Document and also underneath it has an image
                        If doc.eDocumentExtension = eImageType.TIF Then
                            ' Apply a FILED DATE stamp if required on the ORIGINAL
                            If doc.HasOriginalImage Then
                                ' Original and current images are stamped separately by switching
                                ' ImageAccessType before each call. Only TIFF documents are
                                ' stamped, but any imaged document makes the docket save.
                                doc.ImageAccessType = eImageAccessType.Original
                                doc.PerformWarrantFiledDateStamp(Me, EventArgs.Empty, False)
                            End If

                            ' Apply a FILED DATE stamp if required on the CURRENT
                            If doc.HasCurrentImage Then
                                doc.ImageAccessType = eImageAccessType.Current
                                doc.PerformWarrantFiledDateStamp(Me, EventArgs.Empty, False)
                            End If
                        End If
                    End If

                Next

                If saveRequired Then
                    CurrentStatusDocket.Save()
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Stamps the warrant number on every imaged TIFF or PDF document of the current status docket,
    ''' then saves the docket if any document had an image.
    ''' </summary>
    Public Sub CheckToApplyWarrantNumberStamp()
        If Not GlobalClass.Settings.EnableWarrantStatusImageStamping Then
            Exit Sub
        End If

        Dim saveRequired As Boolean = False

        If CurrentStatusDocket IsNot Nothing Then

            If CurrentStatusDocket.Documents(0) IsNot Nothing AndAlso CurrentStatusDocket.Documents(0).Count > 0 Then
                ' ProcessSingleSave stays True while documents are stamped and is turned off
                ' once stamping ends, before any docket save.
                CurrentStatusDocket.ProcessSingleSave = True
                For Each doc As cDocument In CurrentStatusDocket.Documents(0).ToList
                    If doc.HasImage Then
                        ' Stamp only if it is a TIFF or PDF Document and also underneath it has an image
                        saveRequired = True
                        If doc.eDocumentExtension = eImageType.TIF OrElse doc.eDocumentExtension = eImageType.PDF Then
                            doc.PerformWarrantNumberStamp(Me, EventArgs.Empty)
                        End If
                    End If

                Next

                CurrentStatusDocket.ProcessSingleSave = False
                If saveRequired Then
                    CurrentStatusDocket.Save()
                End If

            End If

            ' With PDF/A storage on, the documents are checked for conversion. With multi-case
            ' processes also on and a warrant number present, the docket is then saved to the
            ' other dockets through Save_MultiDocket.
            If GlobalClass.Settings.StoreDocumentsAsPdfA Then
                If CurrentStatusDocket.Documents(0) IsNot Nothing Then CurrentStatusDocket.Documents(0).CheckConvertForPDFA()

                'see if need to save for multi-case
                If GlobalClass.Settings.AllowMultiCaseActiveProcesses AndAlso WarrantNumber.Trim.Length > 0 Then
                    CurrentStatusDocket.SavingMultiCase = False
                    CurrentStatusDocket.Save_MultiDocket()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' True when stamping is enabled and the execute status appears in the comma-separated
    ''' WarrantStatusToStamp setting, comparing trimmed text and ignoring case.
    ''' </summary>
    Public Function CheckForCancelStatus() As Boolean

        If Not GlobalClass.Settings.EnableWarrantStatusImageStamping Then
            Return False
        End If
        Dim warrantStatusToStamp As String = GlobalClass.Settings.WarrantStatusToStamp
        If (Not String.IsNullOrEmpty(warrantStatusToStamp)) Then
            Dim warrantStatuses = warrantStatusToStamp.Split(",")
            If (Not (warrantStatuses Is Nothing) AndAlso warrantStatuses.Count > 0) Then
                For Each status In warrantStatuses
                    If (String.Compare(ExecuteStatusCode.Trim(), status.Trim(), True) = 0) Then
                        Return True

                    End If
                Next

            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Replaces space-separated tokens of the form {Name}. Each token is looked up with FieldByName
    ''' and replaced everywhere it appears. A token with trailing punctuation, such as "{Name},", is
    ''' not matched because its last character is not "}".
    ''' </summary>
    Private Function FormatStampText(ByVal text As String) As String
        Dim breakChar As Char() = New Char(1) {"{"c, "}"c}
        Dim list As String() = text.Split(" ")
        Dim valueString As String = Nothing
        Dim value As Object = Nothing
        Dim resultstring As String = text
        Dim party As cParty = GlobalClass.PartyUsers.GetByID(ModifyByUserID)
        If list IsNot Nothing AndAlso list.Count > 0 Then
            For Each parsestring As String In list
                Dim prop As String = Nothing
                valueString = Nothing
                value = Nothing
                If Not [String].IsNullOrEmpty(parsestring) AndAlso parsestring.First() = "{"c AndAlso parsestring.Last() = "}"c Then
                    prop = parsestring.Trim(breakChar)
                    If Not [String].IsNullOrEmpty(prop) Then
                        Dim indexOfSeparator As Integer = 0
                        Dim leafNode As String = Nothing
                        indexOfSeparator = prop.IndexOf(".")
                        ' Text after the first dot is the field name. The "Party." or "cParty."
                        ' prefixes read from the party of the user who last modified this record.
                        ' "CaseProcessAction.", "cCaseProcessAction." or a leading dot read from
                        ' this record, so "{.ExecuteStatusCode}" reads ExecuteStatusCode here.
                        If indexOfSeparator >= 0 Then
                            leafNode = prop.Substring(indexOfSeparator + 1)
                        End If
                        If Not [String].IsNullOrEmpty(leafNode) Then
                            If prop.StartsWith("Party.") OrElse prop.StartsWith("cParty.") Then
                                value = party.FieldByName(leafNode)
                            ElseIf prop.StartsWith("CaseProcessAction.") OrElse prop.StartsWith("cCaseProcessAction.") OrElse prop.StartsWith(".") Then
                                value = (Me).FieldByName(leafNode)
                            End If
                        Else
                            value = (Me).FieldByName(prop)
                        End If
                        If value IsNot Nothing Then
                            ' Values of the same type as ExecuteDate, that is DateTime, are
                            ' written as MM/dd/yyyy. Any other value uses its ToString, and a
                            ' Nothing value leaves the token in the text.
                            If value.[GetType]() Is ExecuteDate.[GetType]() Then
                                valueString = (CType(value, DateTime)).ToString("MM/dd/yyyy")
                            Else
                                valueString = value.ToString()
                            End If
                            resultstring = resultstring.Replace(parsestring, valueString)
                        End If
                    End If
                End If
            Next
        End If
        Return resultstring

    End Function

    Public Sub CheckToApplyDiagonalStatusStampToImages()
        If Not GlobalClass.Settings.EnableWarrantStatusImageStamping Then
            Exit Sub
        End If
        Dim doStamp As Boolean = CheckForCancelStatus()
        ' Needs a status listed for stamping, a status change in this save, and at least one
        ' document. A missing docket or collection gives Nothing from the null-conditional chain,
        ' which the If treats as False.
        If (doStamp AndAlso _changedExecuteStatusCode AndAlso (CurrentStatusDocket?.Documents(0)?.Count > 0)) Then
            Dim stampTextOnProcessActionModifiedByUser As String = FormatStampText(GlobalClass.Settings.WarrantStatusStampFormat)
            Dim userCertifyNameStampTextOnProcessActionModifiedByUser As String = FormatStampText(GlobalClass.Settings.WarrantUserCertifyStampFormat)
            Me.CurrentStatusDocket.StampDocumentsForWarrantRecall(stampTextOnProcessActionModifiedByUser, userCertifyNameStampTextOnProcessActionModifiedByUser)
        End If

    End Sub

#End Region

#Region "Automation Member Functions"

    Public Sub CheckToSwitchCourtType()

        If Not (Me Is Nothing) AndAlso Not (ParentCase Is Nothing) AndAlso ProcessActionTypeID > 0 Then
            If ParentCase.CourtTypeID > 0 Then
                Dim ctpat As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(ParentCase.CourtTypeID, ProcessActionTypeID, ParentCase.CaseTypeID)
                If ctpat Is Nothing Then Exit Sub
                ' The switch fires when the trimmed execute status equals the configured trigger
                ' status, ignoring case. The target court type must differ from the current one,
                ' be positive, and exist in the global court type list.
                If ExecuteStatusCode.Trim.Length > 0 AndAlso ExecuteStatusCode.Trim.ToLower = ctpat.StatusCodeTriggeringCourtTypeChange.Trim.ToLower Then
                    If (Not ParentCase.CourtTypeID = ctpat.ChangeToCourtTypeID) AndAlso (Not ctpat.ChangeToCourtTypeID <= 0) AndAlso GlobalClass.CourtTypes.Contains(ctpat.ChangeToCourtTypeID) Then
                        ' Do Court Type Switch
                        With ParentCase

                            ' The case is renumbered in place: new court type, case type cleared,
                            ' open date and year from the database clock, sequence reset, and a
                            ' new number through CreateNewCase. CaseNumber change is announced, an
                            ' unset first-charge arrest date becomes now, and each charge
                            ' recomputes its fees.
                            .CourtTypeID = ctpat.ChangeToCourtTypeID
                            .CaseTypeID = 0
                            .CaseOpenDate = GlobalClass.Database.GetCurrentDateTime
                            .CaseOpenYear = (.CaseOpenDate).Year
                            .CaseSequenceNumber = 0
                            .CreateNewCase()
                            .RaiseThePropertyChangedEvent(ParentCase, New System.ComponentModel.PropertyChangedEventArgs("CaseNumber"))
                            If (.CaseCharges.Count > 0) Then
                                If (CType(.CaseCharges.GetFirstItemInCollection(), cCaseCharge).ArrestDate = DateTime.MinValue) Then
                                    CType(.CaseCharges.GetFirstItemInCollection(), cCaseCharge).ArrestDate = Now()
                                End If
                                For Each cc As cCaseCharge In .CaseCharges
                                    cc.UpdateCaseFees()
                                Next
                            End If
                        End With

                    End If       ' were we supposed to change the processactiontype associated with this process action

                End If ' We trggered the action But Is There A Court
            End If

        End If
    End Sub

    ''' <summary>
    ''' Uses the same trigger test as CheckToSwitchCourtType, but against the transfer status and
    ''' target court type, and it creates a separate case rather than changing this one.
    ''' </summary>
    Public Sub CheckToTransferCourtType()

        If Not (Me Is Nothing) AndAlso Not (ParentCase Is Nothing) AndAlso ProcessActionTypeID > 0 Then
            If ParentCase.CourtTypeID > 0 Then
                Dim ctpat As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(ParentCase.CourtTypeID, ProcessActionTypeID, ParentCase.CaseTypeID)
                If ctpat Is Nothing Then Exit Sub

                If ExecuteStatusCode.Trim.Length > 0 AndAlso ExecuteStatusCode.Trim.ToLower = ctpat.StatusCodeTriggeringCourtTypeTransfer.Trim.ToLower Then
                    If (Not ParentCase.CourtTypeID = ctpat.TransferToCourtTypeID) AndAlso Not (ctpat.TransferToCourtTypeID <= 0) AndAlso GlobalClass.CourtTypes.Contains(ctpat.TransferToCourtTypeID) Then
                        '************ Do Court Type Switch For Case And Case Charge
                        ' perform the necessary conversions, backend fees and transfers so implement the transfer case method in cCase and drive it from there
                        Dim currentcase As cCase = ParentCase
                        Dim transferredcase As cCase = Nothing
                        Try
                            'COPIED FROM TRANSFER BUTTON CLICK

                            Dim ct As Integer = 0
                            ' The configured target case type is used only when positive.
                            ' Otherwise 0 is passed and the transfer takes every charge and docket
                            ' ID of the current case.
                            If Not (IsNothing(ctpat.TransferToCaseTypeID)) AndAlso ctpat.TransferToCaseTypeID > 0 Then
                                ct = ctpat.TransferToCaseTypeID
                            End If
                            Dim propagateExcludeFees As Boolean = False
                            'transfer
                            transferredcase = currentcase.TransferCase(ctpat.TransferToCourtTypeID, currentcase.JudgeID,
                                                                                 currentcase.CaseCharges.Select(Function(x) x.CaseChargeID).ToList(),
                                                                                 currentcase.CaseDockets.Select(Function(x) x.CaseDocketID).ToList(), ct, propagateExcludeFees)
                            ' After a transfer that produced a saved case, all fees move to it,
                            ' and the original case is closed when AutoCloseCaseOnTransfer is on.
                            If Not (transferredcase Is Nothing) AndAlso transferredcase.CaseID > 0 Then
                                currentcase.TransferCaseFeesToNewCase(transferredcase, currentcase.CaseFees.Select(Function(x) x.CaseFeeID).ToList())
                                'Close Current Case if transfer is successful
                                If GlobalClass.Settings.AutoCloseCaseOnTransfer Then
                                    currentcase.CloseCase(GlobalClass.GetCurrentDateTime)
                                End If

                            End If
                            'update fees
                            If transferredcase IsNot Nothing AndAlso (transferredcase.CaseCharges.Count > 0) Then
                                If (CType(transferredcase.CaseCharges.GetFirstItemInCollection(), cCaseCharge).ArrestDate = DateTime.MinValue) Then
                                    CType(transferredcase.CaseCharges.GetFirstItemInCollection(), cCaseCharge).ArrestDate = Now()
                                End If
                                For Each cc As cCaseCharge In transferredcase.CaseCharges
                                    cc.UpdateCaseFees()
                                Next
                            End If
                            ' Records the transfer for SaveSingleCaseCPA, which raises
                            ' ProcessActionTriggeredCaseTransfer after its remaining steps.
                            If transferredcase IsNot Nothing Then
                                _caseWasTransferred = True
                                _caseIDTransferredTo = transferredcase.CaseID
                            End If
                        Catch ex As Exception
                            Throw
                        Finally

                            ' Runs on success or failure. The exception is rethrown unchanged, but
                            ' the current case's CaseIsBeingTransferred flag is always reset
                            ' first.
                            If currentcase IsNot Nothing Then
                                ' Set Flag Back
                                currentcase.CaseIsBeingTransferred = False
                            End If

                        End Try


                    End If       ' were we supposed to change the processactiontype associated with this process action
                End If           ' We triggered the action But Is There A Court
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the warrant number for the cpa
    ''' </summary>
    Public Function CheckToUseSequenceNumber(Optional doSave As Boolean = True) As Boolean
        ' Driven by the configuration's SequenceNumberID. A value of -1 copies the case number
        ' into WarrantNumber, 0 or other negatives do nothing and return False, and a positive
        ' value uses that sequence. Both numbering paths save when doSave is True, even if an
        ' existing warrant number is kept.
        If Not (Me Is Nothing) AndAlso Not (ParentCase Is Nothing) AndAlso ProcessActionTypeID > 0 Then

            If ParentCase.CourtTypeID > 0 Then
                Dim ctpat As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(ParentCase.CourtTypeID, ProcessActionTypeID, ParentCase.CaseTypeID)

                If ctpat Is Nothing Then
                    Return False
                ElseIf ctpat.SequenceNumberID = -1 Then    'Use case number as Warrant Number
                    WarrantNumber = ParentCase.CaseNumber
                    If (doSave = True) Then
                        Save()
                    End If
                    Return True
                ElseIf ctpat.SequenceNumberID <= 0 Then
                    Return False
                Else
                    'Use Sequence template
                    If ((WarrantNumber Is Nothing) OrElse (WarrantNumber.Trim() = String.Empty)) Then
                        ' An existing warrant number is kept; only a blank one takes a new number,
                        ' so a sequence number is drawn only when needed.
                        WarrantNumber = GetWarrantNumber(ctpat)
                    End If
                    If (doSave = True) Then
                        Save()
                    End If
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' The next number is taken from the configured sequence before the format is checked, so each
    ''' call uses up one number.
    ''' </summary>
    Public Function GetWarrantNumber(pCourtTypeProcessActionType As cCourtTypeProcessActionType) As String
        Dim warrantNumber As String = String.Empty
        Dim seqncynbr As Integer = GlobalClass.SequenceNumbers(pCourtTypeProcessActionType.SequenceNumberID).GetNextSequenceNumber()

        If (String.IsNullOrWhiteSpace(pCourtTypeProcessActionType.WarrantNumberFormat)) Then
            ' With no format, the result is the last two digits of the database year followed by
            ' the sequence number padded to seven digits, so 42 gives those two digits followed by
            ' 0000042.
            warrantNumber = String.Format("{0}", GlobalClass.Database.GetCurrentDateTime.Year.ToString().Substring(2, 2) & seqncynbr.ToString("0000000"))
        Else
            Try
                ' SequenceNumber holds the drawn value only while the format is parsed with this
                ' record as owner, and Finally resets it to 0 even if parsing throws.
                Me.SequenceNumber = seqncynbr
                warrantNumber = GetParsedText(pCourtTypeProcessActionType.WarrantNumberFormat)
            Finally
                Me.SequenceNumber = 0
            End Try
        End If
        Return warrantNumber
    End Function

    ''' <summary>
    ''' A blank format returns an empty string without creating a parser.
    ''' </summary>
    Public Function GetParsedText(textFormat As String) As String
        Dim parsedText As String = String.Empty
        If (Not String.IsNullOrWhiteSpace(textFormat)) Then
            Using newParser As New ElvaRo.FENRIZAParser(False, False)
                newParser.Text = textFormat
                newParser.OwnerObject = Me
                parsedText = newParser.Run(False, True)
            End Using
        End If
        Return parsedText
    End Function
    Public Sub CheckToAddFees()
        If Not (Me Is Nothing) AndAlso Not (ParentCase Is Nothing) AndAlso ProcessActionTypeID > 0 Then

            If ParentCase.CourtTypeID > 0 Then
                Dim ctpat As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(ParentCase.CourtTypeID, ProcessActionTypeID, ParentCase.CaseTypeID)

                If Not ctpat Is Nothing Then
                    ' Adds one case fee for every fee row belonging to the matching configuration,
                    ' copies its AutoAssess flag into Assessed, and saves each fee at once.
                    ' SaveSingleCaseCPA calls this only for new records.
                    For Each ctpatf As cCourtTypeProcessActionTypeFee In GlobalClass.CourtTypeProcessActionTypeFees
                        If ctpatf.CourtTypeProcessActionTypeID = ctpat.CourtTypeProcessActionTypeID Then
                            Dim cf As cCaseFee = ParentCase.CaseFees.AddCaseFee(ctpatf.FeeID)
                            cf.Assessed = ctpatf.AutoAssess
                            cf.Save()
                        End If
                    Next
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Deletes associated records on this CPA
    ''' </summary>
    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        ' ToList takes a copy, so marking children deleted does not disturb the enumeration. The
        ' children are only marked here and saved later if bSave is set.
        For Each cccc As cCaseProcessActionCaseCharge In CaseProcessActionCaseCharges.ToList()
            cccc.Delete(False)
        Next
        'Automatically Save Deletes for subobject to avoid Restorable ID Mapping problem
        If bSave Then
            CaseProcessActionCaseCharges.Save()
        End If
        MyBase.Delete(bSave)
    End Sub

    ''' <summary>
    ''' Scratch value read while a warrant number format is parsed. It is 0 at all other times.
    ''' </summary>
    Public Property SequenceNumber As Integer

    Public ReadOnly Property CaseCharges As cCaseCharges
        Get
            Return Me.ParentCase.CaseCharges
        End Get
    End Property
    ''' <summary>
    ''' Filters the parent case's charges by exact equality of CourtFinalPlea with the given value.
    ''' </summary>
    Public Function ChargesByFinalPlea(ByVal finalPlea As String) As List(Of cCaseCharge)
        Return ParentCase.CaseCharges.Where(Function(x) x.CourtFinalPlea = finalPlea).ToList()
    End Function
    ''' <summary>
    ''' Shared lookup that needs no instance. A non-positive ID returns 0 without a query, and any
    ''' failure is rethrown as an ApplicationException wrapping the original.
    ''' </summary>
    Public Shared Function CaseIDByCaseProcessActionID(ByVal pCPAID As Integer) As Integer
        Dim icaseid As Integer = 0
        Try
            If pCPAID > 0 Then
                Dim sSQL As String = "SELECT CaseID FROM tblCaseProcessAction WITH (NOLOCK) WHERE CaseProcessActionID = " & (pCPAID)
                icaseid = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(sSQL))
            End If
        Catch ex As Exception
            Throw New System.ApplicationException(ex.Message, ex)
        End Try
        Return icaseid
    End Function

    Private Sub SynchronizeRearrest()
        Dim makerelation As Boolean = False

        ' Any one of the six arrest fields being set is enough: OBTS number, case number, booking
        ' number, a date after DateTime.MinValue, reason code, or agency ID.
        makerelation = (ArrestOBTSNumber.Trim.Length > 0)
        makerelation = (ArrestCaseNumber.Trim().Length > 0) Or makerelation
        makerelation = (BookingNumber.Trim().Length > 0) Or makerelation
        makerelation = (ArrestDate > DateTime.MinValue) Or makerelation
        makerelation = (ArrestReason.Trim().Length > 0) Or makerelation
        makerelation = (ArrestPartyAgencyID > 0) Or makerelation

        ' based on the presence of certain arrest information we will have a relationship to the case rearrest table
        ' otherwise we will no have a relationship to that table.  If there is a relationship to the case rearrest table
        ' then update the information there otherwise use a delete session.
        Dim cr As cCaseRearrest = Nothing

        If (makerelation) Then

            ' check to see if we have a case rearrest row associated with this cpa already
            cr = ParentCase.CaseRearrests.GetByCaseProcessActionID(Me.ID)
            ' The rearrest row is found or created by this record's ID. SaveSingleCaseCPA calls
            ' this after the base saves, so a new record already has that ID.
            If cr Is Nothing Then
                ' if not then create one
                cr = ParentCase.CaseRearrests.CreateNew()
            End If
            ' Synchronize the rearrest information with the cpa
            With cr
                ' The rearrest row is overwritten field by field from this record and saved
                ' immediately. When no arrest data remains, the else branch deletes and disposes
                ' the linked row.
                .CaseID = ParentCase.CaseID
                .CaseProcessActionID = Me.ID
                .RearrestDate = ArrestDate
                .RearrestAgencyID = ArrestPartyAgencyID
                .RearrestCaseNumber = ArrestCaseNumber
                .RearrestOBTSNumber = ArrestOBTSNumber
                .RearrestReasonCode = ArrestReason
                .RearrestBookingNumber = BookingNumber
                .Save()
            End With

        Else

            ' check to see if we have a case rearrest row associated with this cpa
            cr = ParentCase.CaseRearrests.GetByCaseProcessActionID(Me.ID)
            If Not cr Is Nothing Then
                ' if so then delete it
                cr.Delete(True)
                cr.Dispose()
            End If

        End If
        cr = Nothing

    End Sub
End Class
