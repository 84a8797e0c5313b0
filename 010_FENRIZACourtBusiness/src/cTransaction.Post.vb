Imports System.Collections.ObjectModel
Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.Interfaces

Partial Public Class cTransaction
	Inherits cBaseTransaction
	Implements IImageClass


#Region "Temps"

	' View: dbo.tblTransaction

#Region "Add Temp"

	''' <summary>
	''' Create a New cTransactionDetail Containing the given ByVal Values
	''' </summary>
	''' <param name="pcBaseItem">The Base Item associated with the detail being created.
	'''  If it is a cCaseBond, the bond is saved and assigned to the detail.
	'''  If it is a CaseHoldingAccount then setting the CaseHoldingAccountID, CaseID, and associated MasterGLID is handled by this Function
	''' </param>
	''' <param name="pComment">The cTransactionDetail.Comment field</param>
	''' <returns>The cTransactionDetail created</returns>
	''' <remarks>
	'''   This routine does Not add the newly created detail to the TransactionDetails
	'''    collection of this object.
	''' </remarks>
	Public Function AddFeeDetail(ByVal pcFee As cFee, ByVal piQuantity As Integer, ByVal pdBaseAmount As Decimal, _
	 ByVal peEntryType As eEntryType, ByRef pcBaseItem As FENRIZABaseClassItem, ByVal pComment As String) As cTransactionDetail

		Dim cNewDetail As New cTransactionDetail(GlobalClass.Database, GlobalClass)
		Dim iMasterGLID As Integer = 0

		' A base item that is neither a bond nor a holding account leaves the case and holding
		' account fields unset, and CaseBondID becomes -1 below.
		Select Case TypeOf pcBaseItem Is cCaseBond
			Case True
				cNewDetail.CaseBond = DirectCast(pcBaseItem, cCaseBond)
				cNewDetail.CaseBond.Save()

			Case Else
				Select Case TypeOf pcBaseItem Is cCaseHoldingAccount
					Case True
						With DirectCast(pcBaseItem, cCaseHoldingAccount)
							cNewDetail.CaseHoldingAccountID = .ID
							cNewDetail.CaseID = .CaseID
							iMasterGLID = .MasterGLID
						End With
					Case Else
					' This is Not a valid type for this Routine
					' Do nothing

				End Select
		End Select

		With cNewDetail
			.Fee = pcFee
			.CaseFeeID = -1
			.Quantity = piQuantity
			.FeeBaseAmount = pdBaseAmount
			' For example, a quantity of 3 at 12.50 gives 37.50, which also becomes the
			' outstanding amount, the balance and the allocation amount.
			.TotalFee = .Quantity * .FeeBaseAmount
			.PreviousPaid = Decimal.Zero
			.AmountOutstanding = .TotalFee

			' Transaction Details should not show partial amounts paid on reversals.
			' AmountPaid is never left Null, since the on screen grids read this value.
			If peEntryType = eEntryType.REVERSE Then .AmountPaid = .TotalFee Else .AmountPaid = Decimal.Zero

			' The .Balance is assigned to .AllocationAmount
			.Balance = .AmountOutstanding
			.AllocationAmount = .Balance

			.Fee.TempFeeBaseAmount = .TotalFee ' Must do this before calling ReCalculateTemps
			' iMasterGLID stays 0 unless the base item is a case holding account.
			.Fee.ReCalculateTemps(iMasterGLID)
			If Not cNewDetail.CaseBond Is Nothing Then
				.CaseBondID = cNewDetail.CaseBond.CaseBondID
				.CaseID = cNewDetail.CaseBond.CaseID
			Else
				.CaseBondID = -1
			End If
			.eEntryType = peEntryType
			.Comment = pComment
		End With

		' The detail is placed in TempTransactionDetails, which Post and ProcessDetails work
		' from; the Contains check prevents a double add.
		If Not TempTransactionDetails.Contains(cNewDetail) Then TempTransactionDetails.Add(cNewDetail)

		Return cNewDetail

	End Function

	Public Sub AddTransfer(ByVal pcReverseTransaction As cTransactionDetail, _
	 ByVal pcPaymentType As cPaymentType, ByVal psReference As String, _
	 ByVal pcObject As FENRIZABaseClassItem)

		' Only reversal details produce transfers; any other entry type returns without adding
		' payments.
		If pcReverseTransaction.eEntryType <> eEntryType.REVERSE Then Exit Sub

		Dim colTransfers As New Collection(Of cBankTransfer)
		Dim oNewTransfer As cBankTransfer = Nothing

		' One accumulator per bank lets the reversed disbursements be summed by the bank of
		' their fund.
		For Each oBank As cBank In GlobalClass.Banks
			oNewTransfer = New cBankTransfer(oBank.BankID)
			colTransfers.Add(oNewTransfer)
		Next

		pcReverseTransaction.Fee.TempFeeBaseAmount = pcReverseTransaction.TotalFee
		pcReverseTransaction.Fee.ReCalculateTemps(0)

		For Each oReverseDisburs As cFeeDisbursement In pcReverseTransaction.Fee.FeeDisbursements
			For Each oTransfer As cBankTransfer In colTransfers
				' A disbursement whose fund bank is not in GlobalClass.Banks is not counted in
				' any transfer.
				If oTransfer.BankID = oReverseDisburs.MasterGL.MasterFund.BankID Then
					oTransfer.AmountFrom += oReverseDisburs.Amount
					Exit For
				End If
			Next
		Next

		For Each oTransfer As cBankTransfer In colTransfers
			' One payment is added per bank with a positive total. For example, disbursements
			' of 10 and 5 on bank A and 7 on bank B give payments of 15 from A and 7 from B.
			If oTransfer.AmountFrom > 0 Then
				AddPayment(pcPaymentType, oTransfer.AmountFrom, psReference, pcObject, Nothing).FromBankID = oTransfer.BankID
			End If
		Next

		' This clears the temp values set above so the shared Fee is not left with this
		' reversal's amounts.
		pcReverseTransaction.Fee.ResetTemps()

	End Sub

	''' <summary>
	''' Import a Party into a Transaction
	''' </summary>
	''' <param name="pcParty">the Party to be imported</param>
	''' <remarks></remarks>
	Public Sub ImportPartyInfo(ByVal pcParty As cParty)

		TransactionName = pcParty.DisplayName
		With pcParty
			' Without a current address, the transaction's existing address fields are kept.
			If Not .CurrentAddress Is Nothing Then
				Address1 = .CurrentAddress.Address1
				Address2 = .CurrentAddress.Address2
				City = .CurrentAddress.City
				State = .CurrentAddress.State
				Zip = .CurrentAddress.Zip
			End If
		End With

	End Sub


