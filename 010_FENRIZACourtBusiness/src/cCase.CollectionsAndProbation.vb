' Collections, payment-plan, probation and balance logic for a case. Sending to collections and
' undoing it read the same suppression setting, so the undo only removes a collection fee that the
' send could have created. ParentProbationCase opens its parent through GlobalClass and caches it.
' The Disposed handler closes it again. The parent's lowest-sequence charge sits in a WithEvents
' field, so its PropertyChanged events reach HandleProbationLengthCodeChanged and add a docket to
' this case. RorGAccountMoneyEnabled rests on RegistryAndGarnishmentAccountBalances, which reads
' per-case balances from a stored procedure on its own connection.
Imports System.Text.RegularExpressions
Imports BMCreditCardInterface
Imports System.Data.SqlClient
Imports FENRIZA.Court.Common

Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent, ElvaRo.IRightsSupport, IPurgeItem, IImageClass

#Region " Properties "

    ''' <summary>
    ''' Falls back to CaseID whenever the base value is zero or negative, so a case always has a
    ''' usable barcode number without one being stored.
    ''' </summary>
    Public Overrides Property BarcodeID As Integer
        Get
            If MyBase.BarcodeID > 0 Then
                Return MyBase.BarcodeID
            Else
                Return CaseID
            End If
        End Get
        Set(value As Integer)
            MyBase.BarcodeID = value
        End Set
    End Property

    ''' <summary>
    ''' Turns the first two letters of DefendantIdentifier into their alphabet positions, two digits
    ''' each, joined into one number. For example "smith" becomes "SM", S = 83-64 = 19 and M = 77-64
    ''' = 13, giving 1913. A one-letter "J" gives "10", which reads back as 10; the "0000" padding
    ''' does not change the value.
    ''' </summary>
    Public ReadOnly Property DefendantIdentifierNumber As Integer
        Get
            Dim identifier As String = DefendantIdentifier.ToUpper
            If identifier.Length > 2 Then identifier = identifier.Substring(0, 2)
            Dim digits As String = String.Empty
            For i As Integer = 0 To identifier.Length - 1
                digits &= (Asc(identifier.Substring(i, 1)) - 64).ToString("00")
            Next
            Return ElvaRo.Conversion.CIntFromObj(ElvaRo.Conversion.CIntFromObj(digits).ToString("0000"))
        End Get
    End Property

#End Region

