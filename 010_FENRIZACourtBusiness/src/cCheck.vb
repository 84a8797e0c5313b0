' Represents one check and the work done around it: creating it from a party or an explicit
' address, adding detail lines, approving, printing (posting), voiding, reissuing, reclaiming,
' combining and splitting. The money on a check sits in its cCheckDetail lines, and most of these
' lines point to a cTransaction. Most operations walk CheckDetails, change or reverse the linked
' transactions, and then call SetCheckAmount and Save so the header total and void state follow
' the details. GetStatus derives the state from CheckNumber, VoidDate, ReconcileDate,
' ReIssueCheckID and CombineToCheckID. NotifyBonds and NotifyCases tell open case and bond objects
' held by the global class about changes. The check also acts as an image parent, holding a
' document list that is loaded lazily.
Option Explicit On
Imports System.Text
Imports System.ComponentModel
Imports System.Data.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports FENRIZA.SharedRemoting
Imports System.IO
Imports ElvaRo

''' <summary>
''' CheckNumber 0 means the check is not yet printed, a positive value is the printed number, and a
''' negative value (the Valid setter uses -1) marks a check invalidated before printing. Date fields
''' compared with #12:00:00 AM# are treated as unset, because that literal is the default Date
''' value.
''' </summary>
<System.ComponentModel.Description("(tblCheck table has no MS_Description Extended Property) - Individual Row Class for the tblCheck Table")>
Public Class cCheck
    Inherits cBaseCheck
    Implements IImageClass
    Implements IImageParent

    ''' <summary>
    ''' Every other constructor chains to this one, so the database and global context are set
    ''' before any field is assigned.
    ''' </summary>
    Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Passing True to Obsolete makes any call to this parameterless constructor a compile error
    ''' rather than a warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", True)>
    Sub New()
    End Sub

    ''' <summary>
    ''' Fills the name, address and account through CreateCheck. Nothing is saved, so the caller
    ''' must call Save before the check has a CheckID.
    ''' </summary>
    Sub New(pDb As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal, piCheckAccountID As Integer, pPartyName As String, pAddress1 As String, pAddress2 As String, pCity As String, pState As String, pZip As String)
        Me.New(pDb, pGlobal)
        CreateCheck(piCheckAccountID, pPartyName, pAddress1, pAddress2, pCity, pState, pZip)
    End Sub

    ''' <summary>
    ''' Takes the name from the party's display name and the address from its most recent MAILING
    ''' address. PartyID is set only when such an address exists; otherwise the address fields are
    ''' blank and PartyID stays unset. A party with no names leaves CheckName empty.
    ''' </summary>
    Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal, piCheckAccountID As Integer, partyId As Integer)
        Me.New(pDB, pGlobal)

        Dim pAddress As cPartyAddress = Nothing
        Dim partyName As String = String.Empty

        ' The address object and the formatted name are held in locals so they can still be used
        ' after the party is disposed at the end of the Using block.
        Using party As New cParty(pDB, pGlobal)
            Call party.Load(partyId)
            pAddress = party.MostRecentAddress("MAILING")
            If party.PartyNames.Count() > 0 Then
                partyName = party.GetFormattedCheckName(enumCheckNameFormat.DisplayName)
            End If
        End Using
        If Not pAddress Is Nothing Then
            Me.PartyID = partyId
            Me.CreateCheck(piCheckAccountID, partyName, pAddress.Address1, pAddress.Address2, pAddress.City, pAddress.State, pAddress.Zip)
        Else
            Me.CreateCheck(piCheckAccountID, partyName, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
        End If
    End Sub

#Region "Public Properties"

    Public ReadOnly Property CheckAccount As cCheckAccount
        Get
            ' Resolves against the cached CheckAccounts collection on the global class, not the
            ' database. An unset (0) or unknown ID yields Nothing, which CanReClaim and
            ' CreateCheckImageASync test for.
            If Me.CheckAccountID > 0 AndAlso _GlobalClass.CheckAccounts.Contains(Me.CheckAccountID) Then
                Return _GlobalClass.CheckAccounts.Item(Me.CheckAccountID)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            ' Only the first detail's description is used, so a check with several details shows
            ' the text of just one line.
            If Me.CheckDetails.Count > 0 Then
                Return Me.CheckDetails.Items(0).Description
            Else
                Return "NO DESCRIPTION"
            End If
        End Get
    End Property

    Public ReadOnly Property MailingInformation As String
        Get
            Dim sb As New System.Text.StringBuilder
            With sb
                .AppendLine(Me.CheckName)
                .AppendLine(Me.Address1)
                ' Address2 gets its own line only when it is not empty, so a check without it
                ' yields three lines: CheckName, Address1, then 'City, State Zip', each ending in
                ' a line break.
                If Not Me.Address2.Length = 0 Then
                    .AppendLine(Me.Address2)
                End If
                .AppendLine(String.Format("{0}, {1} {2}", Me.City, Me.State, Me.Zip))
            End With
            Return sb.ToString
        End Get
    End Property

    Public ReadOnly Property ReissueCheckNumberString As String
        Get
            ' Loads the replacement check from the database on every read. Returns an empty string
            ' when this check has not been reissued.
            If Me.ReIssueCheckID > 0 Then
                Dim ck As New cCheck(_DB_, _GlobalClass)
                ck.Load(Me.ReIssueCheckID)
                Return ck.CheckNumberString
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property CheckNumberString As String
        Get
            If Me.CheckNumber > 0 Then
                ' A printed check shows its number. For example, 1042 gives 'CHECK # 1042 ' with a
                ' trailing space, or 'CHECK # 1042 (VOIDED)' once VoidDate is set.
                Return String.Format("CHECK # {0} {1}", Me.CheckNumber.ToString, IIf(Me.VoidDate <> #12:00:00 AM#, "(VOIDED)", "").ToString)
            Else
                ' An unprinted check has no number to show, so its CheckID is used instead, e.g.
                ' 'PENDING CHECK (CHECKID 77)' or 'VOIDED CHECK (CHECKID 77)'.
                Return String.Format("{0} CHECK (CHECKID {1})", IIf(Me.VoidDate <> #12:00:00 AM#, "VOIDED", "PENDING").ToString, Me.CheckID)
            End If
        End Get
    End Property

    Public ReadOnly Property Status As eCheckStatus
        Get
            ' Recomputed from the current field values on every read; nothing is cached.
            Return GetStatus()
        End Get
    End Property

    ''' <summary>
    ''' Builds the approval text shown to users, and it can also write. When the check is pending,
    ''' not print-approved, and EnableCheckAutoApprovals is on, it saves ACCEPT approval records for
    ''' levels that need no human sign-off. Callers such as IsMatchApprovalStatus therefore trigger
    ''' those saves just by reading this property.
    ''' </summary>
    Public ReadOnly Property StatusWithPrintApproval As String
        Get
            Dim cs As eCheckStatus = Me.Status
            ' A pending check already flagged with PrintApproval is reported as APPROVED, whatever
            ' its approval levels.
            If cs = eCheckStatus.PENDING And Me.PrintApproval = True Then
                Return "Approved".ToUpper
            ElseIf cs = eCheckStatus.CLEARED Then
                Return "CLEARED: " & Me.ReconcilePayDate.ToShortDateString
            ElseIf cs = eCheckStatus.PENDING And Me.PrintApproval = False Then

                'check whether the checkType is more than zero
                Dim requiredcheckaccountapprovallevel As cCheckAccountApprovalLevel = Me.LoadNextCheckAccountApprovalLevel
                ' These levels are fetched only to learn whether any approval level applies. When
                ' the collection is empty, the auto-approval loop is skipped.
                Dim requiredcheckaccountapprovallevels As cCheckAccountApprovalLevels = Me.LoadRequiredCheckAccountApprovalLevels("DESC")
                Dim bChecktypeapprovalenable As Boolean = (Not requiredcheckaccountapprovallevels Is Nothing And requiredcheckaccountapprovallevels.Count > 0)
                ' A returned level whose ID is not positive means no level is outstanding. This
                ' flag is then False and the loop does not start.
                Dim bRequiredCheckAccountApprovalLevelLoaded As Boolean = (Not requiredcheckaccountapprovallevel Is Nothing AndAlso requiredcheckaccountapprovallevel.CheckAccountApprovalLevelID > 0)

                If _GlobalClass.Settings.EnableCheckAutoApprovals Then
                    Do While bRequiredCheckAccountApprovalLevelLoaded = True And bChecktypeapprovalenable = True
                        ' The loop halts at the first level that needs a person: one that requires
                        ' court or finance approval and whose MaxAmount covers the check. A level
                        ' with neither flag, or one whose MaxAmount is below CheckAmount, is
                        ' accepted automatically. With MaxAmount 500, a check of 800 is
                        ' auto-accepted at that level, while a check of 400 stops here.
                        If (requiredcheckaccountapprovallevel.RequireCourtApproval = True _
                                OrElse requiredcheckaccountapprovallevel.RequireFinanceApproval = True) _
                                AndAlso Not (Me.CheckAmount > requiredcheckaccountapprovallevel.MaxAmount) Then
                            Exit Do
                        End If

                        Dim alreadyauto As Boolean = False
                        ' No new record is made when an ACCEPT record (compared without regard to
                        ' case) already exists for this level. Repeated reads of the property
                        ' therefore do not pile up approvals.
                        If Not Me.CheckApprovals Is Nothing AndAlso Me.CheckApprovals.Count > 0 Then
                            For Each ca As cCheckApproval In Me.CheckApprovals
                                If (ca.CheckAccountApprovalLevelID = requiredcheckaccountapprovallevel.CheckAccountApprovalLevelID) AndAlso String.Compare(ca.Status, "accept", True) = 0 Then
                                    alreadyauto = True
                                End If
                                If alreadyauto = True Then
                                    Exit For
                                End If
                            Next
                        End If
                        If Not alreadyauto Then
                            ' The new approval is saved on its own and then through the
                            ' collection, so the next call to LoadNextCheckAccountApprovalLevel
                            ' queries the database with it stored.
                            Dim ca As cCheckApproval = Me.CheckApprovals.CreateNew
                            ca.CheckID = Me.CheckID
                            ca.CheckAccountApprovalLevelID = requiredcheckaccountapprovallevel.CheckAccountApprovalLevelID
                            ca.Status = "ACCEPT"
                            ca.Comment = "AUTO-APPROVED"
                            Call ca.Save()
                            ca = Nothing
                            Call Me.CheckApprovals.Save()
                        End If

                        Dim prestcheckaccountapprovallevel As cCheckAccountApprovalLevel = requiredcheckaccountapprovallevel
                        requiredcheckaccountapprovallevel = Me.LoadNextCheckAccountApprovalLevel()
                        ' The loop also stops if the next-level lookup returns the same level as
                        ' the one just handled. Without this test, a level still reported as next
                        ' after being accepted would repeat forever.
                        bRequiredCheckAccountApprovalLevelLoaded = (Not requiredcheckaccountapprovallevel Is Nothing _
                        AndAlso requiredcheckaccountapprovallevel.CheckAccountApprovalLevelID > 0 _
                        AndAlso requiredcheckaccountapprovallevel.CheckAccountApprovalLevelID <> prestcheckaccountapprovallevel.CheckAccountApprovalLevelID)
                    Loop
                End If

                ' After the loop, the level variable holds the level that still needs action, or
                ' the empty level when none remain. When that approval level has text, the result
                ' is 'PENDING <level text>' in upper case.
                Dim al As cApprovalLevel = New cApprovalLevel(Me._DB, _GlobalClass)
                al.Load(requiredcheckaccountapprovallevel.ApprovalLevelID)
                Dim sLevel As String = Nothing
                If Not al Is Nothing AndAlso Not String.IsNullOrEmpty(al.ApprovalLevelText) Then
                    Return ("Pending " & al.ApprovalLevelText).ToUpper
                Else
                    al = Nothing
                    requiredcheckaccountapprovallevel = Nothing
                    requiredcheckaccountapprovallevels.Clear()
                    requiredcheckaccountapprovallevels = Nothing
                    ' With no level text to show, a recorded DisapproveReason turns the result
                    ' into DISAPPROVED; otherwise the result is plain PENDING.
                    If Not String.IsNullOrEmpty(Me.DisapproveReason) Then
                        Return "Disapproved".ToUpper
                    End If
                    Return "Pending".ToUpper
                End If
            Else
                ' MAILED, VOID, REISSUED, COMBINED and NOTSET are reported by their enum names.
                Return Status.ToString
            End If
        End Get
    End Property

    Public ReadOnly Property CheckText As String
        Get
            Return Numbers.GetCheckString(CheckAmount).ToUpper
        End Get
    End Property

    Public ReadOnly Property DisplayAddress As String
        Get
            Dim sb As New StringBuilder
            ' Joins the non-empty parts with ', '. The separator is written before every part
            ' after Address1, so an empty Address1 makes the result start with ', ', as in ',
            ' City, ST, Zip'.
            If Me.Address1.Length > 0 Then sb.Append(Me.Address1)
            If Me.Address2.Length > 0 Then
                sb.Append(", ")
                sb.Append(Me.Address2)
            End If
            If Me.City.Length > 0 Then
                sb.Append(", ")
                sb.Append(Me.City)
            End If
            If Me.State.Length > 0 Then
                sb.Append(", ")
                sb.Append(Me.State)
            End If
            If Me.Zip.Length > 0 Then
                sb.Append(", ")
                sb.Append(Me.Zip)
            End If
            Return sb.ToString
        End Get
    End Property

    ''' <summary>
    ''' Chooses which predicate CheckForNSFChecks substitutes into its query: a party ID match or a
    ''' partial name match.
    ''' </summary>
    Public Enum NSFSearchType
        partyid
        checkname
    End Enum

    Public Property Valid As Boolean
        Get
            Dim bRet As Boolean = False

            ' A check counts as valid only when its number is not -1 and at least one of its
            ' details is valid. A check with no details is never valid.
            If Me.CheckNumber <> -1 Then 'the check itself is valid
                For Each ckd As cCheckDetail In Me.CheckDetails
                    If ckd.Valid = True Then
                        bRet = True
                        Exit For
                    End If
                Next
            End If

            Return bRet
        End Get
        Set(value As Boolean)
            ' Details are touched only while the check is unprinted (CheckNumber 0). Setting False
            ' then marks the check -1 and stamps the void date and current user; setting True
            ' clears the void. Because the guard needs 0, assigning True to a check already at -1
            ' does not restore it. Save runs on every assignment.
            If Me.CheckNumber = 0 Then
                For Each ckd As cCheckDetail In Me.CheckDetails
                    ckd.Valid = value
                    ckd.Save()
                Next
                If value = False Then
                    Me.CheckNumber = -1
                    Me.VoidDate = _DB.GetCurrentDateTime()
                    Me.VoidByUserID = _DB.CurrentUser.PartyID
                Else
                    Me.CheckNumber = 0
                    Me.VoidDate = #12:00:00 AM#
                    Me.VoidByUserID = 0
                End If
            End If
            Me.Save()
        End Set
    End Property

    Public ReadOnly Property CanReClaim() As Boolean
        Get
            Dim validation As FENRIZA.SharedRemoting.cValidation
            ' Validate is run only to read the message for the 'ProcessUnclaimedCheck' rule. Any
            ' non-empty message blocks the reclaim.
            validation = Me.Validate
            Dim message As String
            message = validation.Message("ProcessUnclaimedCheck")
            validation.Dispose()
            validation = Nothing
            Dim paymenttypes As cPaymentTypes = _GlobalClass.PaymentTypes
            Dim paymenttype As cPaymentType = paymenttypes.Where(Function(x) x.PaymentType.ToLower = "transfer").FirstOrDefault
            ' Reclaiming needs all of the following: a check account with a claim-funds fee, a
            ' printed check that is neither voided nor reconciled, no validation message, and a
            ' payment type named 'transfer' in any letter case. ReclaimFunds later uses that
            ' payment type for the reclaim payment.
            Return (Not Me.CheckAccount Is Nothing AndAlso Me.CheckAccount.ClaimFundsFeeID > 0 AndAlso Me.CheckNumber > 0 AndAlso Me.VoidDate = #12:00:00 AM# AndAlso message.Length = 0 AndAlso (Not paymenttype Is Nothing) AndAlso Me.ReconcileDate = #12:00:00 AM#)
        End Get
    End Property

    Public ReadOnly Property DateDifferenceBetweenCheckDateAndNowInYears() As Decimal
        Get
            If CheckDate = #12:00:00 AM# Then
                Return 0
            Else
                ' DateDiff with DateInterval.Year counts calendar-year boundaries, not elapsed
                ' years. A check dated in late December and read in early January therefore gives
                ' 1. Math.Abs makes the argument order irrelevant, and an unset CheckDate gives 0.
                Return Math.Abs(DateDiff(DateInterval.Year, _DB.GetCurrentDateTime(), CheckDate))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Status comes purely from fields. Unprinted (0) is PENDING. A printed check is CLEARED if it
    ''' has a reconcile date, MAILED if it has no void date, and otherwise REISSUED when a
    ''' replacement exists or VOID when not. Negative numbers give REISSUED, then COMBINED, then
    ''' VOID, in that priority. For example, number 1042 with VoidDate set and ReIssueCheckID 0 is
    ''' VOID. A reconciled check stays CLEARED even with VoidDate set.
    ''' </summary>
    Private Function GetStatus() As eCheckStatus
        If Me.CheckNumber = 0 Then
            Return eCheckStatus.PENDING
        ElseIf Me.CheckNumber > 0 Then
            If Me.ReconcileDate > #12:00:00 AM# Then
                Return eCheckStatus.CLEARED
            Else
                If Me.VoidDate = #12:00:00 AM# Then
                    Return eCheckStatus.MAILED
                Else
                    If Me.ReIssueCheckID > 0 Then
                        Return eCheckStatus.REISSUED
                    Else
                        Return eCheckStatus.VOID
                    End If
                End If
            End If
        ElseIf Me.CheckNumber < 0 Then
            If Me.ReIssueCheckID > 0 Then
                Return eCheckStatus.REISSUED
            ElseIf Me.CombineToCheckID > 0 Then
                Return eCheckStatus.COMBINED
            Else
                Return eCheckStatus.VOID
            End If
        End If
    End Function

#End Region

    Public Function CanPrint() As Boolean
        ' A status listed in neither Case falls through and returns the default False.
        Select Case Status
            Case eCheckStatus.PENDING, eCheckStatus.MAILED, eCheckStatus.CLEARED
                Return True
            Case eCheckStatus.NOTSET, eCheckStatus.VOID, eCheckStatus.REISSUED, eCheckStatus.COMBINED
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Fills one list by calling GetReclaimInfo on each detail's transaction, passing the check
    ''' account's fee ID. Details whose transaction cannot be obtained are skipped. CheckAccount
    ''' must not be Nothing here, which ReclaimFunds ensures through CanReClaim.
    ''' </summary>
    Private Function GetReclaimInfo() As List(Of cReclaimInfo)
        Dim retVal As New List(Of cReclaimInfo)
        Dim tx As cTransaction                      'Origination Transaction

        For Each ckd As cCheckDetail In Me.CheckDetails
            tx = ckd.GetTransaction

            If Not tx Is Nothing Then
                tx.GetReclaimInfo(Me.CheckAccount.FeeID, retVal)

                tx.Dispose()
                tx = Nothing
            End If
        Next

        Return retVal
    End Function

    ''' <summary>
    ''' Returns a message for the user instead of throwing. The message is the refusal text when
    ''' CanReClaim is False; otherwise it is the VoidCheck message followed by a confirmation line.
    ''' </summary>
    Public Function ReclaimFunds(edittransdate As Date, edittranspartyid As Integer) As String
        Dim sRet As String
        If Not Me.CanReClaim Then
            sRet = "This check cannot be reclaimed"
        Else
            ' The amount and fee are captured, and the reclaim info is read, before VoidCheck
            ' reverses the details' transactions and invalidates the details.
            Dim iAmount As Decimal = CheckAmount
            Dim iSourceFeeID As Integer = CheckAccount.FeeID
            Dim paymentType As cPaymentType = _GlobalClass.PaymentTypes.Where(Function(x) x.PaymentType.ToLower = "transfer").FirstOrDefault

            Dim lst As List(Of cReclaimInfo) = GetReclaimInfo()

            Dim sb As New System.Text.StringBuilder
            sb.AppendLine(Me.VoidCheck(edittransdate, edittranspartyid))

            ' The reclaim transaction takes the payee name and address from the check. It is saved
            ' once up front so it has an ID before details and payments are attached.
            Dim tx As New cTransaction(_DB, _GlobalClass)  'Reclaim Transaction
            tx.TransactionName = Me.CheckName
            tx.Address1 = Me.Address1
            tx.Address2 = Me.Address2
            tx.City = Me.City
            tx.State = Me.State
            tx.Zip = Me.Zip
            tx.eStatus = eTransactionStatus.NOTSET
            tx.PaymentLocation = ""
            tx.Comment = String.Format("Reclaim Transaction for checknumber {0}", Me.CheckNumber)
            tx.Save()

            For Each ri As cReclaimInfo In lst
                ' Adds one NORMAL fee line per reclaim entry, using the fee and amount gathered
                ' from the original transactions.
                tx.TransactionDetails.Add(tx.AddFeeDetail(_GlobalClass.Fees.Item(ri.FeeID), 1, ri.Amount, eEntryType.NORMAL, , 0, tx.Comment))
            Next

            tx.Save()
            Dim transactiondetailId As Integer = tx.TransactionDetails.FirstOrDefault.TransactionDetailID
            ' A single transfer payment covers the full check amount. It is saved before its ID is
            ' read, because the ID exists only after the save.
            tx.TransactionPayments.Add(tx.AddPayment(paymentType, iAmount, "", Nothing))
            tx.Save()

            Dim transactionpaymentId As Integer = tx.TransactionPayments.FirstOrDefault.TransactionPaymentID

            ' Ties every fee line added so far to that payment. The claim-funds line added next is
            ' not part of this assignment.
            tx.TransactionDetails.InnerList.ForEach(Sub(x) x.TransactionPaymentID = transactionpaymentId)

            ' Reverses the full check amount against the account's claim-funds fee. The
            ' transaction is then saved and posted.
            tx.TransactionDetails.Add(tx.AddFeeDetail(_GlobalClass.Fees.Item(Me.CheckAccount.ClaimFundsFeeID), 1, iAmount, eEntryType.REVERSE, , 0, tx.Comment))
            tx.Save()
            tx.Post()
            tx.Dispose()
            tx.Status = ""
            tx = Nothing

            sb.AppendLine("This money has been reclaimed.")
            sRet = sb.ToString
        End If
        Return sRet
    End Function

    ''' <summary>
    ''' Does nothing and returns an empty string when the check is already voided. Otherwise it
    ''' voids each detail's transaction first, then invalidates every detail, and finally stamps the
    ''' check itself with the void date and user.
    ''' </summary>
    Public Function VoidCheck(edittransdate As Date, edittranspartyid As Integer) As String
        Dim sb As New System.Text.StringBuilder
        If Me.VoidDate = #12:00:00 AM# Then
            Dim lBondID As Integer = Me.CheckDetails.Items(0).BondID
            Dim ckd As cCheckDetail = Nothing
            Dim cb As cCaseBond = Nothing
            Dim tx As cTransaction = Nothing
            ' Details are walked from last to first. Each linked transaction gets the void date
            ' and user. If it was already cashiered, each of its detail lines has its entries
            ' reversed, passing the transaction's latest GL detail date; an uncashiered
            ' transaction only has the void stamp saved.
            For i As Integer = Me.CheckDetails.Count - 1 To 0 Step -1
                ckd = Me.CheckDetails.Items(i)
                If ckd.TransactionID > 0 Then
                    tx = New cTransaction(_DB, _GlobalClass)
                    tx.Load(ckd.TransactionID)

                    tx.VoidDate = edittransdate
                    tx.VoidByUserID = edittranspartyid
                    If Not tx.CashierDate = #12:00:00 AM# Then
                        For Each txd As cTransactionDetail In tx.TransactionDetails
                            txd.ReverseEntries(edittransdate, edittranspartyid, tx.TransactionDetails.MaxGLDetailDate)
                        Next
                        tx.SaveTransaction(False)

                        If Not cb Is Nothing Then
                            If tx.TransactionDetails.Items(0).GLDetails.Count > 0 Then
                                cb.BondAmountAvailable += tx.TransactionDetails.Items(0).TotalFee
                                cb.BondAmountReleased -= tx.TransactionDetails.Items(0).TotalFee
                                cb.Save()
                            End If
                        End If
                    End If
                    tx.Save()
                    tx.Dispose()
                    tx = Nothing
                End If
            Next

            ' Each detail is invalidated with pbVoidTransaction True. InvalidateDetail therefore
            ' also loads its transaction, reverses it if cashiered or releases holding-account
            ' money if not, and recalculates the check total.
            For i As Integer = Me.CheckDetails.Count - 1 To 0 Step -1
                ckd = Me.CheckDetails.Items(i)
                Me.InvalidateDetail(ckd.CheckDetailID, True)
                ckd = Nothing
            Next

            Me.VoidDate = edittransdate
            Me.VoidByUserID = edittranspartyid
            Me.Save()
            ' The wording tells a printed check ('voided') apart from one that never received a
            ' number ('cancelled').
            If Me.CheckNumber > 0 Then
                sb.AppendLine(String.Format("Check # {0} has been voided.", Me.CheckNumber))
            Else
                sb.AppendLine(String.Format("CheckID {0} has been cancelled.", Me.CheckID))
            End If
            ' Lets open case objects that hold this check's bonds pick up the change.
            Me.NotifyBonds()
        End If
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Builds and saves a new pending check with this check's fields and details. With
    ''' newCheckAccount, the copy moves to that account and that account's fee is passed to the
    ''' transaction reissue; otherwise fee ID 0 is passed. No field of this check, such as
    ''' ReIssueCheckID, is set here.
    ''' </summary>
    Public Function Reissue(Optional newCheckAccount As cCheckAccount = Nothing) As cCheck
        Dim ck As New cCheck(_DB_, _GlobalClass)
        Dim ckd As cCheckDetail = Nothing
        Dim Txold As cTransaction = Nothing
        Dim cTxNew As cTransaction = Nothing
        Dim iFeeID As Integer = 0
        If Not newCheckAccount Is Nothing Then iFeeID = newCheckAccount.FeeID

        With ck
            MyBase.CopyTo(ck)
            If Not newCheckAccount Is Nothing Then .CheckAccountID = newCheckAccount.CheckAccountID
            ' Clears everything that would make the copy look printed, voided, reissued or
            ' approved, then saves it so it has a CheckID for its details.
            .CheckNumber = 0
            .CheckDate = #12:00:00 AM#
            .VoidByUserID = 0
            .VoidDate = #12:00:00 AM#
            .ReIssueCheckID = 0
            .PrintApproval = False
            .Save()

            For Each ckdOld As cCheckDetail In Me.CheckDetails
                ckd = ck.CheckDetails.CreateNew
                ckdOld.CopyTo(ckd)
                With ckd
                    .CheckID = ck.CheckID
                    .TransactionID = 0
                    .Valid = True

                    Txold = New cTransaction(_DB_, _GlobalClass)
                    Txold.Load(ckdOld.TransactionID)
                    ' Each copied detail gets a fresh transaction from ReIssueCheckTransaction on
                    ' the old detail's transaction, for the old invoice amount. TransactionID is
                    ' cleared first, so the copied value is never kept.
                    cTxNew = Txold.ReIssueCheckTransaction(iFeeID, ckdOld.InvoiceAmount)

                    .TransactionID = cTxNew.TransactionID
                    .Save()
                End With

                'If we are dealing w/ holding account checks, then we want to increment the in process check counter.
                'When they re-issue the checks they will use the new increased counter amount to take out their new checks 
                'from the holding account
                If ckd.CaseHoldingAccountID > 0 Then
                    ' Uses the old detail's holding account ID and invoice amount. This is the
                    ' reverse of the decrease InvalidateDetail makes for uncashiered details.
                    Dim cha As New cCaseHoldingAccount(_GlobalClass.Database, _GlobalClass)
                    cha.Load(ckdOld.CaseHoldingAccountID)
                    cha.AmountInPendingChecks += ckdOld.InvoiceAmount
                    cha.Save()
                    cha.Dispose()
                    cha = Nothing
                End If
            Next

            ' Recomputes the total from the copied details and saves. The check was already saved
            ' earlier, and Save is called once more after this.
            ck.SetCheckAmount()
        End With
        ck.Save()

        Return ck
    End Function

    ''' <summary>
    ''' Moves all of pCheck's details and approvals onto this check. Each detail is copied before
    ''' the original is invalidated, so the copy keeps the original's Valid value. The originals are
    ''' invalidated without reversing their transactions.
    ''' </summary>
    Public Sub CombineCheckIntoThisCheck(pCheck As cCheck)
        Dim ckd As cCheckDetail = Nothing
        For i As Integer = 0 To pCheck.CheckDetails.Count - 1
            ckd = Me.CheckDetails.CreateNew
            pCheck.CheckDetails.Items(i).CopyTo(ckd)
            ckd.CheckID = CheckID
            ' InvalidateDetail also recalculates pCheck. Once no valid detail remains on an
            ' unprinted pCheck, its total stays the same but the Valid setter marks it -1 and
            ' voided. Together with CombineToCheckID, this makes GetStatus report COMBINED.
            pCheck.InvalidateDetail(pCheck.CheckDetails.Items(i).CheckDetailID, False)
            ' The original detail's TransactionID is stored negated (1234 becomes -1234), so
            ' VoidCheck and PostCheck, which act only on TransactionID > 0, pass it over.
            pCheck.CheckDetails.Items(i).TransactionID = pCheck.CheckDetails.Items(i).TransactionID * -1
        Next
        pCheck.CombineToCheckID = Me.CheckID
        pCheck.CheckDetails.Save()
        pCheck.Save()
        ' The total is recomputed once all copies exist. SetCheckAmount saves the check before the
        ' details are saved with this CheckID.
        Me.SetCheckAmount()
        Me.CheckDetails.Save()
        Me.CombineCheckApprovalsIntoThisCheck(pCheck)
        Me.Save()
    End Sub

    Private Sub CombineCheckApprovalsIntoThisCheck(pCheck As cCheck)
        Dim ca As cCheckApproval = Nothing
        ' Re-points each of pCheck's approvals to this check and appends a note naming the source.
        ' For example, an approval commented 'AUTO-APPROVED' from check 12 becomes
        ' 'AUTO-APPROVED,COMBINED FROM CheckID=12, <name>, $1,250.00'. The amount is pCheck's
        ' total, which SetCheckAmount keeps equal to the sum of all its details, valid or not.
        For i As Integer = pCheck.CheckApprovals.Count - 1 To 0 Step -1
            Dim commentBuilder As New System.Text.StringBuilder
            ca = pCheck.CheckApprovals.Items(i)

            ca.CheckID = Me.CheckID
            If ca.Comment.Length > 0 Then
                commentBuilder.Append(ca.Comment & ",")
            End If

            commentBuilder.Append(String.Format("COMBINED FROM CheckID={0}, {1}, {2}", pCheck.CheckID, pCheck.CheckName, pCheck.CheckAmount.ToString("$#,##0.00")))
            ca.Comment = commentBuilder.ToString

            ca.Save()
        Next
    End Sub

    ''' <summary>
    ''' Compares the two display strings from StatusWithPrintApproval, so 'PENDING &lt;level&gt;'
    ''' and 'APPROVED' do not match. Both reads may save auto-approvals. The message is filled only
    ''' on a mismatch and describes pCheck as the differing check.
    ''' </summary>
    Public Function IsMatchApprovalStatus(pCheck As cCheck, ByRef message As String) As Boolean
        Dim approvalstatus = Me.StatusWithPrintApproval
        Dim pApprovalStatus = pCheck.StatusWithPrintApproval
        message = String.Empty

        If Not approvalstatus = pApprovalStatus Then
            message = String.Format("Check created on {0} ({1} / {2} / {3}) with {4} status does not match master check {5} status.",
                                             pCheck.CreateDate.ToShortDateString,
                                             pCheck.CheckName,
                                             pCheck.DisplayAddress,
                                             Format(pCheck.CheckAmount, "#####0.00"),
                                             pApprovalStatus,
                                             approvalstatus)
        End If

        Return approvalstatus.Equals(pApprovalStatus)
    End Function

    Public Function IsCombinable(ByRef message As String) As Boolean
        ' The last approval status comes from a database function. Any status containing 'reject'
        ' or 'hold', in any letter case, blocks combining, and the message says which one applied.
        Dim approvalstatus = LoadLastCheckApprovalStatus.ToLower
        message = String.Empty
        If approvalstatus.Contains("reject") OrElse approvalstatus.Contains("hold") Then
            message = String.Format("Check created on {0} ({1} / {2} / {3}) was {4}.",
                                     Me.CreateDate.ToShortDateString,
                                     Me.CheckName,
                                     Me.DisplayAddress,
                                     Format(Me.CheckAmount, "#####0.00"),
                                     If(approvalstatus.Contains("reject"), "rejected", "put on-hold"))
        End If

        Return String.IsNullOrEmpty(message)
    End Function

    Public Function IsSplitable(ByRef message As String) As Boolean
        Dim approvalstatus As String = LoadLastCheckApprovalStatus.ToLower
        message = String.Empty

        ' Applies the same reject and hold test as IsCombinable. It then requires money on the
        ' check, no void date and no printed number, checked in that order so only the first
        ' failing reason is reported.
        If approvalstatus.Contains("reject") OrElse approvalstatus.Contains("hold") Then
            message = String.Format("Check created on {0} ({1} / {2} / {3}) was {4}.",
                                     Me.CreateDate.ToShortDateString,
                                     Me.CheckName,
                                     Me.DisplayAddress,
                                     Format(Me.CheckAmount, "#####0.00"),
                                     If(approvalstatus.Contains("reject"), "rejected", "put on-hold"))
        End If

        If message.Length = 0 Then
            If Me.CheckAmount = 0 Then
                message = "This check (ID= " & Me.ID.ToString & ") has no money to split!"
            ElseIf Me.VoidDate > #12:00:00 AM# Then
                message = "This check (ID= " & Me.ID.ToString & ") is void!"
            ElseIf Me.CheckNumber > 0 Then
                message = "This check (ID= " & Me.ID.ToString & ") is already printed!"
            End If
        End If

        Return String.IsNullOrEmpty(message)
    End Function

    ''' <summary>
    ''' Finds an unprinted check (CheckNumber null or 0) with a detail whose description is exactly
    ''' 'Refund of BondNumber ' followed by the given number, and loads the first row the query
    ''' returns. The return value is whatever Load reports for that command.
    ''' </summary>
    Public Function LoadByBondNumber(psBondNumber As String) As Integer
        Try
            Dim sql As New StringBuilder
            sql.Append("SELECT TOP 1 * FROM tblCheck c  WITH (NOLOCK) ")
            sql.Append("INNER JOIN tblCheckDetail cd WITH (NOLOCK) ON cd.CheckID = c.CheckID ")
            sql.Append("WHERE cd.Description = @description AND ")
            sql.Append("ISNULL(c.CheckNumber,0) = 0")
            Dim cm As Common.DbCommand = _DB.GetCommand(sql.ToString)
            cm.Parameters.Add(_DB.Param("description", "Refund of BondNumber " & psBondNumber))
            Dim iRet As Integer = Load(cm)
            cm.Dispose()
            Return iRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CheckAmount is the sum of every detail's NetAmount, valid or not; the valid total only
    ''' decides voiding. Details of 100 (valid) and 50 (invalid) give CheckAmount 150 and no state
    ''' change. If both were invalid, or there were no details, the Valid setter runs and a void
    ''' date and user are stamped if none was set.
    ''' </summary>
    Public Sub SetCheckAmount()
        Dim totalCheckAmount As Decimal = 0
        Dim validCheckAmount As Decimal = 0
        For Each d As cCheckDetail In CheckDetails
            If d.Valid Then
                validCheckAmount = validCheckAmount + d.NetAmount
            End If
            totalCheckAmount = totalCheckAmount + d.NetAmount
        Next

        Me.CheckAmount = totalCheckAmount

        If validCheckAmount = 0 Then
            Me.Valid = False
            If Me.VoidDate = #12:00:00 AM# Then
                Me.VoidDate = _DB.GetCurrentDateTime
                Me.VoidByUserID = _DB.CurrentUser.PartyID
            End If
        End If
        Me.Save()
    End Sub

    ''' <summary>
    ''' Marks one detail invalid by its ID; with pbVoidTransaction, it also undoes the money side.
    ''' Afterwards the check total is recomputed and open cases are notified, even when no detail
    ''' matched.
    ''' </summary>
    Public Sub InvalidateDetail(pCheckDetailID As Integer, pbVoidTransaction As Boolean)
        For Each ckd As cCheckDetail In CheckDetails
            If ckd.CheckDetailID = pCheckDetailID Then
                ckd.Valid = False

                If pbVoidTransaction Then
                    'Void the transaction here because workflow is as follows: A check with a transaction is valid(obviously) then CheckDetail.Valid = 0 (only done in InvalidateDetail()) then
                    'Void the transaction, currently the Void button is only enabled on ckdLoggedv.Valid = 0 so this should mimic the workflow.
                    Dim tx As New cTransaction(_DB_, _GlobalClass)
                    tx.Load(ckd.TransactionID)

                    ' While the accounting date is still open, the reversal is dated one second
                    ' after the cashier time, so a transaction cashiered at 10:15:00 reverses at
                    ' 10:15:01. Once that date is closed, the current time is used.
                    Dim dReversalDate As DateTime = _DB.GetCurrentDateTime()
                    If Not tx.AccountingDateIsClosed Then
                        dReversalDate = DateAdd(DateInterval.Second, 1, tx.CashierDate)
                    End If

                    ' An uncashiered transaction is not reversed. Instead, for a holding-account
                    ' detail, AmountInPendingChecks is lowered by the invoice amount, the opposite
                    ' of the increase Reissue makes.
                    If Not tx.CashierDate = #12:00:00 AM# Then
                        Call tx.ReverseTransaction(dReversalDate, _DB.CurrentUser.PartyID)
                        tx.SaveTransaction(False)
                        tx.Dispose()
                    Else

                        'add back committed amount back to Available balance by reducing amount of used in the Account.
                        If ckd.CaseHoldingAccountID > 0 Then
                            Dim cha As New cCaseHoldingAccount(_GlobalClass.Database, _GlobalClass)
                            cha.Load(ckd.CaseHoldingAccountID)
                            cha.AmountInPendingChecks -= ckd.InvoiceAmount
                            cha.Save()
                            cha.Dispose()
                            cha = Nothing
                        End If
                    End If

                    '-> Here we need to make sure that the Valid transaction detail associated w/ this invalid check detail (actually this transaction amount should be held in hold state) is again set to DoNotModify = False
                    '-> so user can again reissue the check by selecting transaction by single click in the Fee and Payment popup

                    If Not ckd.OriginatingTransactionID <= 0 Then
                        'First load the payment source transaction
                        Using ptpytx As New cTransaction(Business.CourtDataLayer.DataBaseShared, Business.CourtDataLayer.GlobalsShared)
                            ' For each line of this detail's transaction, the first REVERSE line
                            ' of the originating transaction with the same fee and total is
                            ' unlocked by clearing DoNotModify. This undoes the lock PostCheck set
                            ' when the check was posted.
                            ptpytx.Load(ckd.OriginatingTransactionID)

                            For Each ptRevtxd As cTransactionDetail In tx.TransactionDetails              'reversal transaction detail
                                For Each ptpytxd As cTransactionDetail In ptpytx.TransactionDetails    'check account transaction detail
                                    If ptpytxd.eEntryType = eEntryType.REVERSE Then
                                        If ptRevtxd.FeeID = ptpytxd.FeeID AndAlso ptRevtxd.TotalFee = ptpytxd.TotalFee Then
                                            ptpytxd.DoNotModify = False
                                            Exit For
                                        End If
                                    End If
                                Next
                            Next
                            ptpytx.TransactionDetails.Save()
                        End Using
                    End If
                End If

                ' GL details are refreshed and the detail saved whether or not a transaction was
                ' voided.
                ckd.UpdateGlDetails()
                ckd.Save()
            End If
        Next

        Me.SetCheckAmount()
        Me.NotifyCases()
        Me.Save()
    End Sub

    ''' <summary>
    ''' Returns one row per detail of this check, with case number, bond number, docket text and
    ''' attorney file number joined in. The outer joins keep details that have no case, bond or
    ''' foreclosure record, leaving those columns null.
    ''' </summary>
    Public Function LoadDetailsForCheck() As DataTable
        Dim sql As New StringBuilder
        Dim ds As DataSet = Nothing
        With sql
            .Append("select c.CaseNumber, cb.BondNumber, cd.InvoiceNumber, cd.NetAmount, cd.Description, cd.PermanentVendorID,")
            .Append("(SELECT DocketText FROM tblCaseDocket WITH(NOLOCK) WHERE CaseDocketID = cd.CaseDocketID) AS [CaseDocket], ")
            .Append("cd.CaseDocketID, cf.AttorneyFileNumber ")
            .Append("from tblCheckDetail cd with(nolock) ")
            .Append("left outer join tblCase c with(nolock) on c.caseid = cd.CaseId ")
            .Append("left outer join tblCaseBond cb with(nolock) on cd.BondId = cb.casebondid ")
            .Append("left outer join tblCaseForeclosure cf with(nolock) on c.CaseID = cf.CaseID ")
            .Append("where cd.CheckID = @checkId")
        End With
        Using com As System.Data.Common.DbCommand = _DB.GetCommand(sql.ToString)
            com.Parameters.Add(_DB.Param("checkId", CheckID))
            ds = _DB.ExecuteDataSet(com)
        End Using

        Return ds.Tables(0)
    End Function


    ''' <summary>
    ''' get the next approval level defined in cCheck Account Approval Level 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadNextCheckAccountApprovalLevel() As cCheckAccountApprovalLevel
        ' A database function decides which account approval level comes next for this check, and
        ' the result is loaded as a level object. Callers treat a returned level whose ID is not
        ' positive as meaning no level is outstanding.
        Dim sql As New StringBuilder
        Dim cCheckAccountApprovalLevelID As Integer

        With sql
            .Append("select [dbo].[fnGetCheckNextApprovalLevel](@checkid)")
        End With
        cCheckAccountApprovalLevelID = 0
        Using com As System.Data.Common.DbCommand = _DB.GetCommand(sql.ToString)
            com.Parameters.Add(_DB.Param("checkid", CheckID))
            cCheckAccountApprovalLevelID = CIntFromObj(_DB.ExecuteScalar(com))
        End Using

        Dim requiredcheckaccountapprovallevel As New cCheckAccountApprovalLevel(_DB, _GlobalClass)
        requiredcheckaccountapprovallevel.Load(cCheckAccountApprovalLevelID)
        Return requiredcheckaccountapprovallevel
    End Function

    ''' <summary>
    ''' returns the current status of the check
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadLastCheckApprovalStatus() As String
        Dim sql As New StringBuilder
        Dim approvalStatus As String
        With sql
            .Append("SELECT [dbo].[fnGetCheckLastApprovalStatus](@checkid)")
        End With
        approvalStatus = ""
        Using com As System.Data.Common.DbCommand = _DB.GetCommand(sql.ToString)
            com.Parameters.Add(_DB.Param("checkid", Me.CheckID))
            ' The scalar result is returned as text. IsCombinable and IsSplitable lower-case it
            ' before testing it.
            approvalStatus = _DB.ExecuteScalar(com).ToString
        End Using

        Return approvalStatus
    End Function

    Public Function LoadRequiredCheckAccountApprovalLevels(Optional ASC_DESC_ORDER As String = "ASC") As cCheckAccountApprovalLevels

        ' Only ASC or DESC, in any case, pass through; anything else becomes ASC. As a result,
        ' only those two words ever reach the sort expression.
        If Not ASC_DESC_ORDER.ToUpper.Equals("ASC") And Not ASC_DESC_ORDER.ToUpper.Equals("DESC") Then
            ASC_DESC_ORDER = "ASC"
        End If
        '-> Return the rows from tblCheckAccountApprovalLevels for which no entry is inserted into tblCheckApproval through Inquiry
        Dim requiredcheckaccountapprovallevels As New cCheckAccountApprovalLevels(_DB, _GlobalClass)
        Dim query As String = "SELECT * FROM [dbo].[fnGetCheckPrintApprovalLevels](@checkid)"
        Dim cm As DbCommand = _DB.GetCommand(query)
        cm.Parameters.Add(Me._DB.Param("checkId", Me.CheckID))
        Call requiredcheckaccountapprovallevels.Load(cm)
        ' After loading, the levels are ordered by ApprovalRank in the chosen direction.
        Call requiredcheckaccountapprovallevels.Sort("ApprovalRank" & " " & ASC_DESC_ORDER)
        cm.Dispose()

        Return requiredcheckaccountapprovallevels
    End Function
    ''' <summary>
    ''' Lists each approval record for this check, newest first, with its stage text and the login
    ''' of the user who created it. readytoprint is 'Y' only on ACCEPT rows, and only when no
    ''' further approval level remains. The join on check account drops rows for levels that belong
    ''' to another account.
    ''' </summary>
    Public Function LoadPrintApprovalHistory() As DataTable
        Dim sql As New StringBuilder
        Dim ds As DataSet
        With sql
            .Append("SELECT ca.createdate        AS [Date], al.approvalleveltext AS stage, p.userlogin          AS [User], ca.status, CASE     WHEN ca.Status <> 'ACCEPT'         THEN 'N' ELSE         CASE WHEN [dbo].fnGetCheckNextApprovalLevel(@checkId) = 0 THEN 'Y' ELSE 'N' END END AS readytoprint,      ca.COMMENT FROM   tblcheck c WITH(nolock)        INNER JOIN tblcheckapproval ca WITH(nolock)          ON c.checkid = ca.checkid        INNER JOIN tblcheckaccountapprovallevel caal WITH(nolock)          ON ca.checkaccountapprovallevelid = caal.checkaccountapprovallevelid        INNER JOIN tblapprovallevel al WITH(nolock)          ON caal.approvallevelid = al.approvallevelid        LEFT OUTER JOIN tblparty p WITH(nolock)          ON ca.createbyuserid = p.partyid             WHERE(ca.checkid = @checkId)        AND caal.checkaccountid = c.checkaccountid ORDER BY [Date] DESC")
        End With
        Using com As System.Data.Common.DbCommand = _DB.GetCommand(sql.ToString)
            com.Parameters.Add(_DB.Param("checkId", CheckID))
            ds = _DB.ExecuteDataSet(com)
        End Using

        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Invalidates every detail tied to the given case bond and reverses its transaction. The
    ''' return value is the sum of those details' NetAmount, not the check total afterwards. For
    ''' example, details of 200 and 75 on the bond and 50 on another bond return 275.
    ''' </summary>
    Public Function InvalidateCheckDetailsAndReverseTransactionsIfNecessary(piCasebondID As Integer) As Decimal
        Dim liNewCheckAmount As Decimal = 0
        Dim ptTX As cTransaction = Nothing

        For Each ptCkD As cCheckDetail In Me.CheckDetails
            If ptCkD.BondID = piCasebondID Then
                liNewCheckAmount += ptCkD.NetAmount
                ptCkD.Valid = False
                'to invalidate the detail transaction in case of Bond Deposit or court cost Payment
                ptTX = New cTransaction(_DB_, _GlobalClass)
                ptTX.Load(ptCkD.TransactionID)

                ' Uses the same dating rule as InvalidateDetail, but here the reversal runs
                ' without first checking whether the transaction was cashiered.
                Dim dReversalDate As DateTime = _DB.GetCurrentDateTime()
                If Not ptTX.AccountingDateIsClosed Then
                    dReversalDate = DateAdd(DateInterval.Second, 1, ptTX.CashierDate)
                End If

                Call ptTX.ReverseTransaction(dReversalDate, _DB.CurrentUser.PartyID)
                ptTX.SaveTransaction(False)

                ' If the reversal left the transaction deleted, the detail drops its link by
                ' setting TransactionID to 0.
                If ptTX.IsDeleted Then
                    ptCkD.TransactionID = 0
                End If

                '-> Here we need to make sure that the Valid transaction detail associated w/ this invalid check detail (actually this transaction amount should be held in hold state) is again set to DoNotModify = False
                '-> so user can again reissue the check by selecting transaction by single click in the Fee and Payment popup

                If Not ptCkD.OriginatingTransactionID <= 0 Then
                    'First load the payment source transaction
                    Using ptpytx As New cTransaction(Business.CourtDataLayer.DataBaseShared, Business.CourtDataLayer.GlobalsShared)
                        ' Unlocks the matching REVERSE lines of the originating transaction in the
                        ' same way InvalidateDetail does.
                        ptpytx.Load(ptCkD.OriginatingTransactionID)

                        For Each ptRevtxd As cTransactionDetail In ptTX.TransactionDetails            'reversal transaction detail
                            For Each ptpytxd As cTransactionDetail In ptpytx.TransactionDetails    'check account transaction detail
                                If ptpytxd.eEntryType = eEntryType.REVERSE Then
                                    If ptRevtxd.FeeID = ptpytxd.FeeID AndAlso ptRevtxd.TotalFee = ptpytxd.TotalFee Then
                                        ptpytxd.DoNotModify = False
                                        Exit For
                                    End If
                                End If
                            Next
                        Next
                        ptpytx.TransactionDetails.Save()
                    End Using
                End If

                ptCkD.UpdateGlDetails()
                ptTX.Save()
                ptTX.Dispose()
                ptCkD.Save()
            End If
        Next

        ' Recomputing after the loop voids the whole check when no valid detail remains.
        Me.SetCheckAmount()

        Return liNewCheckAmount
    End Function

    ''' <summary>
    ''' Only assigns fields; the check is not saved here.
    ''' </summary>
    Private Sub CreateCheck(piCheckAccountID As Integer, pPartyName As String,
                            pAddress1 As String, pAddress2 As String,
                            pCity As String, pState As String, pZip As String)
        Me.CheckName = pPartyName
        Me.Address1 = pAddress1
        Me.Address2 = pAddress2
        Me.City = pCity
        Me.State = pState
        Me.Zip = pZip
        Me.CheckAccountID = piCheckAccountID
    End Sub

    ''' <summary>
    ''' Creates a detail entry gets a new transaction ID from the database, hiding from the programmer
    ''' </summary>
    ''' <param name="pCaseId">Case detail refers to</param>
    ''' <param name="pBondId">Bond detail refers to</param>
    ''' <param name="pAmount">Amount for detail entry</param>
    ''' <param name="pDescription">Description for the detail entry</param>
    ''' <remarks>Added a transaction ID as possible refund came from a transaction
    ''' </remarks>
    Public Sub AddDetail(pCaseId As Integer, pBondId As Integer, pRestitutionDetailID As Integer, pAmount As Decimal, pDescription As String, pTransactionId As Integer, Optional pOriginatingTransactionID As Integer = 0, Optional tCaseDocketID As Integer = 0, Optional RefundReason As String = "")
        ' Both amounts start equal to pAmount. CheckAmount is raised directly here, not through
        ' SetCheckAmount.
        Dim ckd As New cCheckDetail(_DB_, _GlobalClass)
        With ckd
            .CaseID = pCaseId
            .BondID = pBondId
            .RestitutionDetailID = pRestitutionDetailID
            .PONumber = String.Empty
            .InvoiceAmount = pAmount
            .NetAmount = pAmount
            .Description = pDescription
            .TransactionID = pTransactionId
            .RefundReason = RefundReason
            .OriginatingTransactionID = pOriginatingTransactionID
            .Valid = True
            .CaseDocketID = tCaseDocketID
            Me.CheckAmount = Me.CheckAmount + pAmount
        End With

        Me.CheckDetails.Add(ckd)
        ' The check is saved before the details so a new check gets its CheckID. That ID is then
        ' stamped on every detail in the collection before the collection is saved.
        Me.Save()

        For Each ckDet As cCheckDetail In Me.CheckDetails
            ckDet.CheckID = Me.CheckID
        Next
        Me.CheckDetails.Save()
    End Sub

    ''' <summary>
    ''' Creates a detail entry, gets a new transaction ID from the database, hiding from the programmer
    ''' </summary>
    ''' <param name="pCaseId">Case detail refers to</param>
    ''' <param name="pAmount">Amount for detail entry</param>
    ''' <param name="pDescription">Description for the detail entry</param>
    ''' <remarks></remarks>
    Public Sub AddDetailForRestitution(pCaseId As Integer, pRestitutionDetailID As Integer, pAmount As Decimal, pDescription As String, pRestDetail As cRestitutionDetail, Optional pOriginatingTransactionID As Integer = 0)
        ' Unlike AddDetail, this builds the transaction here as a pending-check reversal for the
        ' restitution instead of taking one as a parameter.
        Dim ckd As New cCheckDetail(_GlobalClass.Database, _GlobalClass)
        With ckd
            .CaseID = pCaseId
            .BondID = 0
            .RestitutionDetailID = pRestitutionDetailID
            .PONumber = String.Empty
            .InvoiceAmount = pAmount
            .NetAmount = pAmount
            .Description = pDescription
            .TransactionID = Me.CreateTransaction(pCaseId, pRestitutionDetailID, pAmount, pDescription, pRestDetail)
            .OriginatingTransactionID = pOriginatingTransactionID
            .Valid = True
            Me.CheckAmount = Me.CheckAmount + pAmount
        End With

        Me.CheckDetails.Add(ckd)
        Me.Save()

        ' When the money came from an earlier transaction, a cCheckDetailImage row links the new
        ' detail to that transaction's record in tblTransaction.
        If pOriginatingTransactionID > 0 Then
            Using CdImage As New cCheckDetailImage(Me._DB, Me._GlobalClass)
                CdImage.SourceTableName = "tblTransaction"
                CdImage.SourceTableID = pOriginatingTransactionID
                CdImage.CheckDetailID = ckd.CheckDetailID
                CdImage.Save()
            End Using
        End If

        For Each ckDet As cCheckDetail In Me.CheckDetails
            ckDet.CheckID = Me.CheckID
        Next
        Me.CheckDetails.Save()
    End Sub

    ''' <summary>
    '''  Creates a new transaction hiding from the programmer the database ID of the new transaction
    ''' </summary>
    ''' <param name="pCaseId">Case to which restitution is being paid</param>
    ''' <param name="pRestitutionDetailID">Restitution detail the restitution pays on</param>
    ''' <param name="pAmount">Amout of each detail being refunded</param>
    ''' <param name="pDescription">Description for transaction</param>
    ''' <param name="prestdetail">Restitution detail object</param>
    ''' <returns>Newly created transactions ID</returns>
    ''' <remarks></remarks>
    Private Function CreateTransaction(pCaseId As Integer, pRestitutionDetailID As Integer, pAmount As Decimal, pDescription As String, prestdetail As cRestitutionDetail) As Integer
        ' Builds one REVERSE fee line on the check account's fee for pAmount, copies the victim's
        ' party details as payee, and saves with status PENDINGCHECK. The check account must be
        ' present in the cached CheckAccounts for the fee lookup. The ID is read before the
        ' transaction is disposed.
        Dim iID As Integer = 0

        Using ptTx As New cTransaction(_GlobalClass.Database, _GlobalClass)
            With ptTx
                .AddFeeDetail(_GlobalClass.Fees(_GlobalClass.CheckAccounts(Me.CheckAccountID).FeeID), 1, pAmount, eEntryType.REVERSE, prestdetail.ToBaseItem, "")
                .ImportPartyInfo(prestdetail.Victim)
                .SaveTransaction(False, eTransactionStatus.PENDINGCHECK)
                iID = .ID
            End With
        End Using

        Return iID
    End Function

    ''' <summary>
    ''' If the check objects are loaded multiple times as objects then the create check ID is not updated in them, so the subsequent objects alway throw and exception for trying to add
    ''' a duplicate detail since the create check id does not match the create check id entered into them as you walk the collection.
    ''' </summary>
    ''' <param name="pcCheckDetail">Check detail to be updated</param>
    ''' <remarks></remarks>
    Public Sub AddDetail(pcCheckDetail As cCheckDetail)
        ' Stamps this check's ID and the current user and time on both the create and modify
        ' fields, then adds the detail to the collection. Nothing is saved here.
        With pcCheckDetail
            .CheckID = Me.CheckID
            .CreateByUserID = _GlobalClass.Database.CurrentUser.PartyID
            .CreateDate = _GlobalClass.Database.GetCurrentDateTime
            .ModifyByUserID = _GlobalClass.Database.CurrentUser.PartyID
            .ModifyDate = _GlobalClass.Database.GetCurrentDateTime
        End With

        Me.CheckDetails.Add(pcCheckDetail)
    End Sub

    ''' <summary>
    ''' For each detail on a bond whose case is open in the global OpenCases, raises a 'CheckNumber'
    ''' property change on that case's bond object. Cases that are not open are skipped.
    ''' </summary>
    Public Sub NotifyBonds()
        Dim ckd As cCheckDetail
        Dim pe As PropertyChangedEventArgs = Nothing
        For Each ckd In Me.CheckDetails
            If ckd.BondID > 0 Then
                Dim lCaseID As Integer = cCaseBond.CaseIDFromCaseBondID(ckd.BondID)

                If _GlobalClass.OpenCases.Contains(lCaseID) Then
                    pe = New PropertyChangedEventArgs("CheckNumber")
                    CType(_GlobalClass.OpenCases.Item(lCaseID), cGlobal.OpenCaseInfo).CaseObject.CaseBonds.Item(ckd.BondID).RaiseThePropertyChangedEvent(Me, pe)
                End If
            End If
        Next
    End Sub

    Public Sub NotifyCases()
        Dim ckd As cCheckDetail
        Dim pe As PropertyChangedEventArgs = Nothing
        For Each ckd In Me.CheckDetails
            ' Only details that draw on a case holding account raise a 'CaseHoldingAccounts'
            ' change on the open case. This matches the holding-account balance changes that
            ' InvalidateDetail and Reissue make.
            If ckd.CaseID > 0 AndAlso ckd.CaseHoldingAccountID > 0 Then
                If _GlobalClass.OpenCases.Contains(ckd.CaseID) Then
                    pe = New PropertyChangedEventArgs("CaseHoldingAccounts")
                    CType(_GlobalClass.OpenCases.Item(ckd.CaseID), cGlobal.OpenCaseInfo).CaseObject.RaiseThePropertyChangedEvent(Me, pe)
                End If
            End If
        Next
    End Sub

#Region "IMAGEPARENT interface implementation"

    Public ReadOnly Property ClassGetTableName As String Implements IImageClass.ClassGetTableName
        Get
            Return MyBase.GetTableName
        End Get
    End Property

    Public ReadOnly Property ClassID As Integer Implements IImageClass.ClassID
        Get
            Return Me.ID
        End Get
    End Property

    ''' <summary>
    ''' The count comes from the document list on every read; the setter discards its value.
    ''' </summary>
    Public Property DocumentCount As Integer Implements IImageClass.DocumentCount
        Get
            Return Me.Documents.Count
        End Get
        Set(value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Cache for Documents. It is Nothing until the first read, and again after ReloadDocuments.
    ''' </summary>
    Private _Documents As cDocuments = Nothing
    Public ReadOnly Property Documents(Optional piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
        Get
            ' Loaded once per cache. piDocumentSequence affects only that first load; later reads
            ' return the cached list whatever sequence is passed.
            If _Documents Is Nothing Then
                _Documents = New cDocuments(_DB_, _GlobalClass)
                _Documents.LoadBySourceTableIDSourceTableName(Me.ID, Me.GetTableName, piDocumentSequence)
                _Documents.ParentItem = Me
                Me.InitChildClass(_Documents)
                For Each ptDoc As cDocument In _Documents
                    ' Removing each handler before adding it keeps it attached once per document,
                    ' so each event is forwarded once.
                    RemoveHandler ptDoc.DeletingImage, AddressOf HandleDeletedImage
                    AddHandler ptDoc.DeletingImage, AddressOf HandleDeletedImage
                    RemoveHandler ptDoc.StoppedImageSave, AddressOf HandleStopImageSaved
                    AddHandler ptDoc.StoppedImageSave, AddressOf HandleStopImageSaved
                Next
                Me.DocumentCount = _Documents.Count
            End If
            Return _Documents
        End Get
    End Property

    Public ReadOnly Property ImageType() As eImageType Implements IImageClass.ImageType
        Get
            If Me.Documents.Count > 0 Then
                ' Only the first document's extension decides the type. Any other extension, or an
                ' empty list, gives None.
                Select Case Me.Documents.InnerList(0).DocumentExtension.ToLower
                    Case ""
                        Return eImageType.None
                    Case "tif"
                        Return eImageType.TIF
                    Case "pdf"
                        Return eImageType.PDF
                    Case Else
                End Select
            End If
            Return eImageType.None
        End Get
    End Property

    Public Overrides Function Load(piID As Integer) As Integer Implements IImageClass.Load
        Return MyBase.Load(piID)
    End Function

    Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
        ' Disposes and drops the cache, so the next Documents read reloads from the database.
        If _Documents IsNot Nothing Then
            _Documents.Dispose()
            _Documents = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Events raised by the documents are re-raised from this check through the handlers attached
    ''' in Documents, so listeners on the check receive them.
    ''' </summary>
    Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave
    Private Event ImageDeleted As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage

    Private Sub HandleDeletedImage(sender As Object, e As DeletingImageEventArgs)
        RaiseEvent ImageDeleted(sender, e)
    End Sub

    Private Sub HandleStopImageSaved(sender As Object, e As EventArgs)
        RaiseEvent StoppedImageSave(sender, e)
    End Sub


    Public ReadOnly Property ImageParent As SharedRemoting.FENRIZABaseClassItem Implements IImageParent.ImageParent
        Get
            ' This check reports no image parent of its own.
            Return Nothing
        End Get
    End Property

    Public Overrides ReadOnly Property MultiCaseAutoDocket As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overrides Property AutoDocketCaseIDs As List(Of Integer)
        Get
            ' Rebuilds the base list on every read. Bond details add the bond's case, restitution
            ' details add every responsible case of the restitution, and other details add their
            ' CaseID. The bond and restitution branches skip zero and IDs already present; the
            ' plain CaseID branch skips only zero.
            MyBase.AutoDocketCaseIDs.Clear()
            Dim liCaseID As Integer = 0

            Dim ptRestitution As cRestitution
            For Each cDet As cCheckDetail In Me.CheckDetails
                If cDet.BondID > 0 Then
                    liCaseID = cCaseBond.CaseIDFromCaseBondID(cDet.BondID)
                    If liCaseID > 0 AndAlso Not MyBase.AutoDocketCaseIDs.Contains(liCaseID) Then
                        MyBase.AutoDocketCaseIDs.Add(cCaseBond.CaseIDFromCaseBondID(cDet.BondID))
                    End If
                ElseIf cDet.RestitutionDetailID > 0 Then
                    ptRestitution = New cRestitution(_DB_, _GlobalClass)
                    Dim liRestitutionID As Integer = cRestitutionDetail.RestitutionIDByRestitutionDetailID(cDet.RestitutionDetailID)
                    If liRestitutionID > 0 Then
                        ptRestitution.Load(liRestitutionID)
                        For Each li As Integer In ptRestitution.ResponsibleCases
                            If li > 0 AndAlso Not MyBase.AutoDocketCaseIDs.Contains(li) Then
                                MyBase.AutoDocketCaseIDs.Add(li)
                            End If
                        Next
                    End If
                Else
                    If cDet.CaseID > 0 Then
                        MyBase.AutoDocketCaseIDs.Add(cDet.CaseID)
                    End If
                End If
            Next

            Return MyBase.AutoDocketCaseIDs
        End Get
        Set(value As List(Of Integer))
            MyBase.AutoDocketCaseIDs = value
        End Set
    End Property


    Public Sub CreateCheckImageASync()
        ' Without a check account there is no report ID to render from, so nothing is queued.
        If Me.CheckAccount Is Nothing Then Exit Sub
        _GlobalClass.CreateCheckImageAsync(Me)
    End Sub

    ''' <summary>
    ''' Renders the check account's report for this check, exports it to PDF, converts that to TIFF
    ''' files, and stores each file as a document of this check. Failures are logged rather than
    ''' thrown, and the PDF stream is disposed in the Finally block.
    ''' </summary>
    Public Sub CreateCheckImage()
        Dim ptStream As System.IO.Stream = Nothing

        Try
            Dim liReportID As Integer = _GlobalClass.CheckAccounts.GetByID(Me.CheckAccountID).ReportID
            Dim ptQuery As cQuery = _GlobalClass.Queries.GetByID(liReportID)
            ' The query's fields are filled from this check's values before it runs.
            ptQuery.LoadQueryFieldsFromItem(Me.ToBaseItem)

            Using ds As DataSet = ptQuery.RunQuery()
                Dim lsWorkFilesLoc As New List(Of String)
                Dim sError As String = String.Empty
                If Not ptQuery Is Nothing Then
                    Using rpt As New ReportDocument
                        ' The report file name is the default report path, then the query key,
                        ' then '.rpt'.
                        rpt.Load(String.Concat(_GlobalClass.Settings.DefaultReportPath, ptQuery.QueryKey, ".rpt"))
                        rpt.SetDataSource(ds.Tables(0))
                        rpt.Refresh()
                        ptStream = rpt.ExportToStream(ExportFormatType.PortableDocFormat)

                        ' Conversion reports problems through sError instead of throwing. On
                        ' error, no documents are added and the message is logged.
                        lsWorkFilesLoc = _GlobalClass.ConvertPDFToTiff(ptStream, sError)
                        If sError.Length = 0 Then
                            For Each sFileName As String In lsWorkFilesLoc
                                Dim byteArray As Byte() = System.IO.File.ReadAllBytes(sFileName)
                                Using stream As New System.IO.MemoryStream(byteArray)
                                    ' Each temporary TIFF is read fully into memory, passed
                                    ' through TiffUtilities with the RetainReceivedImageFormat
                                    ' setting, and added with sequence 1, then deleted. A failed
                                    ' delete is ignored, so the remaining files are still
                                    ' processed.
                                    Me.Documents.AddTiffDocument(TiffUtilities.SaveSourceStreamAsStreamWithCompression_AsyncSafe(stream, _GlobalClass.Settings.RetainReceivedImageFormat), 1)
                                End Using
                                Array.Resize(byteArray, 0)
                                byteArray = Nothing
                                Try
                                    System.IO.File.Delete(sFileName)
                                Catch
                                End Try
                            Next
                        Else            'there is an error during ConvertPDToTiff function so we log the error
                            _GlobalClass.LogMessage(String.Concat("ConvertPdfToTiff: ", sError), Nothing, TraceEventType.Error)
                        End If
                    End Using
                End If
            End Using
        Catch ex As Exception
            _GlobalClass.LogMessage(String.Concat("CreateCheckImage: ", ex.Message), ex, TraceEventType.Error)
        Finally
            If Not ptStream Is Nothing Then
                ptStream.Dispose()
                ptStream = Nothing
            End If
        End Try
    End Sub

#End Region
#Region "Shared"
    ''' <summary>
    ''' Prints a check on the data side. It posts each unvoided, uncashiered detail transaction and
    ''' locks the matching lines of the originating transactions. It then assigns a number from the
    ''' account's sequence if the check has none, and returns the account's report ID through
    ''' reportId. The result is False when any detail's transaction is voided, but numbering and
    ''' saving still happen in that case.
    ''' </summary>
    Public Shared Function PostCheck(check As cCheck, ByRef reportId As Integer) As Boolean
        Dim retVal As Boolean = True

        Dim ptCheckAccount As cCheckAccount = Nothing

        ' Details without a positive TransactionID are skipped, including those negated by
        ' combining.
        For Each chkDet As cCheckDetail In check.CheckDetails
            If chkDet.TransactionID > 0 Then
                Using tx As New cTransaction(check._DB_, check.GlobalClass)
                    tx.Load(chkDet.TransactionID)

                    If tx.VoidDate = #12:00:00 AM# Then
                        If tx.CashierDate = #12:00:00 AM# Then
                            For Each txD As cTransactionDetail In tx.TransactionDetails
                                ' Every line of the transaction is stamped with the detail's bond
                                ' before posting.
                                txD.CaseBondID = chkDet.BondID
                            Next


                            If chkDet.BondID > 0 Then
                                Dim liCaseID As Integer = cCaseBond.CaseIDFromCaseBondID(chkDet.BondID)
                                Dim ptCaseBond As cCaseBond = Nothing
                                ' Uses the bond instance held by an open case when there is one,
                                ' so the change lands on that case's object; otherwise it loads
                                ' the bond fresh. The bond is attached only to the first
                                ' transaction line.
                                If check.GlobalClass.OpenCases.Contains(liCaseID) Then
                                    ptCaseBond = CType(check.GlobalClass.OpenCases.Item(liCaseID), cGlobal.OpenCaseInfo).CaseObject.CaseBonds.Item(chkDet.BondID)
                                Else
                                    ptCaseBond = New cCaseBond(Business.CourtDataLayer.DataBaseShared, check.GlobalClass)
                                    ptCaseBond.Load(chkDet.BondID)
                                End If

                                tx.TransactionDetails.Items(0).CaseBond = ptCaseBond
                            End If

                            tx.Post()

                            If chkDet.OriginatingTransactionID > 0 Then
                                Using ptpytx As New cTransaction(Business.CourtDataLayer.DataBaseShared, Business.CourtDataLayer.GlobalsShared)
                                    ptpytx.Load(chkDet.OriginatingTransactionID)

                                    ' For each posted line, the first REVERSE line of the
                                    ' originating transaction with the same AmountPaid is locked
                                    ' (DoNotModify set True and its event raised). This happens
                                    ' when the two lines share a fee, when the first MasterGLID
                                    ' equals the other's first TransferMasterGLID, or when the
                                    ' line is a restitution fee and this check uses its court
                                    ' type's restitution check account. The descending sorts
                                    ' decide which disbursement counts as first.
                                    For Each ptRevtxd As cTransactionDetail In tx.TransactionDetails    'reversal transaction detail
                                        ptRevtxd.Fee.FeeDisbursements.Sort("MasterGLID DESC")
                                        For Each ptpytxd As cTransactionDetail In ptpytx.TransactionDetails    'check account transaction detail
                                            ptpytxd.Fee.FeeDisbursements.Sort("TransferMasterGLID DESC")
                                            If ptpytxd.eEntryType = eEntryType.REVERSE Then
                                                If ptRevtxd.AmountPaid = ptpytxd.AmountPaid Then
                                                    If (ptRevtxd.FeeID = ptpytxd.FeeID _
                                                        OrElse ptRevtxd.Fee.FeeDisbursements.Items(0).MasterGLID = ptpytxd.Fee.FeeDisbursements.Items(0).TransferMasterGLID) Then

                                                        ptpytxd.DoNotModify = True
                                                        ptpytxd.RaiseTheDonNotModifyEvent(ptpytxd)
                                                        Exit For
                                                    ElseIf ptpytx.GlobalClass.CourtTypes.IsRestitutionFee(ptpytxd.FeeID) AndAlso check.CheckAccountID = ptpytx.GlobalClass.CourtTypes.Item(cCase.CourtTypeIDByCaseID(ptpytxd.CaseID)).RestitutionCheckAccountID Then
                                                        ptpytxd.DoNotModify = True
                                                        ptpytxd.RaiseTheDonNotModifyEvent(ptpytxd)
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Next

                                    ptpytx.TransactionDetails.Save()
                                End Using
                            End If
                        End If     'Transaction not cashiered
                    Else
                        retVal = False      'Transaction voided
                    End If
                End Using
            End If
        Next

        ptCheckAccount = Nothing
        ptCheckAccount = check.GlobalClass.CheckAccounts.Item(check.CheckAccountID)

        ' A check that already has a number keeps both that number and its check date.
        If check.CheckNumber = 0 Then
            check.CheckNumber = check.GlobalClass.SequenceNumbers.GetNextSequenceNumber(ptCheckAccount.SequenceID)
            check.CheckDate = DataBaseShared.GetCurrentDateTime
        End If
        reportId = ptCheckAccount.ReportID
        check.Save()
        'Notify handlers that any case or bond objects that are loaded that this check is now commited/printed
        check.NotifyBonds()
        check.NotifyCases()

        Return retVal
    End Function

    ''' <summary>
    ''' Fills the ByRef outputs from the first row of the procedure result. When the transaction ID
    ''' is not positive or no row comes back, the outputs keep the values the caller passed in.
    ''' </summary>
    Public Shared Sub CheckInfoByTransactionID(pTransactionID As Integer, ByRef pCheckNumber As Integer, ByRef pCheckAmount As Decimal, ByRef pCheckIssuedDate As Date, ByRef pCaseBondID As Integer, ByRef pCheckID As Integer)
        If pTransactionID > 0 Then
            Dim psProc As String = "win_CheckInfoByTransactionID_2_4"
            Dim loParams As New List(Of KeyValuePair(Of String, Object))
            loParams.Add(New KeyValuePair(Of String, Object)("@TransactionID", pTransactionID))
            Using dt As DataTable = DataBaseShared.GetDataSetFromProcedure(psProc, loParams).Tables(0)
                If dt.Rows.Count > 0 Then
                    pCheckNumber = CIntFromString(dt.Rows(0).Item("CheckNumber").ToString)
                    pCheckAmount = CDecFromString(dt.Rows(0).Item("NetAmount").ToString)
                    pCheckIssuedDate = CDateFromObj(dt.Rows(0).Item("CheckDate"))
                    pCaseBondID = CIntFromString(dt.Rows(0).Item("BondID").ToString)
                    pCheckID = CIntFromString(dt.Rows(0).Item("CheckID").ToString)
                End If
            End Using
        End If
    End Sub

    Public Shared Function CheckIDFromTransactionID(pTransID As Integer) As Integer
        ' ID 0 returns 0 without a database call.
        If pTransID = 0 Then Return 0
        Dim sProcName As String
        sProcName = "win_CheckIDFromTransactionID_2_4"
        Return CIntFromObj(DataBaseShared.ExecuteScalarProcedure(sProcName, "@TransactionID", pTransID))
    End Function

    Public Shared Function CheckIDFromOriginatingTransactionID(pTransID As Integer, pDB As FENRIZADataBase) As List(Of Integer)
        Dim liCheckIDs As New List(Of Integer)
        ' Returns an empty list, not Nothing, for ID 0 or a missing database.
        If pTransID = 0 Then Return liCheckIDs
        If pDB Is Nothing Then Return liCheckIDs
        Dim lsProcName As String = "win_CheckIDFromOriginatingTransactionID_2_6"
        Dim tKeyValuePair As New KeyValuePair(Of String, Object)("@TransactionID", pTransID)
        liCheckIDs = pDB.ExecuteProcedureOfList(Of Integer)(lsProcName, "CheckID", tKeyValuePair)

        Return liCheckIDs
    End Function

    ''' <summary>
    ''' Looks up a check by restitution detail and exact NetAmount. ID 0 returns 0 without a query.
    ''' </summary>
    Public Shared Function CheckIDFromRestitutionDetailID(pRestitutionDetailID As Integer, pAmount As Decimal) As Integer
        If pRestitutionDetailID = 0 Then Return 0
        Dim sProcName As String = "win_CheckIDFromRestitutionDetailIDByAmount_2_4"
        Dim alParams As New List(Of KeyValuePair(Of String, Object))
        alParams.Add(New KeyValuePair(Of String, Object)("@RestitutionDetailID", pRestitutionDetailID))
        alParams.Add(New KeyValuePair(Of String, Object)("@NetAmount", pAmount))
        Return CIntFromObj(DataBaseShared.ExecuteScalarProcedure(sProcName, alParams))
    End Function

    ''' <summary>
    ''' Overload keyed on cashier date, which is passed as a short date string. It returns distinct
    ''' CheckIDs in the order first seen, and an empty list for ID 0.
    ''' </summary>
    Public Shared Function CheckIDFromRestitutionDetailID(pRestitutionDetailID As Integer, pCashierDate As Date) As List(Of Integer)
        Dim activitiesCheckIDList As New List(Of Integer)

        Dim sProcName As String = "win_CheckIDFromRestitutionDetailIDByCashierDate_2_4"
        Dim alParams As New List(Of KeyValuePair(Of String, Object))
        If pRestitutionDetailID = 0 Then
            Return activitiesCheckIDList
        End If

        alParams.Add(New KeyValuePair(Of String, Object)("@RestitutionDetailID", pRestitutionDetailID))
        alParams.Add(New KeyValuePair(Of String, Object)("@CashierDate", pCashierDate.ToShortDateString))
        Using dt As DataTable = DataBaseShared.GetDataSetFromProcedure(sProcName, alParams).Tables(0)

            For Each dr As DataRow In dt.Rows
                If Not activitiesCheckIDList.Contains(CIntFromObj(dr.Item("CheckID"))) Then
                    activitiesCheckIDList.Add(CIntFromObj(dr.Item("CheckID")))
                End If
            Next
        End Using

        Return activitiesCheckIDList
    End Function

    ''' <summary>
    '''  This method can be used to check for NSF checks of a Check Name
    ''' </summary>
    ''' <param name="query">The query object to be run</param>
    ''' <param name="searchType">To decide whether the search is based on Party or Name</param>
    ''' <param name="partyId">The PartyId of the account</param>
    ''' <param name="checkName">The name on the checks to be run against</param>
    ''' <returns></returns>
    ''' <remarks>NSF Checks could be found by ID (nsf.CheckPartyID = @PartyID) through that they are in NSF File or based on Name through Alias
    ''' </remarks>
    Public Shared Function CheckForNSFChecks(query As cQuery, searchType As cCheck.NSFSearchType, partyId As Integer, checkName As String) As Boolean
        ' The query text must contain an '@Predicate' token, which is replaced by a WHERE clause
        ' on party ID or on a partial name match. Single quotes in the name are doubled so it
        ' stays inside the LIKE literal. Earlier replacements on the query are cleared first, and
        ' the result is True when at least one row comes back.
        Dim hasNSFChecks As Boolean = False
        If searchType = cCheck.NSFSearchType.partyid Then
            Dim cQueryReplace As New cQueryReplace("@Predicate", String.Format("WHERE nsf.CheckPartyID = {0}", partyId), False)
            query.ClearQueryReplaces()
            query.AddTextReplacement(cQueryReplace)
        ElseIf searchType = cCheck.NSFSearchType.checkname Then
            Dim cQueryReplace As New cQueryReplace("@Predicate", String.Format("WHERE nsf.CheckName Like '%{0}%'", checkName.Trim.Replace("'", "''")), False)
            query.ClearQueryReplaces()
            query.AddTextReplacement(cQueryReplace)
        End If
        Using dt As DataTable = Business.CourtDataLayer.DataBaseShared.GetDataSet(query.QueryText).Tables(0)
            hasNSFChecks = dt.Rows.Count > 0
        End Using

        Return hasNSFChecks
    End Function

    ''' <summary>
    ''' Determined if the check account has multiple levels of approvals.
    ''' </summary>
    ''' <param name="checkAccountID">CheckAccount in question</param>
    ''' <returns>Boolean flag Yes if multiple levels exist for account</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckAccountHasMultipleApprovalLevels(checkAccountID As Integer) As Boolean
        ' True when the procedure returns a positive value.
        Return CIntFromObj(DataBaseShared.ExecuteScalarProcedure("win_CheckAccountHasMultipleApprovalLevels_2_4", "@CheckAccountID", checkAccountID)) > 0
    End Function


    ''' <summary>
    ''' For each cSplitCheck, creates one child check per cSplitInfo and moves money into it from
    ''' the parent's details and from their transactions and payments. Entries with no check or no
    ''' splits are skipped. Each child is saved first so its ID exists, and the parent's CheckAmount
    ''' drops by the split amount right away.
    ''' </summary>
    Public Shared Sub SplitChecks(splitChecks As List(Of cSplitCheck))
        Dim ckd As cCheckDetail = Nothing

        Dim childCheck As cCheck = Nothing
        Dim parentCheck As cCheck = Nothing
        Dim checkGlobal As cGlobal = Nothing
        Dim db As FENRIZADataBase = Nothing
        ' These property name lists are passed to every CopyTo below; the IDs and amounts they
        ' name are then set explicitly on the copies.
        Dim checkDetailProperties As String() = {"TransactionID", "CheckID", "InvoiceAmount", "NetAmount", "SplitFromCheckDetailID"}
        Dim transactionDetailProperties As String() = {"TransactionID", "FeeBaseAmount", "TotalFee", "AmountOutstanding", "AmountPaid", "Balance", "AllocationAmount", "SplitFromTransactionDetailID"}
        Dim transactionPaymentProperties As String() = {"TransactionID", "PaymentAmountTendered", "PaymentAmount", "SplitFromTransactionPaymentID"}

        For Each split As cSplitCheck In splitChecks
            If split Is Nothing _
            OrElse split.Check Is Nothing _
            OrElse split.Splits Is Nothing _
            OrElse split.Splits.Count = 0 Then
                Continue For
            End If
            Dim tx As cTransaction = Nothing
            Dim tp As cTransactionPayment = Nothing
            Dim td As cTransactionDetail = Nothing
            ' DisburseAmount is each detail's budget, consumed across all splits of this entry. It
            ' starts at the detail's UsedAmount.
            For Each detail As cSplitCheckDetail In split.Details
                detail.DisburseAmount = detail.UsedAmount
            Next

            For Each sp As cSplitInfo In split.Splits
                parentCheck = split.Check
                checkGlobal = parentCheck.GlobalClass
                db = parentCheck.GlobalClass.Database
                childCheck = New cCheck(db, checkGlobal)
                childCheck.SplitFromCheckID = parentCheck.ID

                With childCheck
                    .PartyID = sp.PartyID
                    .CheckName = sp.CheckName
                    .Address1 = sp.Address1
                    .Address2 = sp.Address2
                    .City = sp.City
                    .State = sp.State
                    .Zip = sp.Zip
                    .CheckAmount = sp.SplitAmount
                    .CheckAccountID = parentCheck.CheckAccountID
                    .DueDate = parentCheck.DueDate
                    .Save()
                End With
                parentCheck.CheckAmount -= sp.SplitAmount
                ckd = Nothing
                tx = Nothing
                td = Nothing
                tp = Nothing
                Dim remainingAmount As Decimal = sp.SplitAmount
                Dim checkDetail As cSplitCheckDetail = Nothing
                Dim disburseamount As Decimal = 0
                ' Walks the parent's details in order, taking from each its remaining budget until
                ' the split is covered. For example, a split of 300 against budgets of 200 and 250
                ' takes all 200 from the first detail and 100 from the second, leaving 150 of the
                ' second for the next split. Details without a budget entry are skipped.
                For Each cd As cCheckDetail In parentCheck.CheckDetails
                    checkDetail = split.Details.Where(Function(x) x.CheckDetailID = cd.CheckDetailID).FirstOrDefault
                    disburseamount = 0
                    If Not checkDetail Is Nothing AndAlso checkDetail.DisburseAmount > 0 AndAlso remainingAmount > Decimal.Zero Then
                        ckd = childCheck.CheckDetails.CreateNew
                        cd.CopyTo(ckd, checkDetailProperties)

                        ckd.SplitFromCheckDetailID = cd.ID
                        ckd.CheckID = childCheck.CheckID
                        ' The amount moved is the smaller of the remaining budget and what the
                        ' split still needs. It is added to the child detail and subtracted from
                        ' the parent detail's invoice and net amounts.
                        If checkDetail.DisburseAmount >= remainingAmount Then
                            ckd.InvoiceAmount += remainingAmount
                            ckd.NetAmount += remainingAmount
                            cd.InvoiceAmount -= remainingAmount
                            cd.NetAmount -= remainingAmount
                            checkDetail.DisburseAmount -= remainingAmount
                            disburseamount = remainingAmount
                            remainingAmount = 0
                        Else
                            ckd.InvoiceAmount += checkDetail.DisburseAmount
                            ckd.NetAmount += checkDetail.DisburseAmount
                            remainingAmount -= checkDetail.DisburseAmount
                            cd.InvoiceAmount -= checkDetail.DisburseAmount
                            cd.NetAmount -= checkDetail.DisburseAmount
                            disburseamount = checkDetail.DisburseAmount
                            checkDetail.DisburseAmount = Decimal.Zero
                        End If

                        ckd.Save()
                        cd.Save()

                        If disburseamount > Decimal.Zero Then
                            ' Each moved amount gets its own new transaction, which copies comment
                            ' and status from the source, takes payee details from the split, and
                            ' links back through SplitFromTransactionID.
                            Dim ptCkdTx As cTransaction = New cTransaction(db, checkGlobal)
                            ptCkdTx.Load(cd.TransactionID)
                            tx = New cTransaction(db, checkGlobal)
                            With tx
                                .Comment = ptCkdTx.Comment
                                .TransactionName = sp.CheckName
                                .Address1 = sp.Address1
                                .Address2 = sp.Address2
                                .City = sp.City
                                .State = sp.State
                                .Zip = sp.Zip
                                .SplitFromTransactionID = ptCkdTx.ID
                                .Status = ptCkdTx.Status
                                .Save()
                            End With

                            ' Every line of the source transaction is split the same way. The new
                            ' line gets the moved amount in all its amount fields, and the source
                            ' line is reduced by it; AmountPaid changes only on REVERSE lines.
                            ' Moving 100 off a line with TotalFee 250 leaves 150 on the source.
                            For Each sourceDetail As cTransactionDetail In ptCkdTx.TransactionDetails
                                td = tx.TransactionDetails.CreateNew
                                sourceDetail.CopyTo(td, transactionDetailProperties)
                                td.TransactionID = tx.TransactionID
                                With td
                                    .SplitFromTransactionDetailID = sourceDetail.ID
                                    .FeeBaseAmount = disburseamount
                                    .TotalFee = disburseamount
                                    .AmountOutstanding = disburseamount
                                    If td.eEntryType = eEntryType.REVERSE Then
                                        .AmountPaid = disburseamount
                                    End If
                                    .Balance = disburseamount
                                    .AllocationAmount = disburseamount
                                    .Save()
                                End With

                                With sourceDetail
                                    .FeeBaseAmount -= disburseamount
                                    .TotalFee -= disburseamount
                                    .AmountOutstanding -= disburseamount
                                    If sourceDetail.eEntryType = eEntryType.REVERSE Then
                                        .AmountPaid -= disburseamount
                                    End If
                                    .Balance -= disburseamount
                                    .AllocationAmount -= disburseamount
                                    .Save()
                                End With
                            Next
                            ' Payments of the source transaction are split by the same amount: the
                            ' new payment gets it and the source payment is reduced by it.
                            For Each sourcePayment As cTransactionPayment In ptCkdTx.TransactionPayments
                                tp = tx.TransactionPayments.CreateNew
                                sourcePayment.CopyTo(tp, transactionPaymentProperties)
                                tp.TransactionID = tx.TransactionID
                                With tp
                                    .SplitFromTransactionPaymentID = sourcePayment.ID
                                    .PaymentAmountTendered = disburseamount
                                    .PaymentAmount = disburseamount
                                    .Save()
                                End With
                                With sourcePayment
                                    .PaymentAmountTendered -= disburseamount
                                    .PaymentAmount -= disburseamount
                                    .Save()
                                End With
                            Next
                            tx.Save()
                            ptCkdTx.Save()
                            ' The child detail, saved earlier without a transaction, now points at
                            ' the new transaction.
                            ckd.TransactionID = tx.ID
                            ckd.Save()
                        End If
                    End If
                    ' Stops scanning the parent's details once this split is fully funded.
                    If remainingAmount = Decimal.Zero Then
                        Exit For
                    End If
                Next
                childCheck.Save()
                parentCheck.Save()
            Next
        Next
        Array.Resize(checkDetailProperties, 0)
        Array.Resize(transactionDetailProperties, 0)
        Array.Resize(transactionPaymentProperties, 0)
        checkDetailProperties = Nothing
        transactionDetailProperties = Nothing
        transactionPaymentProperties = Nothing
    End Sub
#End Region

    Public Enum CheckType
        [Case]
        Bond
        Restitution
        Registry
    End Enum
End Class