#End Region

#End Region ' Temps

#Region "Posting"

	''' <summary>
	'''   Post the Transaction during the Payment Process
	''' </summary>
	''' <remarks>
	'''   This should be be called using the PushTrans statement
	''' </remarks>
	Public Sub Post(Optional ByVal cashBondPostDate As Date = Nothing)

		Try

			' Update the Payment Balance. Only do not pending Transactions.
			If (Me.eStatus = eTransactionStatus.PENDINGTRANS) OrElse (Me.eStatus = eTransactionStatus.PENDINGCHECK) Then
				For Each aPayment As cTransactionPayment In TransactionPayments
					If aPayment.CashierDate = Date.MinValue Then
						aPayment.Balance = aPayment.PaymentAmount
					End If
				Next
			End If

			For Each oDetail As cTransactionDetail In TempTransactionDetails
				If oDetail.CaseID > 0 Then
					' Each case is opened once and cached by CaseID. CaseFee is bound to that
					' shared case object, so fee updates land on the case that is saved and
					' closed in Finally.
					If Not Post_GlobalCases.ContainsKey(oDetail.CaseID) Then Post_GlobalCases.Add(oDetail.CaseID, GlobalClass.OpenGlobalCase(oDetail.CaseID))
					If oDetail.CaseFeeID > 0 Then
						oDetail.CaseFee = Post_GlobalCases(oDetail.CaseID).CaseFees(oDetail.CaseFeeID)
					End If
				End If
			Next

			If TransactionDetails.Count > 0 Then
				For Each oDetail As cTransactionDetail In TransactionDetails
					' Saved details are merged into the temp list without duplicates, so
					' ProcessDetails handles both new and existing lines.
					If Not TempTransactionDetails.Contains(oDetail) Then
						TempTransactionDetails.Add(oDetail)
						If oDetail.CaseID > 0 Then
							If Not Post_GlobalCases.ContainsKey(oDetail.CaseID) Then Post_GlobalCases.Add(oDetail.CaseID, GlobalClass.OpenGlobalCase(oDetail.CaseID))
							If oDetail.CaseFeeID > 0 Then
								oDetail.CaseFee = Post_GlobalCases(oDetail.CaseID).CaseFees(oDetail.CaseFeeID)
							End If
						End If
					End If
				Next
			End If

			If TransactionPayments.Count > 0 Then
				For Each oPayment As cTransactionPayment In TransactionPayments
					If Not TempTransactionPayments.Contains(oPayment) Then AddTempTransactionPayment(oPayment)
				Next
			End If

			' PostPayments added Account Credit GLs which needed a Temp TransactionID
			For Each oDetail As cTransactionDetail In TempTransactionDetails
				If oDetail.eEntryType = eEntryType.REVERSE Then
					oDetail.CreateGLEntries()
				End If
			Next

			' An omitted cashBondPostDate arrives as Date.MinValue, so the database server
			' time is used instead.
			CashierDate = If(cashBondPostDate = Nothing, _DB.GetCurrentDateTime(), cashBondPostDate)

			CashierByUserID = _DB.CurrentUser.PartyID

			ProcessDetails()

			SaveTransaction(False, eTransactionStatus.NOTSET, cashBondPostDate)

			' The receipt is set after SaveTransaction because an outgoing check uses the
			' negated TransactionID, e.g. ID 4521 gives receipt -4521. Any receipt already
			' assigned is kept.
			If ReceiptNumber = Nothing Then
				If OutgoingCheckTransaction Then
					ReceiptNumber = -1 * TransactionID
				Else
					ReceiptNumber = GlobalClass.SequenceNumbers.GetNextBigSequenceNumber("RECEIPT")
				End If
			End If

			' This second save stores the receipt number assigned just above.
			Me.Save()

			If Not HoldAccountInfos Is Nothing Then
				HoldAccountInfos.UpdateAmounts()
				HoldAccountInfos.Dispose()
				HoldAccountInfos = Nothing
			End If

		Finally
			' Every case opened during this post is closed, even on failure, and the list is
			' cleared so the next Post starts empty.
			For i As Integer = (Post_GlobalCases.Keys.Count - 1) To 0 Step -1
				GlobalClass.CloseGlobalCase(Post_GlobalCases(Post_GlobalCases.Keys(i)), False)
			Next
			Post_GlobalCases.Clear()
		End Try

	End Sub

	Private Sub ProcessDetails()

		Try

			Dim cNewDetail As cTransactionDetail = Nothing

			For iIndex As Integer = 0 To TempTransactionDetails.Count - 1

				cNewDetail = TempTransactionDetails(iIndex)

				' If we have a Detail for a Manually Added fee i.e. this is not fee_allocation
				' then we need to make a quick call to the Fee class to get the Temp values set
				' properly
				If cNewDetail.CaseFeeID <= 0 Then
					cNewDetail.Fee.TempQuantity = cNewDetail.Quantity
					cNewDetail.Fee.TempAmountPaid = Decimal.Zero
					cNewDetail.Fee.TempFeeBaseAmount = cNewDetail.FeeBaseAmount
					cNewDetail.Fee.ReCalculateTemps(0)
				End If


				If cNewDetail.eEntryType = eEntryType.NORMAL Then
					If cNewDetail.AmountOutstanding = Decimal.Zero Then Continue For
					' If there are outstanding disbursements to be paid then this is a normal detail
					' and it needs to be paid.
					ApplyPaymentsToDetail2(cNewDetail)
				Else
					' This processes the Reversals, under the theory that they never balance out, but should be
					' considered the payments, and the original details considered reversals.
					CreateReverseGLsForDetail(cNewDetail)
					cNewDetail.SetAmountOutstanding()

				End If

				' Only manually added fees had their temps set above, so only those are reset.
				If Not (cNewDetail.CaseFeeID > 0) Then cNewDetail.Fee.ResetTemps()

			Next

		Catch ex As Exception
			' Any failure undoes the in-memory changes and deletes the temp GL entries and
			' details, then rethrows so the caller's database transaction can roll back.
			RevertTransaction()

			Throw
		End Try

	End Sub

	Private Function HasNormalDetails() As Boolean

		For Each oDetail As cTransactionDetail In TempTransactionDetails
			If oDetail.eEntryType = eEntryType.NORMAL Then Return True
		Next

		Return False

	End Function

	''' <summary>
	'''   Apply Payments to this Detail
	'''   Remember that a detail has been paid any time the
	'''   Total for Each FeeDisbursement has been paid.
	''' </summary>
	''' <remarks></remarks>
	Private Sub ApplyPaymentsToDetail2(ByRef pcDetail As cTransactionDetail)

		Dim oDisburs As IDisbursement = Nothing
		Dim GLDetail As cGLDetail = Nothing

		Dim dDisbursLeft As Decimal

		Dim GLCredit As cGLDetail = Nothing
		Dim dThisPayment As Decimal

		For iDisbursIndex As Integer = 0 To pcDetail.Disbursements.Count - 1

			oDisburs = pcDetail.Disbursements(iDisbursIndex)

			' Case fee disbursements that are already settled are skipped; other disbursement
			' types fall through to the While test.
			If TypeOf (oDisburs) Is cCaseFeeDisbursement AndAlso oDisburs.AmountOutstanding = 0 Then Continue For

			' Apply Remaining to Each Pay-able Payment
			While oDisburs.AmountOutstanding <> 0 AndAlso cGlobal.ThereExistsAPayment(TempTransactionPayments, pcDetail.Fee)

				' The outstanding amount may be negative; the amount applied is always taken
				' as positive.
				dDisbursLeft = Math.Abs(oDisburs.AmountOutstanding)

				' Payments are drawn in list order until the disbursement is covered. For
				' example, 40 owed against balances of 25 and 30 takes 25, then 15, and leaves
				' 15 on the second payment for later disbursements.
				For Each thisPayment As cTransactionPayment In TempTransactionPayments
					If thisPayment.Balance > 0 Then
						If thisPayment.ShouldPayThisFee(pcDetail.Fee, cGlobal.FoundBondPayment(TempTransactionPayments)) Then

							dThisPayment = 0
							If thisPayment.Balance < dDisbursLeft Then
								dThisPayment = thisPayment.Balance
							Else
								dThisPayment = dDisbursLeft
							End If

							'  For Tracking the amounts applied from new detail to the existing detail
							pcDetail.ApplyAmount(dThisPayment, oDisburs.TableID)

							GLDetail = oDisburs.CreateGLRecord(dThisPayment, pcDetail)

							GLDetail.TransactionPaymentID = thisPayment.TransactionPaymentID         ' Needed, One per Trans-ID
							' Every applied amount needs a balancing offset entry; without one
							' this throws, and ProcessDetails then reverts the transaction.
							GLCredit = GLDetail.CreateOffset
							If Not GLCredit Is Nothing Then
								pcDetail.TempGLDetails.Add(GLCredit)
							Else
								Throw New Exception("Could not create offset gldetail for MasterGLID = " & oDisburs.MasterGLID.ToString)
							End If
							' Reducing the balance here makes later disbursements and details
							' see only what is left of this payment.
							thisPayment.Balance -= dThisPayment
							dDisbursLeft -= dThisPayment
						End If
					End If

					If dDisbursLeft = Decimal.Zero Then Exit For ' No More Disbursements
				Next

			End While

		Next

	End Sub

	Private Shared Sub CreateReverseGLsForDetail(ByRef pcDetail As cTransactionDetail)

		Dim GLDetail As cGLDetail = Nothing
		Dim GLCredit As cGLDetail = Nothing

		' The upper bound is read once, so offsets appended inside this loop are not offset a
		' second time.
		For iIndex As Integer = 0 To pcDetail.TempGLDetails.Count - 1
			GLDetail = pcDetail.TempGLDetails(iIndex)
			GLDetail.DebitCredit(Math.Abs(GLDetail.DisburseAmount))
			GLDetail.CaseBondID = pcDetail.CaseBondID
			GLDetail.TransactionPaymentID = pcDetail.MEMTransactionPaymentID
			GLCredit = GLDetail.CreateOffset
			If Not GLCredit Is Nothing Then
				' The Contains check keeps an offset already in the list from being added
				' again.
				If pcDetail.TempGLDetails.Contains(GLCredit) = False Then pcDetail.TempGLDetails.Add(GLCredit)
			Else
				Throw New Exception("Could not create offset gldetail for MasterGLID = " & GLDetail.MasterGLID.ToString())
			End If
		Next

	End Sub

	Public Overrides Sub Refresh()

		For Each oDetail As cTransactionDetail In TransactionDetails
			oDetail.Dispose()
		Next

		' 03/26/2009 - added code to dispose of transactionpayment objects
		For Each oPayment As cTransactionPayment In TransactionPayments
			oPayment.Dispose()
		Next

		For Each oTransCase As cTransactionCase In TransactionCases
			oTransCase.Dispose()
		Next

		MyBase.Refresh()

	End Sub