#Region " Some Special Functions For Specific Clients "


    ''' <summary>
    ''' Adds a payment plan fee to the appropriate open payment plan of this case.
    ''' </summary>
    Public Sub AddPaymentPlanFeeToAppropriatePaymentPlan(ByVal paymentPlanCaseFee As cCaseFee)

        ' First pass: every open plan (amount outstanding above zero) whose type does not contain
        ' "judgment" (case-insensitive) and for which DoesNotHaveFeeID is true gets the fee. This
        ' can add it to more than one plan.
        Dim pp As cPaymentPlan = Nothing
        'Does this fee belong to any of this case's open payment plans?
        Dim MatchingPaymentPlanFound As Boolean = False
        For i = 0 To Me.PaymentPlans.Count - 1
            pp = Me.PaymentPlans.ElementAt(i)
            If pp.AmountOutstanding > 0 AndAlso pp.PaymentPlanType.ToLower.Contains("judgment") = False Then
                If pp.DoesNotHaveFeeID(paymentPlanCaseFee.FeeID) Then
                    pp.AddFeeToOldestOutstandingPaymentPlanSchedule(paymentPlanCaseFee)
                    MatchingPaymentPlanFound = True
                End If
            End If
        Next

        'If no match was found, then assume its the last open payment plan with an outstanding amount
        If MatchingPaymentPlanFound = False Then
            ' Fallback when the first pass added nothing: walk the plans from the end and add the
            ' fee only to the last eligible open, non-judgment plan, then stop. With no eligible
            ' plan the fee is attached nowhere.
            For i = Me.PaymentPlans.Count - 1 To 0 Step -1
                pp = Me.PaymentPlans.ElementAt(i)
                If pp.AmountOutstanding > 0 AndAlso pp.PaymentPlanType.ToLower.Contains("judgment") = False Then
                    pp.AddFeeToOldestOutstandingPaymentPlanSchedule(paymentPlanCaseFee)
                    MatchingPaymentPlanFound = True
                    Exit For
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Does nothing for a null fee or one with no payment plan (PaymentPlanID zero or less). A plan
    ''' held in this case's PaymentPlans is edited directly; a plan on another case is edited only
    ''' after the user confirms in a Yes/No dialog.
    ''' </summary>
    Public Sub RemoveCaseFeeFromPaymentPlan(ByVal paymentPlanCaseFee As cCaseFee)

        If paymentPlanCaseFee Is Nothing OrElse paymentPlanCaseFee.PaymentPlanID <= 0 Then Exit Sub

        ' first find out if the case is different in the payment plan
        Dim pp As cPaymentPlan = PaymentPlans.Where(Function(x) x.ID = paymentPlanCaseFee.PaymentPlanID).FirstOrDefault()
        If pp IsNot Nothing Then
            ' remove if same case
            pp.RemoveFeeFromPaymentPlanSchedule(paymentPlanCaseFee)
        Else
            ' the payment plan is not on this case, so ask first
            Dim msg As String = String.Format("{0} belongs to a payment plan on a different case.  Are you sure?", paymentPlanCaseFee)
            ' The message text uses the fee's own string form through String.Format. Answering No
            ' leaves the other case's plan untouched.
            Dim dlgResult As System.Windows.Forms.DialogResult = GlobalClass.ShowMessageBox(msg, "Add Fees", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)

            If dlgResult = System.Windows.Forms.DialogResult.Yes Then
                ' create a new case payment plan object
                pp = New cPaymentPlan(_DB_, GlobalClass)
                ' need to open the applicable payment plan
                pp.Load(paymentPlanCaseFee.PaymentPlanID)
                ' The load left ID above zero only if it found the plan. Otherwise nothing is
                ' removed.
                If pp.ID > 0 Then

                    ' for that payment plan remove the schedule attached tothe fee
                    pp.RemoveFeeFromPaymentPlanSchedule(paymentPlanCaseFee)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unless the suppression setting is on, makes sure the court type's collection fee exists and
    ''' is assessed on this case. It then stamps the send date and stores the amount sent to
    ''' collections.
    ''' </summary>
    Public Sub SendToCollectionsAndAddCollectionFeeIfApplicable()

        ' If Settings.SuppressCollectionFeeOnManualSendToCollections = True then case fees will not be created NOT based on the code id
        Dim shouldAllowTheCreationOfCaseFees As Boolean = Not Me.GlobalClass.Settings.SuppressCollectionFeeOnManualSendToCollections

        ' NOTE: if this assignement is moved to be executed later into the below if statement the stcFeeShouldExist should be evaluated always (even if shouldAllowTheCreationOfCaseFees = False)

        If shouldAllowTheCreationOfCaseFees AndAlso Me.CourtType IsNot Nothing AndAlso Me.CourtType.CollectionFeeID > 0 Then

            ' An existing case fee for the collection FeeID is reused. If it is unassessed, this
            ' case is added to its FeeBasedOnItems and it is marked assessed again, rather than a
            ' second fee being created.
            Dim stcFeeShouldExist As cCaseFee = Me.CaseFees.Where(Function(x) x.FeeID = Me.CourtType.CollectionFeeID).FirstOrDefault
            If stcFeeShouldExist IsNot Nothing Then
                ' add the fee usage if it does not exist for this case
                If stcFeeShouldExist.Assessed = False Then
                    stcFeeShouldExist.FeeBasedOnItems.Add(Me)
                    stcFeeShouldExist.Assessed = True
                End If
            Else
                ' No collection fee yet, so a new case fee is created from the court type's
                ' CollectionFeeID.
                Me.CaseFees.AddCaseFee(Me.CourtType.CollectionFeeID, Nothing)
            End If
        End If

        ' The date comes from the database clock, not the workstation's.
        Me.SentToCollectionDate = Me._DB.GetCurrentDateTime
        ' Starts from the header amount. It is reduced below only when a collection fee applies
        ' and the calculation setting asks for it.
        Dim newAmount As Decimal = Me.GeneralHeaderSendToCollectionAmount
        If Me.CourtType Is Nothing OrElse Me.CourtType.CollectionFeeID <= 0 Then
            ' nothing to do
        Else
            If shouldAllowTheCreationOfCaseFees Then
                ' based on another system setting or should the stc amount subtract stc fees
                If Me.GlobalClass.Settings.SendToCollectionsAmountCalculation = AmountCalculationType.SendToCollectionsMinusStcFee Then
                    ' Takes the collection fee assigned above back out of the amount. For example,
                    ' a header amount of 500 with a 50 collection fee stores 450. If the
                    ' suppression setting is on, the full 500 is stored.
                    newAmount -= Me.CaseFees(Me.CourtType.CollectionFeeID).TotalFee ' lets remove the fee we just assigned
                End If
            End If
        End If
        Me.SentToCollectionAmount = newAmount

    End Sub

    ''' <summary>
    ''' Reverses SendToCollectionsAndAddCollectionFeeIfApplicable. The collection fee is touched
    ''' only under the same setting check, so fees the send never created are not deleted.
    ''' </summary>
    Public Sub UNDOSendToCollectionsAndRemoveCollectionFeeIfApplicable()

        ' if we do not act upon the fees then we shouldn't "kill" them
        Dim shouldAllowTheCreationOfCaseFees As Boolean = Not Me.GlobalClass.Settings.SuppressCollectionFeeOnManualSendToCollections

        If shouldAllowTheCreationOfCaseFees AndAlso Me.CourtType IsNot Nothing AndAlso Me.CourtType.CollectionFeeID > 0 Then
            Dim stcFeeIfExists As cCaseFee = Me.CaseFees.Where(Function(x) x.FeeID = Me.CourtType.CollectionFeeID).FirstOrDefault
            ' do not delete if it has been paid
            If stcFeeIfExists IsNot Nothing AndAlso stcFeeIfExists.AmountPaid = 0 Then
                stcFeeIfExists.Assessed = False
                stcFeeIfExists.Delete(True)
                stcFeeIfExists.Dispose()
            End If
            stcFeeIfExists = Nothing
        End If
        ' The time-only date literal is Date's default value (midnight, 1/1/0001), which clears
        ' the send date.
        Me.SentToCollectionDate = #12:00:00 AM#
        Me.SentToCollectionAmount = 0
        ' Going through the overridden setter also records the agency being cleared in
        ' OldSentToCollectionAgencyID.
        Me.SentToCollectionAgencyID = 0

    End Sub

    ''' <summary>
    ''' Holds the agency ID that was in place before the most recent setter call made while
    ''' SuppressDirty was off.
    ''' </summary>
    Public Property OldSentToCollectionAgencyID As Integer
    Public Overrides Property SentToCollectionAgencyID As Integer
        Get
            Return MyBase.SentToCollectionAgencyID
        End Get
        Set(value As Integer)
            ' While SuppressDirty is on, the previous value is not captured. For example, changing
            ' agency 3 to 7 normally leaves Old = 3, but with SuppressDirty set Old keeps whatever
            ' it held.
            If Not SuppressDirty Then
                OldSentToCollectionAgencyID = Me.SentToCollectionAgencyID
            End If
            MyBase.SentToCollectionAgencyID = value
        End Set
    End Property

#End Region

#Region " Probation Case Logic"

    ''' <summary>
    ''' Opens the parent case once through GlobalClass.OpenGlobalCase and caches it for
    ''' cCase_Disposed to close. Without a ParentProbationCaseID the case returns itself and caches
    ''' nothing, so it never closes itself on dispose.
    ''' </summary>
    Public ReadOnly Property ParentProbationCase() As cCase
        Get
            If _parentProbationCase Is Nothing Then
                If ParentProbationCaseID > 0 Then
                    _parentProbationCase = Me.GlobalClass.OpenGlobalCase(ParentProbationCaseID)
                Else
                    Return Me
                End If
            End If
            Return _parentProbationCase
        End Get
    End Property

    Public ReadOnly Property ParentProbationCaseNumber() As String
        Get
            Dim pCaseNumber As String = String.Empty
            If ParentProbationCase IsNot Nothing Then pCaseNumber = ParentProbationCase.CaseNumber
            Return pCaseNumber
        End Get
    End Property

    ''' <summary>
    ''' The result collection is created once and reused. Each read left-joins the parent's charges
    ''' to the parent court type's CourtActionTaken lookups on LookupKey = CourtActionTaken. Only
    ''' charges whose disposition key equals "requiresentence" (case-insensitive) are loaded by ID
    ''' and added. Charges without a matching lookup come through with a null Disposition and are
    ''' skipped.
    ''' </summary>
    Public ReadOnly Property ParentProbationCaseGuiltyCharges() As cCaseCharges
        Get
            If _parentProbationCaseGuiltyCharges Is Nothing Then
                _parentProbationCaseGuiltyCharges = New cCaseCharges(Me.GlobalClass.Database, Me.GlobalClass)
            End If
            If ParentProbationCase IsNot Nothing Then
                '***NOTE:  This LINQ Statement will load the case charge logic that requires the case charge object
                Dim ccd = From cc In ParentProbationCase.CaseCharges
                        Group Join cd In Me.GlobalClass.Lookups.GetLookups("CourtActionTaken" & ParentProbationCase.CourtTypeCode, "", "")
                        On cd.LookupKey Equals cc.CourtActionTaken Into CaseDispositions = Group
                        From cd In CaseDispositions.DefaultIfEmpty
                        Select New With {.CaseCharge = cc, .Disposition = cd}
                '***NOTE:  Then we take the loaded data above and compare it, so we dont create 2 instances of the case charge object
                Dim compareCaseCharge As Business.cCaseCharge = Nothing
                For Each chargeDisposition In ccd
                    If chargeDisposition.Disposition IsNot Nothing Then
                        If String.Compare(chargeDisposition.Disposition.LookupKey, "requiresentence", True) = 0 Then
                            compareCaseCharge = New cCaseCharge(Me.GlobalClass.Database, Me.GlobalClass)
                            compareCaseCharge.Load(chargeDisposition.CaseCharge.ID)
                            _parentProbationCaseGuiltyCharges.Add(compareCaseCharge)
                        End If
                    End If
                Next
            End If
            Return _parentProbationCaseGuiltyCharges
        End Get
    End Property

    ''' <summary>
    ''' Runs for PropertyChanged on the cached parent charge. A non-empty ProbationTypeCode adds a
    ''' docket to this case from the first active docket code whose DefaultImage, without spaces and
    ''' lowercased, contains "probationtypechanged". The sending charge is used for parsing, and the
    ''' docket is saved at once.
    ''' </summary>
    Private Sub HandleProbationLengthCodeChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles _parentProbationCaseCharge.PropertyChanged
        If ParentProbationCase Is Nothing Then Return
        Select Case e.PropertyName
            Case "ProbationTypeCode"
                If _parentProbationCaseCharge.ProbationTypeCode.Length > 0 Then
                    ' add a docket
                    Dim dc As cDocketCode = Me.GlobalClass.DocketCodes.Where(Function(x) x.DefaultImage.Replace(" ", "").Trim.ToLower.Contains("probationtypechanged") AndAlso x.Active = True).FirstOrDefault
                    ' If no docket code carries that marker in its DefaultImage, the change is
                    ' ignored.
                    If dc IsNot Nothing Then
                        Dim d As cCaseDocket = Me.CaseDockets.AddDocketCodeWithParse(dc.DocketCodeID, Me._DB.GetCurrentDateTime, TryCast(sender, FENRIZA.SharedRemoting.FENRIZABaseClassItem))
                        d.Save()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that assigning a charge subscribes HandleProbationLengthCodeChanged,
    ''' and setting it to Nothing unsubscribes it.
    ''' </summary>
    Private WithEvents _parentProbationCaseCharge As cCaseCharge

    Public ReadOnly Property ParentProbationCaseCharge() As cCaseCharge
        Get
            If _parentProbationCaseCharge Is Nothing Then
                If ParentProbationCase IsNot Nothing Then
                    ' The parent's charge is linked only when the disconnect setting is off and
                    ' the parent is a different case. Otherwise this case supplies its own charge.
                    If Me.GlobalClass.Settings.DisconnectParentProbationCase = False AndAlso ParentProbationCase.ID <> ID Then
                        If ParentProbationCase.CaseCharges.Count > 0 Then
                            ' Stored in the WithEvents field so HandleProbationLengthCodeChanged
                            ' receives its PropertyChanged events. The charge with the lowest
                            ' ProsecutorSequenceNumber stands for the parent.
                            _parentProbationCaseCharge = ParentProbationCase.CaseCharges.OrderBy(Function(x) x.ProsecutorSequenceNumber).FirstOrDefault
                            ' the parent case should not be updating probation length codes in memory until ParentProbationCase is closed
                            _parentProbationCaseCharge.MemoryIgnoreProbationLengthCodeUpdates = True
                        End If
                    Else
                        ' create a meagerly populated probation case charge
                        ' if the case charges does not exist on this case, add the object suitably and save
                        Dim aCaseCharge As cCaseCharge = Nothing
                        ' A case with no charges gets a minimal one, sequence 1, saved at once so
                        ' it has a key.
                        If Me.CaseCharges.Count = 0 Then
                            aCaseCharge = Me.CaseCharges.CreateNew
                            aCaseCharge.ProsecutorSequenceNumber = 1
                            aCaseCharge.Save()
                        End If
                        ' this should always reference an object with a pkey
                        aCaseCharge = Nothing
                        ' Returned without caching in the WithEvents field, so this charge raises
                        ' no handler events. If the case already had charges but none with
                        ' sequence 1, the result is Nothing.
                        Return Me.CaseCharges.Where(Function(x) x.ProsecutorSequenceNumber = 1).FirstOrDefault

                    End If
                End If
            End If

            Return _parentProbationCaseCharge
        End Get
    End Property

    ''' <summary>
    ''' Party types come from the case type when it defines any, otherwise from the court type. The
    ''' result is the first case party whose type has the ProbationOfficer special use code, or
    ''' Nothing when no such type or party exists.
    ''' </summary>
    Public ReadOnly Property ProbationOfficer As cCaseParty
        Get
            Dim CasePartyTypes As cCasePartyTypes = Nothing
            'First check the cases type
            If Me.CaseType IsNot Nothing AndAlso Me.CaseType.CasePartyTypes.Count > 0 Then
                CasePartyTypes = Me.CaseType.CasePartyTypes
            Else
                'Then check the court type
                CasePartyTypes = Me.CourtType.CasePartyTypes
            End If

            'First find the case party type for the probation officer
            Dim probationOfficerCasePartyType As cCasePartyType = CasePartyTypes.Where(Function(x) x.SpecialUseCode = eSpecialCasePartyTypeID.ProbationOfficer).FirstOrDefault
            'Find the probation officer based on the type
            If probationOfficerCasePartyType IsNot Nothing Then
                Return Me.CaseParties.Where(Function(x) x.CasePartyTypeID = probationOfficerCasePartyType.ID).FirstOrDefault
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Closes each cached related case through GlobalClass.CloseGlobalCase and clears its field, so
    ''' a later access reopens it. Clearing the WithEvents charge field also detaches its
    ''' PropertyChanged handler.
    ''' </summary>
    Private Sub cCase_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If _parentProbationCase IsNot Nothing Then
            Me.GlobalClass.CloseGlobalCase(_parentProbationCase, False)
            _parentProbationCase = Nothing
        End If
        _parentProbationCaseCharge = Nothing
        If Me._consolidatedToCase IsNot Nothing Then
            Me.GlobalClass.CloseGlobalCase(_consolidatedToCase, False)
            _consolidatedToCase = Nothing
        End If
        If Me._transferToCase IsNot Nothing Then
            Me.GlobalClass.CloseGlobalCase(_transferToCase, False)
            _transferToCase = Nothing
        End If
        If Me._consolidatedFromCase IsNot Nothing Then
            Me.GlobalClass.CloseGlobalCase(_consolidatedFromCase, False)
            _consolidatedFromCase = Nothing
        End If
        If Me._transferFromCase IsNot Nothing Then
            Me.GlobalClass.CloseGlobalCase(_transferFromCase, False)
            _transferFromCase = Nothing
        End If
    End Sub

#End Region

#Region "Properties Used for the CaseDetail Object used by cSmartCard"

    ''' <summary>
    ''' Fills the card-payment CaseDetail from the first defendant, last case event, first citation
    ''' and first charge. Any missing part becomes an empty string or Nothing, so every field is set
    ''' on each call.
    ''' </summary>
    Public Sub SetCaseDetails(ByVal pcd As BMCreditCardInterface.CaseDetail)
        If Me.CaseParties IsNot Nothing AndAlso Me.FirstDefendant IsNot Nothing AndAlso Me.FirstDefendant.Party IsNot Nothing Then
            If Me.FirstDefendant.Party.PrimaryPartyName IsNot Nothing Then
                pcd.FirstName = Me.FirstDefendant.Party.PrimaryPartyName.FirstName
                pcd.MiddleName = Me.FirstDefendant.Party.PrimaryPartyName.MiddleName
                pcd.LastName = Me.FirstDefendant.Party.PrimaryPartyName.LastOrBusinessName
            Else
                pcd.FirstName = ""
                pcd.MiddleName = ""
                pcd.LastName = ""
            End If
            If Me.FirstDefendant.Party.CurrentAddress IsNot Nothing Then
                pcd.Address = Me.FirstDefendant.Party.CurrentAddress.Address1
                pcd.City = Me.FirstDefendant.Party.CurrentAddress.City
                pcd.State = Me.FirstDefendant.Party.CurrentAddress.State
                pcd.Zip = Me.FirstDefendant.Party.CurrentAddress.Zip
            Else
                pcd.Address = ""
                pcd.City = ""
                pcd.State = ""
                pcd.Zip = ""
            End If
            pcd.DateOfBirth = Me.FirstDefendant.Party.DOB
        Else
            'There is no defendant on this case somehow
            pcd.FirstName = ""
            pcd.MiddleName = ""
            pcd.LastName = ""
            pcd.Address = ""
            pcd.City = ""
            pcd.State = ""
            pcd.Zip = ""
            pcd.DateOfBirth = Nothing
        End If

        ' MustAppear is always sent as False.
        pcd.MustAppear = False
        If Me.CaseEvents IsNot Nothing AndAlso Me.CaseEvents.Count > 0 Then
            'We will only pass the latest court date to the online payments system
            pcd.CourtDate = Me.CaseEvents.Items(Me.CaseEvents.Count - 1).CaseStartDateTime
        Else
            pcd.CourtDate = Nothing
        End If

        If Me.Citations IsNot Nothing AndAlso Me.Citations.Count > 0 Then
            'Lets pass the first citation # to the online payments system
            pcd.CitationNumber = Me.Citations.Items(0).CitationNumber
        Else
            ' Without a citation, the case number is sent in its place.
            pcd.CitationNumber = Me.CaseNumber
        End If
        If Me.CaseCharges IsNot Nothing AndAlso Me.CaseCharges.Count > 0 Then
            ' Violation date, charge text and statute number come only from the first charge in
            ' CaseCharges order.
            pcd.ViolationDate = Me.CaseCharges.Items(0).OffenseDate
            pcd.Charge = Me.CaseCharges.Items(0).CurrentPhaseStatuteDescription
            If Me.CaseCharges.Items(0).CurrentPhaseStatute IsNot Nothing Then
                pcd.Code = Me.CaseCharges.Items(0).CurrentPhaseStatute.StatuteNumber
            Else
                pcd.Code = ""
            End If
        Else
            pcd.ViolationDate = Nothing
            pcd.Charge = ""
            pcd.Code = ""
        End If
    End Sub

