' Holds the part of cCase that works out payment-plan totals, checks case parties for
' personal-event conflicts, and builds the case-history table for a case's first defendant. It
' also has shared helpers that load tasks and alerts, find a case ID, test sealed or expunged
' access, and create an eFile case with its parties. GetCaseHistory takes either a configured
' query or a built-in SQL fallback. It then swaps in a where clause built from the user's rights
' and the court-type list from GetCommaDelimitedCourtTypesFromUserRights. Each returned row is
' checked against its case security before it is formatted into the fixed display columns.
Imports System
Imports System.Text
Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
Imports System.Data.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Collections.ObjectModel


Imports ElvaRo
Imports PTGCSLib
Imports BMDLInterface
Imports BMCreditCardInterface
Imports System.Collections.Generic
Imports FENRIZA.eRecord
Imports System.Resources
Imports System.Threading


Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent, ElvaRo.IRightsSupport, IPurgeItem, IImageClass


    ''' <summary>
    ''' Returns False when pEvent is Nothing or the case has no parties; otherwise the first party
    ''' with an overlapping personal event makes it True.
    ''' </summary>
    Public Function HasPersonalEventConflictWithEvent(pEvent As cEvent) As Boolean
        Dim hasConflict As Boolean = False

        If pEvent IsNot Nothing Then
            For Each cp As cCaseParty In CaseParties
                ' A fresh collection is built and disposed for each party, so events from one
                ' party never mix into the next party's search.
                Using personalEvents As New cPersonalEvents(GlobalClass.Database, GlobalClass)
                    ' The count returned for the party and the event's start date gates the
                    ' overlap search that runs over personalEvents.
                    Dim numEvents = personalEvents.GetPersonalEventsForPartyForDate(cp.PartyID, pEvent.StartDateTime)
                    If numEvents > 0 Then
                        Dim personalEventWithConflict = personalEvents.FirstOrDefault(Function(p) SharedModule.RangeOverlap(pEvent.StartDateTime, pEvent.EndDateTime, p.DateTimeOf, p.EndDateTimeOf))
                        If personalEventWithConflict IsNot Nothing Then
                            hasConflict = True
                            ' One conflict is enough, so the party loop stops here; leaving the
                            ' loop still disposes the current collection.
                            Exit For
                        End If
                    End If
                End Using
            Next
        End If

        Return hasConflict
    End Function