#End Region ' Posting

#Region "Dispose"

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If IsDisposed Then Exit Sub
		' The base class is disposed first; the temp collections are disposed here because
		' SaveTransaction does not dispose them.
		MyBase.Dispose(disposing)

		' TempDetails is NOT disposed in a SaveTransaction() statement
		' it must be disposed here
		If Not _TempTransactionDetails Is Nothing Then
			For Each oDetail As cTransactionDetail In _TempTransactionDetails
				oDetail.Dispose()
			Next
		End If
		_TempTransactionDetails = Nothing

		' TempTransactionPayments is NOT disposed in a SaveTransaction() statement
		' it must be disposed here
		If Not _TempTransactionPayments Is Nothing Then
			For Each oPayment As cTransactionPayment In _TempTransactionPayments
				oPayment.Dispose()
			Next
		End If
		_TempTransactionPayments = Nothing

		If Not _PaymentPlan Is Nothing Then
			' The payment plan is disposed only when this object was told to own it and no
			' collection holds it.
			If _disposePaymentPlan AndAlso _PaymentPlan.ParentCollection Is Nothing Then _PaymentPlan.Dispose() ' Only Dispose if it is the FIRST TIME. and not in the collection.
		End If
		_PaymentPlan = Nothing

	End Sub

#End Region ' Dispose