#End Region

#Region "Hold Areas LOgic"

    ''' <summary>
    ''' True when at least one holding account has money not tied up in pending checks. For example,
    ''' total 100 with 100 pending nets 0 and does not count.
    ''' </summary>
    Public ReadOnly Property HoldAccountMoneyEnabled As Boolean
        Get
            Return Me.CaseHoldingAccounts.Where(Function(x) (x.TotalAmount - x.AmountInPendingChecks) > 0).ToList.Count > 0
        End Get
    End Property

    Public ReadOnly Property RorGAccountMoneyEnabled As Boolean
        Get
            ' The balances are summed per type, net of pending checks, and the method is true if
            ' either sum is positive. For example, registry 200 with 50 pending gives 150, so the
            ' result is True. Negative rows within a type reduce that type's sum.
            Dim registryAndGarnishmentBalances As List(Of Registry_GarnishmentAccountBalance) = Me.RegistryAndGarnishmentAccountBalances()
            'Check the registry account balances
            Dim totalRegistryAmount As Decimal = registryAndGarnishmentBalances.Where(Function(x) x.SpecialUseCode = eSpecialFeeUseType.RegistryOfActions).Sum(Function(x) (x.Amount - x.PendingCheckAmount))
            Dim totalGarnishmentAmount As Decimal = registryAndGarnishmentBalances.Where(Function(x) x.SpecialUseCode = eSpecialFeeUseType.Garnishment).Sum(Function(x) (x.Amount - x.PendingCheckAmount))
            registryAndGarnishmentBalances.Clear()
            registryAndGarnishmentBalances = Nothing
            Return (totalRegistryAmount > 0 OrElse totalGarnishmentAmount > 0)
        End Get
    End Property

    Public Function RegistryAndGarnishmentAccountBalances() As List(Of Registry_GarnishmentAccountBalance)
        Dim combinedRegistryBalances As New List(Of Registry_GarnishmentAccountBalance)()

        Using dtObj As New DataSet
            Using cnObj As New SqlConnection(Me.GlobalClass.Database.GetConnectionStringFull)
                cnObj.Open()

                Dim sql As String = "win_GetGarnishmentAndRegistryBalancePerCase"

                Using cmdObj As New SqlCommand(sql, cnObj)
                    cmdObj.CommandType = CommandType.StoredProcedure

                    Dim prmObj As SqlParameter
                    prmObj = cmdObj.CreateParameter
                    With prmObj
                        .DbType = DbType.Int32
                        .ParameterName = "@CaseID"
                        .Value = Me.CaseID
                    End With
                    cmdObj.Parameters.Add(prmObj)

                    Using daObj As New SqlDataAdapter(cmdObj)
                        daObj.Fill(dtObj)
                    End Using
                End Using

                cnObj.Close()
            End Using

            If dtObj.Tables.Count > 0 Then
                Dim newObj As Registry_GarnishmentAccountBalance = Nothing
                For Each drObj As DataRow In dtObj.Tables(0).Rows
                    newObj = New Registry_GarnishmentAccountBalance

                    With newObj
                        .Amount = CDec(drObj.Item("Amount"))
                        .PendingCheckAmount = CDec(drObj.Item("PendingCheckAmount"))
                        .FeeID = CInt(drObj.Item("FeeID"))
                        .CaseFeeID = CInt(drObj.Item("CaseFeeID"))
                        .CaseID = CInt(drObj.Item("CaseID"))
                        .SpecialUseCode = CInt(drObj.Item("SpecialUseCode"))
                        .FeeCode = CStr(drObj.Item("FeeCode"))
                    End With

                    combinedRegistryBalances.Add(newObj)
                Next
            End If
        End Using

        Return combinedRegistryBalances
    End Function

