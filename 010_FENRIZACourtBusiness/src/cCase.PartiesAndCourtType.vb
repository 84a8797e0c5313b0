' Works out who the parties on a court case are and what they depend on: the first defendant, the
' plaintiff and defendant attorneys, the law firm, the non-judge parties, and which party types a
' new case may use. It also checks disposition, moves fees between cases, finds sentence dates for
' reopened charges and detects earlier cases for the same defendant. Most lookups search the
' case's CaseParties collection, first by the case type's party types and then by the court
' type's. Several getters have side effects, such as setting FirstDefendantID, caching values, or
' saving parties when the agency changes.
Imports Newtonsoft.Json
Imports FENRIZA.Court.Constants
Imports FENRIZA.Database
Imports System.Linq
Imports System.Data.Common
Imports System.Text
Imports ElvaRo

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements ElvaRo.IRightsSupport
    Implements IPurgeItem
    Implements IImageClass

#Region "Properties"
    ''' <summary>
    ''' Reading this property can change state: when FirstDefendantID is zero or less, the first
    ''' defendant party with a positive PartyID is found, and its PartyID is written back to
    ''' FirstDefendantID. Later reads then take the ID-based path.
    ''' </summary>
    Public ReadOnly Property FirstDefendant() As cCaseParty
        Get
            'get order
            '1. First case part of a respobnce party type that is based off of the firstdefendantid
            '2. first party with a respponse party type based off firstdefendantid
            '3. first defendant type party regardless of firstdefencantid

            Dim lParty As cCaseParty
            ' When FirstDefendantID is set but no responding or defendant-and-representative party
            ' type matches it, Nothing is returned. The scan by IsADefendant runs only when the ID
            ' is not set.
            If Me.FirstDefendantID > 0 Then
                lParty = Nothing
                'see if their casetype and caseparty types include a party type which is marled as responding and party id equal to first defendant
                '2 seperate if statements both are needed. second checks the courttype for casepartytype records that arent assigned to the case
                If Not Me.CaseType Is Nothing AndAlso Me.CaseType.CasePartyTypes.Count > 0 Then

                    For Each lPartyType As cCasePartyType In Me.CaseType.CasePartyTypes
                        ' A party type qualifies if it is marked as responding, or if its special
                        ' use is defendant and representative. The first matching type in
                        ' collection order wins.
                        If lPartyType.RespondingParty OrElse lPartyType.SpecialUseCode = CaseParties.EnumSpecialUseType.DefendantAndRePresentative Then
                            If Not Me.CaseParties.GetByPartyIDCasePartyType(Me.FirstDefendantID, lPartyType.CasePartyType) Is Nothing Then
                                lParty = Me.CaseParties.GetByPartyIDCasePartyType(Me.FirstDefendantID, lPartyType.CasePartyType)
                                If Not lParty Is Nothing Then
                                    If Not lParty.Party Is Nothing Then
                                        ' The found party's Party is given this case's CaseParties
                                        ' collection, so later lookups made through that party see
                                        ' the same in-memory collection.
                                        lParty.Party.CaseParties = Me.CaseParties
                                    End If
                                End If
                                Return lParty
                            End If
                        End If
                    Next
                End If
                'here we are checking for party types that are not on the case type.
                If Not Me.CourtType Is Nothing Then
                    If Not Me.CourtType.CasePartyTypes Is Nothing Then
                        If Me.CourtType.CasePartyTypes.Count > 0 Then
                            For Each lCP As FENRIZA.Court.Business.cCasePartyType In Me.CourtType.CasePartyTypes
                                If lCP.RespondingParty OrElse lCP.SpecialUseCode = CaseParties.EnumSpecialUseType.DefendantAndRePresentative Then
                                    If Not Me.CaseParties.GetByPartyIDCasePartyType(Me.FirstDefendantID, lCP.CasePartyType) Is Nothing Then
                                        lParty = Me.CaseParties.GetByPartyIDCasePartyType(Me.FirstDefendantID, lCP.CasePartyType)
                                        If Not lParty Is Nothing Then
                                            If Not lParty.Party Is Nothing Then
                                                lParty.Party.CaseParties = Me.CaseParties
                                            End If
                                        End If
                                        Return lParty
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
                Return Nothing
            Else
                ' Fallback scan in collection order. A defendant with PartyID 0 is skipped because
                ' it could not set a usable FirstDefendantID.
                For Each cp As cCaseParty In CaseParties
                    If cp.IsADefendant AndAlso cp.PartyID > 0 Then
                        FirstDefendantID = cp.PartyID
                        If Not cp.Party Is Nothing Then
                            cp.Party.CaseParties = Me.CaseParties
                        End If
                        Return cp
                    End If
                Next

            End If
            Return Nothing
        End Get
    End Property

    <Obsolete("Use FirstDefendant Property instead")>
    Public ReadOnly Property MainDefendantName() As String
        Get
            ' FirstDefendant is read twice here, and each read can run the full lookup again.
            If Me.FirstDefendant Is Nothing Then
                Return "Defendant Not Entered"
            End If
            Return Me.FirstDefendant.DisplayName
        End Get
    End Property

    <Obsolete("Use FirstPlaintiff Property instead")>
    Public ReadOnly Property MainPlaintiffName() As String
        Get
            If Me.FirstPlaintiff Is Nothing Then
                Return "Plaintiff Not Entered"
            End If
            Return Me.FirstPlaintiff.DisplayName
        End Get
    End Property
    ''' <summary>
    ''' Each party that allows disposition needs a code that is not blank, a date that is not the
    ''' default date, and a judge ID that is not zero. Parent parties reached through each party's
    ''' relationships are checked the same way. The first gap makes the result False.
    ''' </summary>
    Public ReadOnly Property AllPartiesThatCanBeDisposedAreDisposed() As Boolean
        Get
            ' When no party type on the case type or court type allows disposition, there is
            ' nothing to check, so the result is True.
            If Not Me.CanHavePartiesThatNeedToBeDisposed Then Return True
            For Each lcp As cCaseParty In Me.CaseParties
                If lcp.AllowDisposition Then
                    If lcp.DispositionCode.Trim = "" Then Return False
                    If lcp.DispositionDate = Nothing Then Return False
                    If lcp.DispositionJudgeID = 0 Then Return False
                End If
                For Each lcpr As cCasePartyRelationship In lcp.CasePartyRelationshipsByCasePartyID
                    ' Looks up the related party by RelatedCasePartyID in the party's
                    ' ParentCaseParties.
                    Dim lrcp As cCaseParty = lcp.ParentCaseParties(lcpr.RelatedCasePartyID)
                    If lrcp.AllowDisposition Then
                        If lrcp.DispositionCode.Trim = "" Then Return False
                        If lrcp.DispositionDate = Nothing Then Return False
                        If lrcp.DispositionJudgeID = 0 Then Return False
                    End If
                Next
            Next
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Returns False when GlobalClass or CourtType is missing. Otherwise it returns True if any
    ''' party type on the case type, or failing that on the court type, has AllowDisposition set.
    ''' </summary>
    Public ReadOnly Property CanHavePartiesThatNeedToBeDisposed() As Boolean
        Get
            If Me.GlobalClass Is Nothing OrElse Me.CourtType Is Nothing Then Return False
            Dim allowsDispositionPartyType As cCasePartyType = Nothing
            If Not Me.CaseType Is Nothing AndAlso Me.CaseType.CasePartyTypes.Count > 0 Then
                allowsDispositionPartyType = Me.CaseType.CasePartyTypes.Where(Function(x) x.AllowDisposition = True).FirstOrDefault
                If Not allowsDispositionPartyType Is Nothing Then Return True
            End If
            allowsDispositionPartyType = Me.CourtType.CasePartyTypes.Where(Function(x) x.AllowDisposition = True).FirstOrDefault
            If Not allowsDispositionPartyType Is Nothing Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Setting the agency also sets the plaintiff, but only when dirty tracking is not suppressed,
    ''' the court type uses the agency as plaintiff, and it has no default plaintiff party. The
    ''' plaintiff party is saved straight away; the case itself is not.
    ''' </summary>
    Public Overrides Property AgencyID As Integer
        Set(value As Integer)
            If Not Me.SuppressDirty Then
                If Not CourtType Is Nothing AndAlso CourtType.UseAgencyAsPlaintiff AndAlso CourtType.DefaultPlaintiffPartyID = 0 Then
                    Me.FirstPlaintiffID = value
                    If Not FirstPlaintiff Is Nothing Then
                        FirstPlaintiff.PartyID = value
                        FirstPlaintiff.Save()
                    Else
                        ' When FirstPlaintiff cannot be resolved after FirstPlaintiffID changes,
                        ' the first case party of type "PLTF" is given the agency instead.
                        Dim lcpPlaintiff As cCaseParty = CaseParties.GetByCasePartyType("PLTF")
                        If Not lcpPlaintiff Is Nothing Then
                            lcpPlaintiff.PartyID = value
                            lcpPlaintiff.Save()
                        End If
                    End If
                End If
            End If

            ' The base value is always stored, whether or not the plaintiff was updated.
            MyBase.AgencyID = value
        End Set
        Get
            Return MyBase.AgencyID
        End Get
    End Property

    Public Property IsInGlobalCases() As Boolean
        Get
            Return _IsInGlobalCases
        End Get
        Set(value As Boolean)
            _IsInGlobalCases = value
        End Set
    End Property

    Public ReadOnly Property CourtTypeCode() As String
        Get
            Dim pCT As cCourtType = Nothing
            ' Resolves the court type through GlobalClass.CourtTypes by ID, not through the
            ' CourtType property. An ID of zero or less gives an empty string.
            If Me.CourtTypeID > 0 Then pCT = Me.GlobalClass.CourtTypes(Me.CourtTypeID)
            If Not pCT Is Nothing Then Return pCT.CourtType

            Return ""
        End Get
    End Property

    Public ReadOnly Property CourtTypeCodeSpacePadded() As String
        Get
            Dim pCT As cCourtType = Nothing
            If Me.CourtTypeID > 0 Then pCT = Me.GlobalClass.CourtTypes(Me.CourtTypeID)
            ' Adds one space on each side, so a code of "ABC" becomes " ABC ". A missing court
            ' type gives an empty string with no spaces.
            If Not pCT Is Nothing Then Return " " + pCT.CourtType + " "

            Return ""
        End Get
    End Property
    Public ReadOnly Property UCNCourtTypeCode As String
        Get
            If Not Me.CourtType Is Nothing Then Return Me.CourtType.UCNCourtType
            Return ""
        End Get
    End Property

    Public ReadOnly Property PIADefendant() As Boolean
        Get
            ' True when PIACallDate holds anything other than the default Date value.
            Return PIACallDate <> Nothing
        End Get
    End Property

    Public ReadOnly Property PIAFormsSent() As Boolean
        Get
            Return PIAFormsSentDate <> Nothing
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing unless the case has an "ATT" case party whose party ID equals
    ''' PlaintiffAttorneyID.
    ''' </summary>
    Public ReadOnly Property PlaintiffAttorney() As cParty
        Get
            If Me.PlaintiffAttorneyID = 0 Then
                Return Nothing
            Else
                If Me.CaseParties.GetByPartyIDCasePartyType(Me.PlaintiffAttorneyID, "ATT") Is Nothing Then
                    Return Nothing
                Else
                    Return Me.CaseParties.GetByPartyIDCasePartyType(Me.PlaintiffAttorneyID, "ATT").Party
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Finds the case party that is a child of the first plaintiff's case party and belongs to
    ''' PlaintiffAttorneyID. Exit Property returns the value assigned just before it. When no child
    ''' matches, the default value Nothing is returned.
    ''' </summary>
    Public ReadOnly Property PlaintffAttorneyCasePartyRecord() As cCaseParty
        Get
            If Me.FirstPlaintiffID > 0 AndAlso Me.PlaintiffAttorneyID > 0 Then
                If Not Me.FirstPlaintiffCaseParty Is Nothing Then
                    Dim lintatt As Integer = Me.FirstPlaintiffCaseParty.CasePartyID
                    For Each lrcp As cCaseParty In Me.CaseParties
                        If lrcp.ParentCasePartyID = lintatt AndAlso lrcp.PartyID = Me.PlaintiffAttorneyID Then
                            PlaintffAttorneyCasePartyRecord = lrcp
                            Exit Property
                        End If
                    Next
                End If
            Else
                PlaintffAttorneyCasePartyRecord = Nothing
            End If
        End Get
    End Property
    Public ReadOnly Property DefendantAttorney() As cParty
        Get
            If Me.DefendantAttorneyID = 0 Then
                Return Nothing
            Else
                If Me.CaseParties.GetByPartyIDCasePartyType(Me.DefendantAttorneyID, "ATT") Is Nothing Then
                    Return Nothing
                Else
                    Return Me.CaseParties.GetByPartyIDCasePartyType(Me.DefendantAttorneyID, "ATT").Party
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' Starts from the non-judge parties and builds a new collection with no database or global
    ''' context. From that collection it leaves out attorney entries that stand for
    ''' self-representation.
    ''' </summary>
    Public ReadOnly Property NonJudgeCaseParties() As cCaseParties
        Get
            Dim CPCol As cCaseParties = Me.CaseParties.GetNonJudgeParties()
            Dim NonJudgeCPCol As New cCaseParties(Nothing, Nothing)
            For Each lCP As cCaseParty In CPCol
                Dim pincludeinColl As Boolean = False
                If String.Compare(lCP.CasePartyType, "ATT", True) = 0 Then
                    Dim lname As cPartyName = lCP.PrimaryPartyName
                    If Not lname Is Nothing Then
                        ' An "ATT" party is dropped only when its primary name has no first name
                        ' and its last or business name, trimmed and compared without case, is
                        ' "pro se" or "self". For example, last name " Pro Se " with no first name
                        ' is excluded.
                        If String.IsNullOrEmpty(lname.FirstName) AndAlso Not String.IsNullOrEmpty(lname.LastOrBusinessName) AndAlso (String.Compare(lname.LastOrBusinessName.Trim, "pro se", True) = 0 OrElse String.Compare(lname.LastOrBusinessName.Trim, "self", True) = 0) Then
                            pincludeinColl = False
                        Else
                            pincludeinColl = True
                        End If
                    Else
                        pincludeinColl = True
                    End If
                Else
                    pincludeinColl = True
                End If
                If pincludeinColl Then
                    NonJudgeCPCol.Add(lCP)
                    ' Assigned after the party is added, so each kept party ends up pointing back
                    ' to the case's full CaseParties collection.
                    lCP.ParentCollection = Me.CaseParties
                End If
            Next

            Return NonJudgeCPCol
        End Get
    End Property
    Public ReadOnly Property LawFirmPartyCode() As String
        Get
            If Not Me.LawFirm Is Nothing Then Return Me.LawFirm.PartyCode
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Caches in _lfParty the default parent party of the first "FATT" or "ATT" case party. When
    ''' none is found the cache stays Nothing and the search runs again on the next read.
    ''' </summary>
    Public ReadOnly Property LawFirm() As cParty
        Get
            If _lfParty Is Nothing Then
                Dim lcp As cCaseParty = Me.CaseParties.Where(Function(x) x.CasePartyType = "FATT" OrElse x.CasePartyType = "ATT").FirstOrDefault
                If Not lcp Is Nothing Then
                    If Not lcp.Party Is Nothing Then
                        If Not lcp.Party.DefaultParentParty Is Nothing Then
                            _lfParty = lcp.Party.DefaultParentParty
                        End If
                    End If
                End If


            End If
            Return _lfParty
        End Get
    End Property

    Public ReadOnly Property PaymentPlanSendToCollectionAmount(pPaymentPlanID As Integer) As Decimal
        Get
            Return Me.CaseFees.PaymentPlanTotalAmountOutstandingForSendToCollections(pPaymentPlanID)
        End Get
    End Property

    Public ReadOnly Property GeneralHeaderSendToCollectionAmount() As Decimal
        Get
            ' With a payment plan, only amounts outside any plan count toward the general
            ' collections header. The plan amounts come from PaymentPlanSendToCollectionAmount for
            ' each plan.
            If Me.HasPaymentPlan Then
                Return Me.CaseFees.NonPaymentPlanTotalAmountOutstandingForSendToCollections()
            Else
                Return Me.CaseFees.GetTotalAssessedAmountOutstandingForSendToCollections()
            End If

        End Get
    End Property
    Public ReadOnly Property LicenseNumberPopulated() As Boolean
        Get
            ' The in-memory LicenseNumber is checked first. Only when it is empty does the stored
            ' column in tblCase decide, read without locks.
            Return Me.LicenseNumber.Length > 0 OrElse CStrFromObj(GlobalClass.Database.ExecuteScalar("SELECT LicenseNumber FROM tblCase WITH(NOLOCK) WHERE CaseID=" + Me.CaseID.ToString)).Length > 0
        End Get
    End Property


    ''' <summary>
    ''' Runs only when the court type has the arrest-date update flag on. Each charge's ArrestDate
    ''' is overwritten with CaseOpenDate and saved one at a time.
    ''' </summary>
    Public Sub UpdateCaseChargesArrestDateToCaseOpenDate()
        If Me.CourtType.UpdateOnArrestDateCaseOpenDate Then
            Dim lCharge As cCaseCharge = Nothing
            For pI As Integer = 0 To Me.CaseCharges.Count - 1
                lCharge = Me.CaseCharges.Items(pI)
                lCharge.ArrestDate = CaseOpenDate
                lCharge.Save()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The list is cached in _NewCasePartyTypes; passing reset as True forces a rebuild. Active
    ''' types marked available in new cases are taken from the case type or from the court type,
    ''' never both. Contains on CasePartyTypeID stops the same type being added twice.
    ''' </summary>
    Public Function NewCasePartyTypes(Optional reset As Boolean = False) As cCasePartyTypes
        If reset Then _NewCasePartyTypes = Nothing

        If Me._NewCasePartyTypes Is Nothing Then
            Dim plstCourtCPT As New List(Of String)
            Me._NewCasePartyTypes = New cCasePartyTypes(GlobalClass.Database, GlobalClass)
            If Not Me.CaseType Is Nothing Then
                ' The count of the case type's NewCasePartyTypes picks this branch, but the items
                ' come from its full CasePartyTypes, filtered here. Returning at the end of the
                ' branch means the court type's types are not added.
                If Me.CaseType.NewCasePartyTypes.Count > 0 Then
                    For Each lcpt As cCasePartyType In Me.CaseType.CasePartyTypes
                        If lcpt.AvailableInNewCase AndAlso lcpt.Active AndAlso Not Me._NewCasePartyTypes.Contains(lcpt.CasePartyTypeID) Then
                            Me._NewCasePartyTypes.AddItemNoEvents(lcpt)
                            plstCourtCPT.Add(lcpt.CasePartyType)
                        End If

                    Next
                    Return Me._NewCasePartyTypes
                End If
            End If
            If Not Me.CourtType Is Nothing Then
                If Me.CourtType.NewCasePartyTypes.Count > 0 Then
                    For Each lcpt As cCasePartyType In Me.CourtType.CasePartyTypes
                        If lcpt.AvailableInNewCase AndAlso lcpt.Active AndAlso Not plstCourtCPT.Contains(lcpt.CasePartyType) AndAlso Not Me._NewCasePartyTypes.Contains(lcpt.CasePartyTypeID) Then
                            Me._NewCasePartyTypes.AddItemNoEvents(lcpt)
                        End If
                    Next
                End If
            End If
        End If
        Return Me._NewCasePartyTypes
    End Function

    ''' <summary>
    ''' Follows the chain reopen, then reopen charge record, then charge, then sentence, and returns
    ''' that sentence's imposed date. If any link is missing or the sentence ID is zero, the default
    ''' Date is returned.
    ''' </summary>
    Public Function ReopenSentenceDate(ByVal casereopenID As Integer, ByVal casechargeid As Integer) As Date

        Dim returndate As Date = Nothing
        If Me.CaseReopens.Contains(casereopenID) Then

            Dim casereopencasechargerecord As cCaseReopenCaseCharge = Me.CaseReopens(casereopenID).CaseReopenCaseCharges.GetByCaseReopenIDCaseChargeID(casereopenID, casechargeid)
            If Not casereopencasechargerecord Is Nothing Then
                If casereopencasechargerecord.CaseChargeSentenceID > 0 Then
                    Dim lcasecharge As cCaseCharge = Me.CaseCharges.GetByCaseChargeID(casechargeid)
                    If Not lcasecharge Is Nothing Then
                        If lcasecharge.CaseChargeSentences.Contains(casereopencasechargerecord.CaseChargeSentenceID) Then
                            returndate = lcasecharge.CaseChargeSentences.Item(casereopencasechargerecord.CaseChargeSentenceID).SentenceImposedDate
                        End If
                        lcasecharge = Nothing
                    End If
                End If
            End If
            casereopencasechargerecord = Nothing
        End If

        Return returndate
    End Function
    ''' <summary>
    ''' IDs not found in this case's fees are skipped. Each fee found is detached from its charge,
    ''' given the target CaseID and saved through this case's collection before it is moved into the
    ''' target's collection. The target collection is not saved here.
    ''' </summary>
    Public Sub TransferCaseFeesToNewCase(ByVal ptransferToCase As cCase, ByVal listCaseFeeIDs As List(Of Integer))
        Dim lcf As cCaseFee = Nothing
        For Each lint As Integer In listCaseFeeIDs
            If Me.CaseFees.Contains(lint) Then
                lcf = Me.CaseFees.Item(lint)
                With lcf
                    .CaseChargeID = 0
                    .CaseID = ptransferToCase.CaseID

                End With
                Me.CaseFees.Save()
                Me.CaseFees.Remove(lcf)
                ptransferToCase.CaseFees.Add(lcf)

            End If
        Next
        ' Compliance records that pointed at any listed fee ID, moved or not, have their fee link
        ' set to zero. This case's compliances are then saved.
        For Each lcc As cCaseCompliance In Me.CaseCompliances
            If listCaseFeeIDs.Contains(lcc.CaseFeeID) Then
                lcc.CaseFeeID = 0

            End If
        Next
        Me.CaseCompliances.Save()
    End Sub

    Public Function DispositionFieldsAreSet() As Boolean
        ' The case judge counts when there is no disposition judge. For example,
        ' DispositionJudgeID 0 with JudgeID 12 still passes, as long as a code and a date other
        ' than the default are set.
        If Me.DispositionCode.Length > 0 AndAlso Me.DispositionDate <> Nothing AndAlso (Me.DispositionJudgeID > 0 OrElse Me.JudgeID > 0) Then Return True
        Return False
    End Function

    Public Function HasCaseHistory() As Boolean
        'create sql statement
        Dim sbCt As New StringBuilder
        ' The court-type list starts with "0" so the IN clause is valid even when the user has no
        ' court-type rights. For example, rights to types 3 and 7 give "0,3,7".
        sbCt.Append("0")
        For Each ct As cCourtType In GlobalClass.CourtTypes
            If _DB.CurrentUser.Rights.CanAccess(ct.GetRightName) Then sbCt.Append("," + ct.CourtTypeID.ToString)
        Next
        ' First check: is there any other case in an accessible court type with the same first
        ' defendant?
        Dim strSql As String = String.Format("SELECT TOP 1 CaseID FROM tblCase WITH (NOLOCK) WHERE FirstDefendantID = {0} AND CaseID <> {1} AND CourtTypeID IN ({2})", FirstDefendantID, CaseID, sbCt.ToString)
        'check for any case that has defendant as first case then check if the first defendant has any records tied to them. 
        Dim lintCaseID As Integer = CIntFromObj(_DB.ExecuteScalar(strSql))
        strSql = String.Empty
        If lintCaseID > 0 Then Return True
        'here if we dont have anything for same as defendant then we check other defendants
        Dim pListPartyIDs As New List(Of String)
        'first we check first defendants that are for the same party

        'get all sameas defendants
        strSql = String.Format("SELECT RelatedPartyID FROM tblPartyRelationship WITH (NOLOCK) WHERE PartyID = {0} AND RelationShipType = 'SAME' AND RelatedPartyID <> {0}", FirstDefendantID)
        'get all dafendants SAME AS target defendant
        Dim strSql2 As String = String.Format("SELECT PartyID FROM tblPartyRelationship WITH (NOLOCK) WHERE RelatedPartyID = {0} AND RelationShipType = 'SAME' AND PartyID <> {0}", FirstDefendantID)
        ' Collects "SAME" relationships in both directions. Parties this defendant points to and
        ' parties that point to it are merged into one list of unique IDs, leaving out the
        ' defendant itself.
        Dim pPartyID As String = String.Empty
        Using cmd1 As DbCommand = _DB.GetCommand(strSql)
            Using dr1 As DbDataReader = _DB.GetDataReader(cmd1, CommandBehavior.CloseConnection)
                While dr1.Read
                    If Not dr1.IsDBNull(0) Then
                        pPartyID = dr1.GetInt32(0).ToString
                        If Not pListPartyIDs.Contains(pPartyID) Then
                            pListPartyIDs.Add(pPartyID)
                        End If
                    End If
                End While
                ' The readers are opened with CloseConnection, so closing them here also releases
                ' the connection before the next command.
                _DB.CloseDataReader(dr1, cmd1)
            End Using
        End Using
        Using cmd2 As DbCommand = _DB.GetCommand(strSql2)
            Using dr2 As DbDataReader = _DB.GetDataReader(cmd2, CommandBehavior.CloseConnection)
                While dr2.Read
                    If Not dr2.IsDBNull(0) Then
                        pPartyID = dr2.GetInt32(0).ToString
                        If Not pListPartyIDs.Contains(pPartyID) Then
                            pListPartyIDs.Add(pPartyID)
                        End If
                    End If
                End While
                _DB.CloseDataReader(dr2, cmd2)
            End Using
        End Using
        lintCaseID = 0
        ' Second check runs only when related parties were found. Any other accessible case whose
        ' first defendant is one of them counts as history.
        If pListPartyIDs.Count > 0 Then
            strSql = String.Format("SELECT TOP 1 CaseID FROM tblCase WITH (NOLOCK) WHERE FirstDefendantID in ({0}) AND CaseID <> {1} AND CourtTypeID IN ({2})", Join(pListPartyIDs.ToArray, ","), CaseID, sbCt.ToString)
            lintCaseID = CIntFromObj(_DB.ExecuteScalar(strSql))
            strSql = String.Empty
        End If
        If lintCaseID > 0 Then Return True

        Return False
    End Function


#End Region

End Class