#Region "Overridable Routines that Must be Overridden"

	Public Overrides ReadOnly Property MultiCaseAutoDocket() As Boolean
		Get
			' This Exists only in cReversal; Allows a Reversal to be a mixture
			' of AutoDocket and Non AutoDocket Transaction Details.
			' It is Not necessary for a regular transaction to have this Property.
			Return False
		End Get
	End Property

#End Region ' Overridable Routines that Must be Overridden

#Region "Other Overriden Routines"

	Public Overrides Function ToString() As String

		Return ("TransactionID " & TransactionID.ToString & "  Receipt# " & ReceiptNumber.ToString)

	End Function

	Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)

		' Children are deleted bottom-up, with GL details before their detail, and each child
		' collection is saved before the transaction itself is deleted.
		For Each oTransCase As cTransactionCase In TransactionCases
			oTransCase.Delete(False)
		Next

		TransactionCases.Save()

		For Each oDetail As cTransactionDetail In TransactionDetails
			For Each oGLDetail As cGLDetail In oDetail.GLDetails
				oGLDetail.Delete(False)
			Next
			oDetail.GLDetails.Save()
			oDetail.Delete(False)
		Next

		TransactionDetails.Save()

		For Each oPayment As cTransactionPayment In TransactionPayments
			oPayment.Delete(False)
		Next

		TransactionPayments.Save()

		MyBase.Delete(bSave)

	End Sub