#End Region

#Region "Adding Case Events when cases transfer from one clerk to another and for e-fileing"

    Public Property EmailRecipients As String
    Public Property EmailSubject As String
    Public Property EmailAttachmentCount As String
    Public Property EmailDocketDescriptions As String

    ''' <summary>
    ''' A presentation matched by case type wins over one matched by court type. The "&gt; 0" checks
    ''' stop entries with an unset ID of zero from matching a case whose ID is also zero.
    ''' </summary>
    Public ReadOnly Property GetICPPresentation() As cIcpPresentation
        Get
            'Look for casetype match
            Dim icpp As cIcpPresentation = Me.GlobalClass.IcpPresentations.Where(Function(x) x.CaseTypeID > 0 AndAlso x.CaseTypeID = Me.CaseTypeID).FirstOrDefault
            If icpp Is Nothing Then
                'Look for courttype match
                icpp = Me.GlobalClass.IcpPresentations.Where(Function(x) x.CourtTypeID > 0 AndAlso x.CourtTypeID = Me.CourtTypeID).FirstOrDefault
            End If
            Return icpp
        End Get
    End Property

    ''' <summary>
    ''' Returns the event's dockets ordered by CreateDate, one "hh:mm - text" line each, with
    ''' continuation lines tab-indented. For example, a docket created at 14:05 with text "A" CrLf
    ''' "B" gives "02:05 - A" CrLf Tab "B" CrLf. The 12-hour clock carries no AM/PM. An eventID of
    ''' zero or less gives an empty string.
    ''' </summary>
    Public ReadOnly Property CourtMinutes(ByVal eventID As Integer) As String
        Get
            Dim minutes As String
            If eventID <= 0 Then
                minutes = String.Empty
            Else
                Dim eventDockets As List(Of cCaseDocket) = Me.CaseDockets.Where(Function(x) x.CaseEventID = eventID).OrderBy(Function(x) x.CreateDate).ToList
                Dim sb As New System.Text.StringBuilder
                For Each docket As cCaseDocket In eventDockets
                    sb.AppendFormat("{0} - {1}{2}", docket.CreateDate.ToString("hh:mm"), docket.DocketText.Replace(vbCrLf, vbCrLf & vbTab), vbCrLf)
                Next
                minutes = sb.ToString
            End If
            Return minutes
        End Get
    End Property

    Public Property ICPEventID As Integer

#End Region

    ''' <summary>
    ''' Already-closed cases ("CLOS") are left alone. Otherwise the case closes at the database's
    ''' current time only when every charge reports ChargeIsDisposed. A case with no charges counts
    ''' as all disposed and closes.
    ''' </summary>
    Public Sub CloseCaseIfAllChargesDisposed()
        If Me.CaseStatus = "CLOS" Then Exit Sub
        Dim caseDisps As List(Of cLookup) = Me.GlobalClass.Lookups.Where(Function(x) String.Compare(x.LookupGroup, "courtactiontaken" & Me.CourtTypeCode, True) = 0).ToList
        If caseDisps.Count = 0 Then
            caseDisps = Me.GlobalClass.Lookups.Where(Function(x) String.Compare(x.LookupGroup, "courtactiontaken", True) = 0).ToList
        End If
        Dim Exists As String = String.Empty
        Dim stcDisposition As cLookup = Nothing
        Dim allClosed As Boolean = True
        For Each charge As cCaseCharge In Me.CaseCharges
            If Not charge.ChargeIsDisposed Then
                allClosed = False
                Exit For
            End If
        Next

        If allClosed Then
            CloseCase(Me.GlobalClass.Database.GetCurrentDateTime)
        End If
    End Sub


End Class