#Region " Payment Plan Functions "

    ''' <summary>
    ''' Counts PaymentPlanCases rather than reading PaymentPlans, so this check does not start the
    ''' lazy plan load below.
    ''' </summary>
    Public ReadOnly Property HasPaymentPlan() As Boolean
        Get
            Dim plans = PaymentPlanCases.Count()
            Return (plans > 0)
        End Get
    End Property

    Public ReadOnly Property PaymentPlans() As cPaymentPlans
        Get
            ' Loads once and caches in _paymentPlans; later reads return the same collection even
            ' if plans change in the database.
            If _paymentPlans Is Nothing Then
                _paymentPlans = New cPaymentPlans(_DB_, _GlobalClass)
                ' CaseID is formatted straight into the SQL text; each plan row comes through its
                ' link row for this case.
                Dim strsql As String = String.Format("SELECT * FROM tblPaymentPlan pp WITH(NOLOCK) INNER JOIN tblPaymentPlanCase ppc WITH(NOLOCK) ON pp.PaymentPlanID = ppc.PaymentPlanID WHERE ppc.CaseID = {0}", CaseID)
                _paymentPlans.Load(strsql)
                _paymentPlans.ParentItem = Me
                InitChildClass(_paymentPlans)
            End If
            Return _paymentPlans
        End Get
    End Property

    ''' <summary>
    ''' Result is outstanding principal plus accumulated service fees, plus interest when
    ''' pApplyInterest is set. pTotalPrincipal is set on every path past the zero-month check.
    ''' pTotalInterest is set only when interest applies; otherwise it keeps the caller's value.
    ''' </summary>
    Public Function CalculateTotalAmountOwed(pNumberMonths As Integer, pApplyInterest As Boolean, pListCaseFeeID As List(Of Integer), ByRef pTotalPrincipal As Decimal, ByRef pTotalInterest As Decimal) As Decimal

        Try

            ' Zero months returns 0 before either ByRef output is written, and it also keeps the
            ' division by pNumberMonths below from running.
            If pNumberMonths = 0 Then Return 0

            'Get the fee with the oldest due date
            Dim mindate As Date = CaseFees.MinimumDueDate(pListCaseFeeID)
            ' With no disposition date the start of back interest becomes now, so the day count at
            ' the back-interest step is zero.
            If DispositionDate = Nothing Then
                mindate = GlobalClass.Database.GetCurrentDateTime
            End If

            Dim intladjust As Decimal = GlobalClass.Settings.PaymentPlanInterestRate
            ' Daily rate is rounded to four places; for example a setting of 0.1 gives 0.1 / 365 =
            ' 0.000274, which rounds to 0.0003.
            Dim dblDailyRate As Decimal = Math.Round(intladjust / 365, 4)

            Dim dblPrincipal As Decimal = 0
            Dim dblRes As Decimal = 0
            ' Principal is the outstanding total for the listed fees; the restitution amount below
            ' only decides whether service fees are added.
            dblPrincipal = CaseFees.GetTotalAmountOutstanding(pListCaseFeeID)
            dblRes = CaseFees.GetRestitutionTotalAssessedAmountOutstandingLessWaived(pListCaseFeeID)

            pTotalPrincipal = dblPrincipal

            ' Each month's principal is rounded to cents and the rounding remainder goes to the
            ' last month: 100 over 3 months gives 33.33, and the last month is 33.33 + 0.01 =
            ' 33.34.
            Dim dblPrincipalPerMonth As Decimal = Math.Round(dblPrincipal / pNumberMonths, 2)
            Dim dblLastMonthPrincipal As Decimal = dblPrincipalPerMonth
            If dblPrincipal - (dblPrincipalPerMonth * pNumberMonths) <> 0 Then
                dblLastMonthPrincipal = dblLastMonthPrincipal + (dblPrincipal - (dblPrincipalPerMonth * pNumberMonths))
            End If

            Dim intSrvFee As Decimal = 0
            Dim OldInterest As Decimal = 0
            Dim startDate As Date = _DB.GetCurrentDateTime

            Dim PaymentAmount As Decimal = dblPrincipal

            ' Back interest is charged on the full principal for every day from the oldest due
            ' date to now; 30 days at 0.0003 on 1000 gives 9.00.
            OldInterest += (DateDiff(DateInterval.Day, mindate, startDate) * dblDailyRate) * dblPrincipal

            For intCtr As Integer = 1 To pNumberMonths

                'Service Fee
                If dblRes > 0 Then
                    Try
                        Dim arrRelatedFee() As cRelatedFee
                        ' Related fees are found for the restitution fee of this case's court
                        ' type, and each related service fee's active disbursement base amounts
                        ' are summed.
                        arrRelatedFee = GlobalClass.RelatedFees.GetRelatedFeesByFeeID(GlobalClass.CourtTypes(CourtTypeID).RestitutionFeeID, CourtTypeID)
                        If arrRelatedFee.Length > 0 Then
                            For Each relFee As cRelatedFee In arrRelatedFee
                                For Each fd As cFeeDisbursement In GlobalClass.Fees(relFee.ServiceFeeID).FeeDisbursements.Where(Function(x) x.Active = True).ToList()
                                    intSrvFee += fd.FeeBaseAmount
                                Next
                            Next
                        End If
                    Catch ex As Exception
                        ' If any step of the fee lookup throws, a flat 3 is added for that month
                        ' in place of the looked-up amounts.
                        intSrvFee += 3
                    End Try
                End If

                ' Each month's interest uses the calendar days between months intCtr-1 and intCtr
                ' after startDate, with Abs because the DateDiff arguments run backwards. That
                ' count is multiplied by the balance left before that month: for 1000 over 3
                ' months, month 2 uses 1000 - 333.33 = 666.67.
                If intCtr < pNumberMonths Then
                    OldInterest += (Math.Abs((DateDiff(DateInterval.Day, DateAdd(DateInterval.Month, intCtr, startDate), DateAdd(DateInterval.Month, intCtr - 1, startDate)))) * dblDailyRate) * (dblPrincipal - ((intCtr - 1) * dblPrincipalPerMonth))
                Else
                    ' In the final month the balance left equals dblLastMonthPrincipal, since 1000
                    ' - 2 × 333.33 = 333.34, so this branch uses that value directly.
                    OldInterest += (Math.Abs((DateDiff(DateInterval.Day, DateAdd(DateInterval.Month, intCtr, startDate), DateAdd(DateInterval.Month, intCtr - 1, startDate)))) * dblDailyRate) * dblLastMonthPrincipal
                End If

            Next

            ' Back interest and monthly interest are added only on this path; the other path
            ' returns principal plus service fees alone.
            If pApplyInterest Then
                pTotalInterest = OldInterest
                Return (dblPrincipal + OldInterest + intSrvFee)
            Else
                Return (dblPrincipal + intSrvFee)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Loads all case tasks for the passed case and filtered to the passed task type.
    ''' </summary>
    ''' <param name="caseId">The case ID.</param>
    ''' <param name="taskTypeId">The task type ID.</param>
    ''' <returns>cCaseTasks collection.</returns>
    ''' <history>
    ''' 2010.02.17 - New.
    ''' </history>
    Public Shared Function CaseTasksByTaskType(ByVal caseId As Integer, ByVal taskTypeId As Integer) As cCaseTasks
        Dim params As New List(Of KeyValuePair(Of String, Object))
        params.Add(New KeyValuePair(Of String, Object)("@CaseID", caseId))
        params.Add(New KeyValuePair(Of String, Object)("@TaskTypeID", taskTypeId))

        ' Both constructor arguments are Nothing; the collection is filled only through the stored
        ' procedure call with the two parameters built above.
        Dim ct As New cCaseTasks(Nothing, Nothing)
        ct.LoadProcedure("win_GetCaseTasksForCaseByTaskType_2_4", params)
        Return ct
    End Function


    Public Shared Function CaseAlertsForCase(ByVal caseId As Integer) As cCaseAlerts
        Dim ca As New cCaseAlerts(Nothing, Nothing)
        ' Uses the single-parameter form of LoadProcedure, passing just the case ID.
        ca.LoadProcedure("win_CaseAlertsForCase_2_4", "@CaseID", caseId)
        Return ca
    End Function

    ''' <summary>
    ''' Tests if the passed case can be accessed by the logged on user.
    ''' </summary>
    ''' <param name="caseId">The case ID.</param>
    ''' <param name="viewSealed">Whether the logged on user can view sealed cases.</param>
    ''' <param name="viewExpunged">Whether the logged on user can view expunged cases.</param>
    ''' <param name="msg">Returns the error message.</param>
    ''' <returns>Whether the case can be accessed.</returns>
    ''' <history>
    ''' 2010.03.18 - New.
    ''' </history>
    Public Shared Function UserCanAccessCase(ByVal caseId As Integer, _
                                     viewSealed As Boolean, _
                                     viewExpunged As Boolean, _
                                     ByRef msg As String) As Boolean
        Dim canAccess = True
        msg = String.Empty
        Dim caseSecurity = 0
        Dim caseNumber As String = String.Empty

        ' If the procedure returns no row, caseSecurity stays 0 and caseNumber stays empty, so
        ' access is granted.
        Using ds = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_UserCanAccessSealedOrExpungedCase_2_4", "@CaseID", caseId)
            Dim dt = ds.Tables(0)
            If dt.Rows.Count > 0 Then
                caseSecurity = CIntFromObj(dt.Rows(0)("CaseSecurity"))
                caseNumber = dt.Rows(0)("CaseNumber").ToString()
            End If
        End Using

        ' Sealed is tested before expunged, so at most one message is set; any other security
        ' value leaves access granted.
        If caseSecurity = CourtConstants.CaseSecurity.Sealed AndAlso Not viewSealed Then
            msg = String.Format("Case {0} is sealed and you do not have access to view sealed cases.", caseNumber)
            canAccess = False

        ElseIf caseSecurity = CourtConstants.CaseSecurity.Expunged AndAlso Not viewExpunged Then
            msg = String.Format("Case {0} is expunged and you do not have access to view expunged cases.", caseNumber)
            canAccess = False
        End If

        Return canAccess
    End Function

    ''' <summary>
    ''' Returns the CaseID for a given case         ; CaseOpenYear, CaseSequenceNumber, CourtTypeID, DefendantIdentifier combo.
    ''' </summary>
    ''' <param name="caseOpenYear">The caseOpenYear.</param>
    ''' <param name="caseSequenceNumber">The caseSequenceNumber.</param>
    ''' <param name="courtTypeIds">The courtTypeIds.</param>
    ''' <param name="defendantIdentifier">The defendantIdentifier.</param>
    ''' <returns>The CaseID If found, -1 if not.</returns>
    ''' <history>
    ''' 2010.11.05 - New.
    ''' </history>
    Public Shared Function GetCaseId(caseOpenYear As Integer, caseSequenceNumber As Integer, _
        courtTypeIds As String, defendantIdentifier As String) As Integer

        Dim params As New List(Of KeyValuePair(Of String, Object))
        params.Add(New KeyValuePair(Of String, Object)("@CaseOpenYear", caseOpenYear))
        params.Add(New KeyValuePair(Of String, Object)("@CaseSequenceNumber", caseSequenceNumber))
        params.Add(New KeyValuePair(Of String, Object)("@CourtTypeIds", courtTypeIds))
        params.Add(New KeyValuePair(Of String, Object)("@DefendantIdentifier", defendantIdentifier))
        ' All four values are sent as procedure parameters, with courtTypeIds passed as one
        ' string; the scalar result goes through CIntFromObj.
        Return CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_GetCaseIdBy_CaseOpenYear_SequenceNumber_CourtType_DefendantIdentifier_2_4", params))

    End Function

    ''' <summary>
    ''' Creates a new auto case from eFile.
    ''' </summary>
    ''' <param name="openDate">The case open date.</param>
    ''' <param name="eFilePlaintiffId">The plaintiff ID.</param>
    ''' <param name="eFileDefendantId">The defendant ID.</param>
    ''' <param name="eFilePlaintiffAttorneyId">The plaintiff attorney party ID.</param>
    Public Sub CreateNewEFileCase(ByVal openDate As Date, _
                                  ByVal eFilePlaintiffId As Integer, _
                                  ByVal eFileDefendantId As Integer, _
                                  ByVal eFilePlaintiffAttorneyId As Integer)

        ' The base case is created first; the party rows below are built from the first-party IDs
        ' that are set right after it.
        Me.CreateNewCase(openDate, False)

        ' Both first-party IDs are stored even when zero or less, but party rows are created only
        ' for positive IDs.
        Me.FirstDefendantID = eFileDefendantId
        Me.FirstPlaintiffID = eFilePlaintiffId

        If eFileDefendantId > 0 Then
            Dim cp As cCaseParty = Me.CaseParties.CreateNew("DEF")
            cp.PartyID = Me.FirstDefendantID
            cp.Save()
        End If
        If eFilePlaintiffId > 0 Then
            Dim cp As cCaseParty = Me.CaseParties.CreateNew("PLTF")
            cp.PartyID = Me.FirstPlaintiffID
            cp.Save()

            ' The attorney row is linked to the plaintiff row through cp.ID and is created
            ' whenever a plaintiff is, even if the attorney ID is not positive.
            Dim pa As cCaseParty = Me.CaseParties.CreateNew("ATT", cp.ID)
            pa.PartyID = eFilePlaintiffAttorneyId
            pa.Save()
        End If

        '------------------------------------------------------------
        ' Update the plaintiff attorney on the case and save.
        '------------------------------------------------------------
        Me.PlaintiffAttorneyID = eFilePlaintiffAttorneyId
        ' Each party row was saved on its own already; this call persists the case fields,
        ' including PlaintiffAttorneyID.
        Me.Save()

    End Sub


    Public Function CaseParty(ByVal type As String) As List(Of cCaseParty)
        ' Exact, case-sensitive match on PrimaryPartyType; returns an empty list when no party has
        ' that type.
        Return CaseParties.Where(Function(x) x.PrimaryPartyType = type).ToList()
    End Function

    Public ReadOnly Property Judge() As cParty
        Get
            Return GlobalClass.PartyJudges(Me.JudgeID)
        End Get
    End Property

    Public ReadOnly Property Officer() As cParty
        Get
            ' The first case party of type "off" (any letter case) that has a loaded Party wins;
            ' the case's OfficerID lookup is used only when none does.
            For Each pCaseParty As cCaseParty In Me.CaseParties
                If pCaseParty.PrimaryPartyType.ToLower = "off" Then
                    If pCaseParty.Party IsNot Nothing Then
                        Return pCaseParty.Party
                    End If
                End If
            Next
            Return GlobalClass.PartyOfficers(Me.OfficerID)
        End Get
    End Property

    Public Shared Function GetCommaDelimitedCourtTypesFromUserRights(pcCase As cCase, g As cGlobal) As String
        ' Starting with "0" keeps the list non-empty for a SQL IN clause; access to court types 2
        ' and 5 gives "0,2,5".
        Dim sbCourtTypeIDs As New StringBuilder("0")

        For Each ct In g.CourtTypes
            If pcCase._DB.CurrentUser.Rights.CanAccess(ct.GetRightName) Then
                sbCourtTypeIDs.Append("," & ct.CourtTypeID.ToString)
            End If
        Next

        Return sbCourtTypeIDs.ToString
    End Function

    Public Shared Function GetCommaDelimitedSecurityTypesFromUserRights(ByVal pcCase As cCase) As String
        ' 0, 3 and 5 are always present, and each right adds one more value: a user with the
        ' sealed and confidential rights gets "0,3,5,1,4".
        Dim sbCaseSecurityTypes As New StringBuilder("0,3,5") ' 0-Normal, 3-Hide From Web, 5-Expungement Eligible
        If pcCase._DB.CurrentUser.Rights.CanAccess("AllowViewSealedCase") Then
            sbCaseSecurityTypes.Append(",1")
        End If
        If pcCase._DB.CurrentUser.Rights.CanAccess("AllowViewExpungedCase") Then
            sbCaseSecurityTypes.Append(",2")
        End If
        If pcCase._DB.CurrentUser.Rights.CanAccess("AllowViewConfidentialCase") Then
            sbCaseSecurityTypes.Append(",4")
        End If

        Return sbCaseSecurityTypes.ToString
    End Function

    ''' <summary>
    ''' Builds a table of the first defendant's other cases. The web variant also limits rows to
    ''' what the current user may see, and rows the user may not see are dropped rather than masked.
    ''' </summary>
    Public Shared Function GetCaseHistory(pcCase As cCase, g As cGlobal, Optional GetWebCaseHistory As Boolean = False) As DataTable
        Dim dtHistory As New DataTable
        Dim qryBCCaseHistory As cQuery = Nothing
        Dim HasPayments As Boolean = False
        Dim hasPaymentPlan As Boolean = False

        Dim strSql As String = Nothing

        If GetWebCaseHistory Then
            ' A configured query with non-blank text is preferred; otherwise the built-in SQL for
            ' that variant is used.
            qryBCCaseHistory = g.Queries.GetByQueryKeyQueryType("CaseWebCaseHistory", "Case.General")
            If qryBCCaseHistory IsNot Nothing AndAlso qryBCCaseHistory.QueryText IsNot Nothing AndAlso
                Not String.IsNullOrEmpty(qryBCCaseHistory.QueryText.Trim) Then
                strSql = qryBCCaseHistory.QueryText
            Else
                strSql = _sqlWebCaseHistory
            End If
            Dim bCanViewSecuredCases As Boolean = False
            ' Matrix security is switched on when any right has a name that starts with
            ' AllowViewSealedCase and carries a suffix; the plain right alone does not count.
            If g.Rights.Any(Function(x) x.RightName.StartsWith("AllowViewSealedCase") AndAlso x.RightName <> "AllowViewSealedCase") Then
                bCanViewSecuredCases = True
            End If
            If bCanViewSecuredCases Then
                Dim strMatrixJoin As String = "   INNER JOIN fnGetSecurityMatrix_2_10(@ViewerPartyID,'CLIENT') XSECMAT " & _
                                       "       ON tblCase.CourtTypeID = XSECMAT.CourtTypeID " & _
                                       "       AND ISNULL(tblCase.CaseTypeID,0) = XSECMAT.CaseTypeID " & _
                                       "       AND ISNULL(tblCase.CaseSecurity,0) = xSECMAT.CaseSecurity " & _
                                       Environment.NewLine & _
                                       "       %%WHERECLAUSE%% "
                ' The join is placed before %%WHERECLAUSE%% and ends with that same token, so the
                ' later replace can still insert the where clause after the join.
                strSql = strSql.Replace("%%WHERECLAUSE%%", strMatrixJoin)
            End If
        
            Dim whereClause As String = ""

            ' Excludes PEND and EFILEP cases and the current case, and keeps cases where @PartyID
            ' is a party of a type not hidden from web search. It leaves two parentheses open
            ' around the court-type filter, which every branch below must close.
            whereClause &= "WHERE c.CaseStatus NOT IN ('PEND','EFILEP') AND c.CaseID IN (SELECT DISTINCT tblCase.CaseID" & _
            " FROM tblCase WITH (NOLOCK)" & _
            " INNER JOIN tblCaseParty WITH (NOLOCK) ON tblCase.CaseID=tblCaseParty.CaseID" & _
            " INNER JOIN tblCasePartyType WITH (NOLOCK) ON tblCase.CourtTypeID=tblCasePartyType.CourtTypeID" & _
            " AND tblCaseParty.CasePartyType=tblCasePartyType.CasePartyType" & _
            " WHERE tblCaseParty.PartyID=@PartyID" & _
            " AND tblCasePartyType.ExcludeFromSearchResultsOnWeb=0)" & _
            " AND c.CaseID<>@CaseID" & _
            " AND ((c.CourtTypeID IN (@CourtTypeIDs)"

            ' Without matrix security the filter is done in SQL: security 0 and 3 with the
            ' hide-from-web right, otherwise 0 only.
            If Not bCanViewSecuredCases Then
                'ViewCaseMarkedHideFromWeb
                If g.Database.CurrentUser.Rights.CanAccess("ViewCaseMarkedHideFromWeb") Then
                    whereClause &= " AND c.CaseSecurity IN (0,3)"
                Else
                    whereClause &= " AND c.CaseSecurity = 0"
                End If
            End If

            ' Drops cases from court types marked juvenile when the party was under 18 at the case
            ' open date, and keeps the case when DOB is null. This text also closes one of the two
            ' open parentheses.
            If Not g.Database.CurrentUser.Rights.CanAccess("WebSearchJuvenile") Then
                whereClause &= " AND (CASE WHEN ct.ConsiderJuvenile = 0 THEN 1 WHEN ct.ConsiderJuvenile = 1 AND (p.DOB IS NULL " & _
                               " OR CONVERT(int,DATEDIFF(day, p.DOB, c.CaseOpenDate)/365.25)>=18) THEN 1 ELSE 0 END) = 1)"
                ' When the user lacks both image rights, or is limited to court-appointed cases,
                ' the filter is widened with OR. The extra cases are those where the user or any
                ' related party is an attorney; party 10 related to 11 and 12 gives the list
                ' "10,11,12".
                If (Not g.Database.CurrentUser.Rights.CanAccess("WebViewImagesAlways") AndAlso Not g.Database.CurrentUser.Rights.CanAccess("WebViewSelfImagesOnly")) OrElse g.Database.CurrentUser.Rights.CanAccess("WebViewCourtAppointedOnly") Then
                    Using pp As New cParty(pcCase._DB, g)
                        pp.Load(pcCase._DB.CurrentUser.PartyID)
                        Dim sbRelatedPartyIDs As New StringBuilder
                        sbRelatedPartyIDs.Append(pcCase._DB.CurrentUser.PartyID.ToString)
                        For Each pr As cPartyRelationship In pp.PartyRelationships()
                            sbRelatedPartyIDs.Append(",")
                            sbRelatedPartyIDs.Append(pr.RelatedPartyID)
                        Next
                        whereClause = whereClause & " OR (SELECT COUNT(*) FROM tblCaseParty WHERE CaseID=c.CaseID AND PartyID IN (" & sbRelatedPartyIDs.ToString & ") AND CasePartyType='ATT')>0)"
                    End Using
                Else
                    ' Only one parenthesis is still open in this branch, because the juvenile text
                    ' closed the other.
                    whereClause = whereClause & ")"
                End If

            Else
                If (Not g.Database.CurrentUser.Rights.CanAccess("WebViewImagesAlways") AndAlso Not g.Database.CurrentUser.Rights.CanAccess("WebViewSelfImagesOnly")) OrElse g.Database.CurrentUser.Rights.CanAccess("WebViewCourtAppointedOnly") Then
                    Using pp As New cParty(pcCase._DB, g)
                        pp.Load(pcCase._DB.CurrentUser.PartyID)
                        Dim sbRelatedPartyIDs As New StringBuilder
                        sbRelatedPartyIDs.Append(pcCase._DB.CurrentUser.PartyID.ToString)
                        For Each pr As cPartyRelationship In pp.PartyRelationships()
                            sbRelatedPartyIDs.Append(",")
                            sbRelatedPartyIDs.Append(pr.RelatedPartyID)
                        Next
                        whereClause = whereClause & " OR (SELECT COUNT(*) FROM tblCaseParty WHERE CaseID=c.CaseID AND PartyID IN (" & sbRelatedPartyIDs.ToString & ") AND CasePartyType='ATT')>0))"
                    End Using
                Else
                    ' Both parentheses are closed here because no juvenile text was added.
                    whereClause = whereClause & "))"
                End If
            End If

            strSql = strSql.Replace("%%WHERECLAUSE%%", whereClause)

        Else
            qryBCCaseHistory = g.Queries.GetByQueryKeyQueryType("CaseCaseHistory", "Case.General")
            If qryBCCaseHistory IsNot Nothing AndAlso qryBCCaseHistory.QueryText IsNot Nothing AndAlso
                Not String.IsNullOrEmpty(qryBCCaseHistory.QueryText.Trim) Then
                strSql = qryBCCaseHistory.QueryText
            Else
                strSql = _sqlCaseHistory
            End If
        End If

        ' These display columns are always present, even when the query is not run.
        dtHistory.Columns.Add("CaseID", GetType(System.Int32))
        dtHistory.Columns.Add("Case Number", GetType(System.String))
        dtHistory.Columns.Add("Party Type", GetType(System.String))
        dtHistory.Columns.Add("Charge", GetType(System.String))
        dtHistory.Columns.Add("Case Status", GetType(System.String))
        dtHistory.Columns.Add("Disposition", GetType(System.String))
        dtHistory.Columns.Add("Fees Due", GetType(System.String))
        dtHistory.Columns.Add("Next Court Event", GetType(System.String))
        dtHistory.Columns.Add("Alerts", GetType(System.String))
        dtHistory.Columns.Add("Sent To Collections", GetType(System.String))
        dtHistory.Columns.Add("Citation Number", GetType(System.String))
        Dim sCommaDelimitedCourtTypes As String = GetCommaDelimitedCourtTypesFromUserRights(pcCase, g)

        ' Optional columns are added only when the SQL text contains those names, and the two
        ' flags decide whether the per-row code fills them.
        If strSql.Contains("LastPaymentDate") Then
            dtHistory.Columns.Add("LastPaymentDate", GetType(System.String))
            HasPayments = True
        End If
        If strSql.Contains("PaymentPlanID") Then
            dtHistory.Columns.Add("PaymentPlanID", GetType(System.String))
            hasPaymentPlan = True
        End If

        ' Court types are substituted as literal text, not as a parameter, so the IN list receives
        ' a value such as "0,2,5".
        strSql = strSql.Replace("@CourtTypeIDs", sCommaDelimitedCourtTypes)

        ' With no first defendant the query is skipped and the table comes back with columns but
        ' no rows.
        If pcCase.FirstDefendant IsNot Nothing Then
            Dim ds As DataSet = Nothing
            Using cmd As DbCommand = pcCase._DB.GetCommand(strSql)
                cmd.Parameters.Add(pcCase._DB.Param("@CaseID", pcCase.CaseID))
                cmd.Parameters.Add(pcCase._DB.Param("@PartyID", pcCase.FirstDefendantID))
                ' @date is supplied for any query text that refers to it.
                cmd.Parameters.Add(pcCase._DB.Param("@date", g.Database.GetCurrentDateTime))
                ds = pcCase._DB.ExecuteDataSet(cmd)
            End Using

            Dim dtCaseHistory As DataTable = ds.Tables(0)
            Dim strCharge As String = "({0}) {1}"
            Dim strNextCourtEvent As String = "{0} {1} - {2}"
            Dim oEvents() As String
            Dim intCaseID As Integer = 0
            Dim intCaseSecurity As Integer = 0
            Dim bCanAccess As Boolean = True
            Dim strCaseSecurityType As String = String.Empty
            Dim strMatrix As String = String.Empty
            Dim strViewSealedCaseRightWithMatrixCode As String = "AllowViewSealedCase"
            Dim strViewExpungedCaseRightWithMatrixCode As String = "AllowViewExpungedCase"
            Dim strViewConfidentialCaseRightWithMatrixCode As String = "AllowViewConfidentialCase"

            'This will dynamically add the fields from the Query screen to the caseHistory Data Table.
            If g.Settings.CustomizableCaseHistoryFields Then
                For Each dcField As DataColumn In dtCaseHistory.Columns
                    ' We may need to update this list if anyone adds new fields to the case history.
                    If Not (" CaseID CaseNumber CasePartyType UserDefinedCode StatuteLongDescription CaseStatus " & _
                            "CourtActionTaken Fees EventInfo ActiveProcessNames SentToCollectionDate CitationNumber " & _
                            "LastPaymentDate PaymentPlanID ").Contains(dcField.ColumnName) Then
                        dtHistory.Columns.Add(dcField.ColumnName, GetType(String))
                    End If
                Next
            End If

            For Each DataRow As DataRow In dtCaseHistory.Rows
                Dim drNewHistory As DataRow = dtHistory.NewRow
                ' Next-event text is built only when EventInfo splits into exactly three parts;
                ' part 0 gives the date and time and part 1 the description.
                oEvents = StringUtils.GetString(DataRow("EventInfo"), "").Split("|".ToCharArray())

                intCaseID = CIntFromObj(DataRow("CaseID"))
                drNewHistory("CaseID") = intCaseID
                bCanAccess = True
                strCaseSecurityType = ""

                'If the report is a customized report and does not include the Case Security field.
                'then get the case security of the current case.
                If Not dtCaseHistory.Columns.Contains("CaseSecurity") Then
                    intCaseSecurity = CIntFromObj(g.Database.ExecuteScalar("SELECT CaseSecurity FROM tblCASE WITH(NOLOCK) WHERE CaseID = " & intCaseID.ToString))
                Else
                    intCaseSecurity = CIntFromObj(DataRow("CaseSecurity"))
                End If

                ' The matrix code is read for each case. If a sealed right named with that code
                ' exists, all three right names switch to the code-suffixed forms; they are reset
                ' to the plain names at the start of every row.
                strMatrix = GetSecurityMatrixCodeFromDB(g.Database, intCaseID)

                strViewSealedCaseRightWithMatrixCode = "AllowViewSealedCase"
                strViewExpungedCaseRightWithMatrixCode = "AllowViewExpungedCase"
                strViewConfidentialCaseRightWithMatrixCode = "AllowViewConfidentialCase"

                If g.Rights.GetByRightName("AllowViewSealedCase" & strMatrix) IsNot Nothing Then
                    strViewSealedCaseRightWithMatrixCode = "AllowViewSealedCase" & strMatrix
                    strViewExpungedCaseRightWithMatrixCode = "AllowViewExpungedCase" & strMatrix
                    strViewConfidentialCaseRightWithMatrixCode = "AllowViewConfidentialCase" & strMatrix
                End If

                ' Security values other than sealed, expunged and confidential keep access and add
                ' no label.
                Select Case intCaseSecurity
                    Case CourtConstants.CaseSecurity.Sealed
                        If Not g.Database.CurrentUser.Rights.CanAccess(strViewSealedCaseRightWithMatrixCode) Then
                            bCanAccess = False
                        End If
                        strCaseSecurityType = "SEALED"
                    Case CourtConstants.CaseSecurity.Expunged
                        If Not g.Database.CurrentUser.Rights.CanAccess(strViewExpungedCaseRightWithMatrixCode) Then
                            bCanAccess = False
                        End If
                        strCaseSecurityType = "EXPUNGED"
                    Case CourtConstants.CaseSecurity.Confidential
                        If Not g.Database.CurrentUser.Rights.CanAccess(strViewConfidentialCaseRightWithMatrixCode) Then
                            bCanAccess = False
                        End If
                        strCaseSecurityType = "CONFIDENTIAL"
                End Select

                If bCanAccess Then
                    'This will dynamically add the fields from the Query screen to the caseHistory Data Row.
                    If g.Settings.CustomizableCaseHistoryFields Then
                        ' We may need to update this list if anyone adds new fields to the case history.
                        For Each dcField As DataColumn In dtHistory.Columns
                            ' Every history column not in this display-name list is copied as a
                            ' string from the same-named source column; this includes CaseID and
                            ' the custom columns added earlier.
                            If Not (" Case Number, Party Type, Charge, Case Status, Fees Due, Citation Number, " & _
                                    "Next Court Event, Alerts, Disposition, Sent To Collections, LastPaymentDate, " & _
                                    "PaymentPlanID ").Contains(dcField.ColumnName) Then
                                drNewHistory(dcField.ColumnName) = StringUtils.GetString(DataRow(dcField.ColumnName), "")
                            End If
                        Next
                    End If
                    ' The security label is appended to the number, so a sealed case CR-100 shows
                    ' as "CR-100 (SEALED) ".
                    drNewHistory("Case Number") = StringUtils.GetString(DataRow("CaseNumber"), "") & If(strCaseSecurityType.Length > 0, String.Format(" ({0}) ", strCaseSecurityType), "")
                    drNewHistory("Party Type") = StringUtils.GetString(DataRow("CasePartyType"), "")
                    drNewHistory("Charge") = String.Format(strCharge, StringUtils.GetString(DataRow("UserDefinedCode"), ""), StringUtils.GetString(DataRow("StatuteLongDescription"), ""))
                    drNewHistory("Case Status") = StringUtils.GetString(DataRow("CaseStatus"), "")
                    ' Fees are formatted with two decimals and no grouping: 5 becomes "5.00" and
                    ' 1234.5 becomes "1234.50".
                    drNewHistory("Fees Due") = Format(DataRow("Fees"), "####0.00")
                    drNewHistory("Citation Number") = DataRow("CitationNumber")
                    If oEvents.Length = 3 Then
                        drNewHistory("Next Court Event") = String.Format(strNextCourtEvent, CDateFromObj(oEvents(0)).ToShortDateString, CDateFromObj(oEvents(0)).ToShortTimeString, StringUtils.GetString(oEvents(1), ""))
                    Else
                        drNewHistory("Next Court Event") = String.Empty
                    End If
                    ' Alerts show the active process names only when the ActiveProcess flag is
                    ' set.
                    If CBoolFromObj(DataRow("ActiveProcess")) Then
                        drNewHistory("Alerts") = DataRow("ActiveProcessNames")
                    Else
                        drNewHistory("Alerts") = ""
                    End If
                    Dim courtActionTakenId As String = StringUtils.GetString(DataRow("CourtActionTaken"), "")
                    ' Disposition shows the lookup code when CourtActionTaken matches a lookup by
                    ' code or description, and otherwise the raw stored value.
                    Using l As cLookup = g.Lookups.GetByCodeOrDescription(courtActionTakenId, "CourtActionTaken")
                        If l IsNot Nothing Then
                            drNewHistory("Disposition") = l.Code
                        Else
                            drNewHistory("Disposition") = courtActionTakenId
                        End If
                    End Using
                    ' A date later than the default date value counts as sent; an empty or default
                    ' date gives "False".
                    If CDateFromObj(DataRow("SentToCollectionDate")) > Nothing Then
                        drNewHistory("Sent To Collections") = "True"
                    Else
                        drNewHistory("Sent To Collections") = "False"
                    End If
                    If HasPayments Then
                        If CDateFromObj(DataRow("LastPaymentDate")) > Nothing Then
                            ' A real last-payment date is shown as MM/dd/yyyy; a default date
                            ' leaves the cell empty.
                            drNewHistory("LastPaymentDate") = CDateFromObj(DataRow("LastPaymentDate")).ToString("MM/dd/yyyy")
                        Else
                            drNewHistory("LastPaymentDate") = String.Empty
                        End If
                    End If
                    If hasPaymentPlan Then
                        ' Only positive plan IDs are shown; zero or missing values leave the cell
                        ' empty.
                        If CIntFromObj(DataRow("PaymentPlanID")) > 0 Then
                            drNewHistory("PaymentPlanID") = CIntFromObj(DataRow("PaymentPlanID")).ToString()
                        Else
                            drNewHistory("PaymentPlanID") = String.Empty
                        End If
                    End If

                    dtHistory.Rows.Add(drNewHistory)
                End If
            Next DataRow
        End If

        Return dtHistory

    End Function


End Class