#Region "Child Classes"

	Public Overrides ReadOnly Property TransactionDetails() As cTransactionDetails

		Get

			If _FKT_TransactionDetails Is Nothing Then

				_FKT_TransactionDetails = New cTransactionDetails(_DB_, _GlobalClass)

				' A transaction with no ID yet gets an empty collection without querying the
				' database.
				If Me.ID > 0 Then
					Dim DBC As DbCommand = _DB.GetCommand("SELECT " &
					 _FKT_TransactionDetails.GetCSVListofDBFields &
					 " FROM " & _FKT_TransactionDetails.GetTableName &
					 " td WITH (NOLOCK)" &
					 " WHERE TransactionID = @TransactionID" &
					 " AND RemovedFromReceiptDate IS NULL"
					 )

					DBC.Parameters.Add(_DB.Param("@TransactionID", TransactionID))

					Try
						_FKT_TransactionDetails.Load(DBC)
					Catch
						_FKT_TransactionDetails = Nothing
						Throw
					Finally
						DBC.Dispose()
					End Try
				End If
				_FKT_TransactionDetails.ParentItem = Me
				_FKT_TransactionDetails.ParentTransaction = Me

				InitChildClass(_FKT_TransactionDetails)

			End If

			Return _FKT_TransactionDetails

		End Get

	End Property


	Public Overrides ReadOnly Property TransactionCases() As cTransactionCases

		Get

			If _FKT_TransactionCases Is Nothing Then

				_FKT_TransactionCases = New cTransactionCases(_DB_, _GlobalClass)

				If Me.ID > 0 Then
					Dim DBC As DbCommand = _DB.GetCommand("SELECT " &
					 _FKT_TransactionCases.GetCSVListofDBFields &
					 " FROM " & _FKT_TransactionCases.GetTableName &
					 " WITH (NOLOCK) WHERE TransactionID = @TransactionID" &
					 " AND CaseID > 0"
)

					DBC.Parameters.Add(_DB.Param("@TransactionID", TransactionID))

					Try
										_FKT_TransactionCases.Load(DBC)
					Catch
										_FKT_TransactionCases = Nothing
										Throw
					Finally
										DBC.Dispose()
					End Try
				End If

				_FKT_TransactionCases.ParentItem = Me
				_FKT_TransactionCases.ParentTransaction = Me

				InitChildClass(_FKT_TransactionCases)

			End If

			Return _FKT_TransactionCases

		End Get

	End Property


#End Region ' Child Classes

	Private Sub RevertTransaction()

		If eStatus <> eTransactionStatus.NOTSET Then Exit Sub

		' Case fee, disbursement, bond and restitution state is reverted only when a CaseFee
		' was bound during Post; temp GL entries are deleted before their details.
		For Each oDetail As cTransactionDetail In TempTransactionDetails
			If oDetail.CaseFeeID > 0 AndAlso Not oDetail.CaseFee Is Nothing Then
				oDetail.CaseFee.Revert()
				For Each oDisburs As cCaseFeeDisbursement In oDetail.CaseFee.CaseFeeDisbursements
					oDisburs.Revert()
				Next
				If Not oDetail.CaseBond Is Nothing Then oDetail.CaseBond.Revert()
				If Not oDetail.RestitutionDetail Is Nothing Then oDetail.RestitutionDetail.Revert()
			End If
			For Each oGLDetail As cGLDetail In oDetail.TempGLDetails
				oGLDetail.Delete(True)
			Next
		Next

		For Each oDetail As cTransactionDetail In TempTransactionDetails
			oDetail.Delete(True)
		Next

		Revert()

	End Sub

	Public Sub PostCMF(ByVal pcMF As cMasterFinancial)


		Dim bSuccess As Boolean = False
		Dim oCase As cCase = Nothing

		' Each referenced case is saved before the database transaction starts and again after
		' the transaction has been saved.
		For Each oCaseMF As cCaseMasterFinancial In pcMF
			If oCaseMF.CaseID > 0 Then
				oCase = GlobalClass.OpenGlobalCase(oCaseMF.CaseID)
				If oCase Is Nothing = False Then
					oCase.Save()
					GlobalClass.CloseGlobalCase(oCase, False)
				End If
			End If
		Next

		_DB.PushTrans("cTransaction Post")

		Try
			LoadFromMasterFinancial(pcMF, True)

			Dim dtDate As DateTime = _DB.GetCurrentDateTime()

			If eStatus = eTransactionStatus.MODIFYING Then
				' The original cashier is remembered only for a same-day repost or when the
				' user holds the RepostAsOriginalCashier right; both exit paths clear it
				' again.
				If (Me.CashierDate.Date = dtDate.Date) OrElse GlobalClass.LoggedInParty.Rights.OnlyCanAccess("RepostAsOriginalCashier") Then
					OriginalCashierByUserID = CashierByUserID  ' SAVE THE FACT THAT WE ARE CHANGING THE ORIGINAL CASHIER ON THE SAME DAY.
				End If
			End If

			CashierByUserID = _DB.CurrentUser.PartyID

			' A repost on another day, while that accounting date is still open, keeps the
			' original cashier date plus 2 seconds (10:15:00 becomes 10:15:02), so it stays in
			' the original day's books but sorts after the original entry.
			If eStatus = eTransactionStatus.MODIFYING AndAlso Not AccountingDateIsClosed AndAlso Me.CashierDate.Date <> dtDate.Date Then
				CashierDate = DateAdd(DateInterval.Second, 2, Me.CashierDate)
			Else
				' Set It to Now.
				' Since it is a Mimic, then the dates are getting set to when it was Finalized.
				' The Only Exception Is when this is a Void and Modify. That we Handle.
				CashierDate = dtDate
			End If

			If TransactionDetails.Count > 0 Then
				For Each oDetail As cTransactionDetail In TransactionDetails
					If Not TempTransactionDetails.Contains(oDetail) Then TempTransactionDetails.Add(oDetail)
					For Each oGL As cGLDetail In oDetail.GLDetails
						If Not oDetail.TempGLDetails.Contains(oGL) Then oDetail.TempGLDetails.Add(oGL)
					Next
				Next
			End If

			If TransactionPayments.Count > 0 Then
				For Each oPayment As cTransactionPayment In TransactionPayments
					If Not TempTransactionPayments.Contains(oPayment) Then AddTempTransactionPayment(oPayment)
				Next
			End If

			' The base row is saved before UpdateCaseFees and SaveTransaction.
			MyBase.Save()

			UpdateCaseFees(pcMF)

			SaveTransaction(False, eTransactionStatus.NOTSET, Date.MinValue)

			For Each oCaseMF As cCaseMasterFinancial In pcMF
				If oCaseMF.CaseID > 0 Then
					oCase = GlobalClass.OpenGlobalCase(oCaseMF.CaseID)
					If oCase Is Nothing = False Then
						oCase.Save()
						GlobalClass.CloseGlobalCase(oCase, False)
					End If
				End If
			Next

			GlobalClass.Database.PopTrans()

			bSuccess = True

		Catch ex As Exception

			' On failure the database work is rolled back, a rollback message is sent, and the
			' exception is rethrown.
			_DB.RollbackTransNow()
			_DB.SendRollBackMessage(New FENRIZA.SharedRemoting.cRollBackException(enumRollBackExceptionType.PostAdjustment, ex, True))
			OriginalCashierByUserID = Nothing
			Throw

		Finally
			OriginalCashierByUserID = Nothing

		End Try


		' The receipt number and the refund check description are written only after the
		' database transaction has been committed, and only when no receipt was assigned yet.
		If bSuccess Then
			If Me.ReceiptNumber = 0 Then
				Me.ReceiptNumber = GlobalClass.SequenceNumbers.GetNextBigSequenceNumber("RECEIPT")
				If Me.RefundAmount > 0 Then GlobalClass.Database.ExecuteNonQuery("UPDATE tblCheckDetail SET Description='Refund From Receipt# " & Me.ReceiptNumber.ToString & "' WHERE OriginatingTransactionID=" & Me.TransactionID.ToString)
			End If
			Me.Save()

			HoldAccountInfos.UpdateAmounts()
			For Each sKey As String In HoldAccountInfos.Keys
				' Only cases that are currently open are told to refresh their holding
				' accounts.
				If GlobalClass.CaseIsReferenced(HoldAccountInfos(sKey).CaseID) Then
					DirectCast(GlobalClass.OpenCases(HoldAccountInfos(sKey).CaseID), cGlobal.OpenCaseInfo).CaseObject.RaiseThePropertyChangedEvent(Me, New System.ComponentModel.PropertyChangedEventArgs("CaseHoldingAccounts"))
				End If
			Next
		End If

		HoldAccountInfos.Dispose()
		HoldAccountInfos = Nothing

	End Sub

#End Region ' Other Overriden Routines

End Class ' cTransaction
