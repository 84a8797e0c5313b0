''' <summary>
''' Sorts the fees of a master financial into buckets keyed by fee payment priority, spreads each
''' payment across those buckets in ascending key order, and posts the per-disbursement amounts that
''' come back onto the fees. The first constructor builds buckets for every case, optionally
''' filtered by payment plan. The second sets up a waiver: it trims one case to the selected fees,
''' reverses their priorities, adds a cash payment for the waived amount and applies it at once.
''' ApplyPayments handles bond payments before all others and ends by updating each fee's and case's
''' control values.
''' </summary>
Public Class ProRataCollection
	Implements System.IDisposable

	''' <summary>
	''' Key -100 collects fees of the case with ID -1 and non-group fees, so with keys of -100 or
	''' above that bucket is paid first.
	''' </summary>
	Public Property FeePayPriority As New SortedList(Of Integer, ProRataFeePriorityCollection)
	''' <summary>
	''' A negative value turns off the plan filter in AddCMF, so every fee is bucketed.
	''' </summary>
	Public Property PaymentPlanID As Integer = -1
	''' <summary>
	''' Set only by the waiver constructor; while true, AddCMF skips the restitution-alone check.
	''' </summary>
	Private Property Waiving As Boolean = False
	''' <summary>
	''' One tracker is handed to every bucket and cleared at the start of each payment, so its state
	''' carries across priorities within a payment but not between payments.
	''' </summary>
	Private Property TrackerPrime As New PaymentTracker

	Private _master As cMasterFinancial = Nothing
	Public ReadOnly Property MasterFinancial As cMasterFinancial
        Get
            Return _master
        End Get
	End Property

	''' <summary>
	''' If master is Nothing no buckets are built and ApplyPayments does nothing.
	''' </summary>
	Public Sub New(master As cMasterFinancial, payPlanID As Integer, pglobals As cGlobal, pmode As BMDLEnums.ReceiptMode)
		_master = master
		Me.PaymentPlanID = payPlanID
		If master IsNot Nothing Then
			For Each cmf In master
				AddCMF(cmf, Me.PaymentPlanID, pglobals, pmode)
			Next
		End If
	End Sub


	Public Sub New(ByVal mf As cMasterFinancial, _
	 ByVal fees As List(Of cCaseFee), _
	 ByVal pglobals As cGlobal, _
	 ByVal amountToWaive As Decimal, _
		ByVal includeInterest As Boolean)

		' The first fee with a positive CaseFeeID locates the case to waive; without one, or
		' without a parent case, the object stays empty and ApplyPayments does nothing.
		Dim refFee As cCaseFee = (From x In fees Where x.CaseFeeID > 0).FirstOrDefault

		If refFee IsNot Nothing Then
			If refFee.ParentCaseFees IsNot Nothing Then
				If refFee.ParentCaseFees.ParentCase IsNot Nothing Then

					Waiving = True

					PaymentPlanID = -1

					_master = mf
					' A case with ID -1 is added; AddCMF sends any fees of such a case to the -100
					' bucket.
					Dim pc As New cCase(pglobals.Database, pglobals)
					pc.CaseID = -1
					_master.AddCase(pc)
					_master.AddCase(refFee.ParentCaseFees.ParentCase)

					Dim cmf = (From x In _master Where x.CaseID = refFee.ParentCaseFees.ParentCase.CaseID).FirstOrDefault

					Dim projections As New List(Of Integer)
					Dim exceptions As New List(Of Integer)
					Dim disbcaseFeeDisbursementID As Integer = 0

					Dim outstanding As Decimal = 0
					'turn on all of cases's CaseFees FeePaymentPriority for this refFeeID
					'so that it flows down cleanly thru ApplyPayments()
					If cmf IsNot Nothing Then
						For Each f In cmf.Fees

							Dim filteredFee = (From x In fees Where x.CaseFeeID = f.CaseFeeID).FirstOrDefault
							If filteredFee IsNot Nothing Then 'those selected to waive

								' Subtracting from 1000 reverses the order, e.g. priorities 10 and
								' 20 become 990 and 980, so the fee normally paid last is waived
								' first.
								f.FeePaymentPriority = 1000 - f.FeePaymentPriority
								f.SetPreviousPaid(Decimal.Zero)
								' Without interest the unpaid interest is removed, e.g. 150
								' outstanding with 30 accrued and 10 paid gives 130.
								f.SetTotalFee(If(includeInterest, f.AmountOutstanding, f.AmountOutstanding - (f.InterestAccrued - f.InterestPaid)))
								f.AllocationAmount = f.TotalFee
								outstanding += f.TotalFee
								f.SetRestitutionPreviousPaid(Decimal.Zero)
								f.SetRestitutionTotalFee(If(includeInterest, f.RestitutionAmountOutstanding, f.RestitutionAmountOutstanding - (f.InterestAccrued - f.InterestPaid)))
								' Zeroed only after both totals above have used the interest
								' values.
								If Not includeInterest Then
									f.InterestAccrued = Decimal.Zero
									f.InterestPaid = Decimal.Zero
								End If

								' Bail bond disbursements stay only when interest is included; the
								' rest are gathered and removed after the loop, since removing
								' inside For Each would break the enumeration.
								For Each d In f.Disbursements
									If (includeInterest) OrElse (Not includeInterest AndAlso pglobals.FeeDisbursements_Get(d.FeeDisbursementID).FeeDisbursementType <> BMDLEnums.FeeDisbursementType.BailBondFees) Then

										d.SetPriority(1000 - d.Priority)
										d.TotalAmount = d.AmountOutstanding
										d.TotalPaid = Decimal.Zero
									Else
										exceptions.Add(d.CaseFeeDisbursementID)
									End If
								Next
								For Each caseFeeDisbursementID In exceptions
									disbcaseFeeDisbursementID = caseFeeDisbursementID
									Dim oldDisb As cFeeDisbursementThumbnail = f.Disbursements.FirstOrDefault(Function(x) x.CaseFeeDisbursementID = disbcaseFeeDisbursementID)
									If oldDisb IsNot Nothing Then
										f.Disbursements.Remove(oldDisb)
										oldDisb.Dispose()
										oldDisb = Nothing
									End If
								Next
								' Emptied per fee so one fee's IDs are not looked up on the next.
								exceptions.Clear()
							Else
								' Unselected fees are removed afterwards, leaving only the
								' selected fees to receive the waiver.
								projections.Add(f.CaseFeeID)
							End If
						Next
						' Caps what the case can take at the sum of the selected fees' totals.
						cmf.MaxAmountCanPayOnCase = outstanding
					End If
					'delete all those that showed up as exceptions
					'delete all those projections also
					Dim deletedFee As cFeeThumbnail = Nothing
					For Each projCaseFeeID In projections
						' The variable captured by the lambda now holds a case fee ID.
						disbcaseFeeDisbursementID = projCaseFeeID
						deletedFee = cmf.Fees.FirstOrDefault(Function(x) x.CaseFeeID = disbcaseFeeDisbursementID)
						If deletedFee IsNot Nothing Then
							cmf.Fees.Remove(projCaseFeeID)
							deletedFee.Dispose()
						End If
						deletedFee = Nothing
					Next

					'pump in the global cash payment to waive the amountToWaive
					Dim paytype As cPaymentType = (From x In pglobals.PaymentTypes Where x.PaymentCategory.ToLower = "cash").FirstOrDefault
					Dim oPayment As New cPayment(paytype, amountToWaive)
					_master.AddPayment(oPayment, pglobals)

					'normal
					For Each cmf In _master
						' Plan ID -1 buckets every remaining fee of every case, including the
						' added -1 case.
						AddCMF(cmf, -1, pglobals, BMDLEnums.ReceiptMode.NewTransaction)
					Next
					ProcessWaive(pglobals)

				End If
			End If
		End If
	End Sub

	Private Sub ProcessWaive(pglobals As cGlobal)
		ApplyPayments(pglobals, False)
	End Sub

	Private Sub AddCMF(pcmf As cCaseMasterFinancial, planID As Integer, pglobals As cGlobal, pmode As BMDLEnums.ReceiptMode)
		Dim hasRestitutionLeft As Boolean = False
		If Not Waiving Then
			'set up so only restitution has a cmf available to it now
			If pglobals.Settings.CashierRestitutionAlone Then
				' Outside batch mode, one restitution fee with money still owing makes the case
				' restitution-only; Exit For means only that first fee has its Conundrum cleared.
				If Not pmode = BMDLEnums.ReceiptMode.BatchTransaction Then
					For Each f In pcmf.Fees
						If pglobals.CourtTypes.IsRestitutionFee(f.FeeID) AndAlso f.EffectiveAmountOutstanding > Decimal.Zero Then
							f.Conundrum = Nothing 'force conundrum
							hasRestitutionLeft = True
							Exit For
						End If
					Next
				End If
			End If
		End If
		'/////////////////////////////////////////////////////////////

		If pcmf IsNot Nothing Then
			For Each f In pcmf.Fees
				If pcmf.CaseID = -1 Then
					If Not FeePayPriority.ContainsKey(-100) Then FeePayPriority.Add(-100, New ProRataFeePriorityCollection(-100))
					FeePayPriority(-100).AddFee(pcmf, f)
				Else


					If f.FeeType = BMDLEnums.FeeCategory.NonGroup Then

						If Not FeePayPriority.ContainsKey(-100) Then FeePayPriority.Add(-100, New ProRataFeePriorityCollection(-100))
						FeePayPriority(-100).AddFee(pcmf, f)
					Else

						' When restitution is pending, non-restitution group fees of this case get
						' no bucket and so receive nothing.
						If hasRestitutionLeft Then
							If pglobals.CourtTypes.IsRestitutionFee(f.FeeID) Then
								'let it slide thru
							Else
								Continue For
							End If
						End If
						If planID < 0 OrElse f.PaymentPlanID = planID Then
							If Not FeePayPriority.ContainsKey(f.FeePaymentPriority) Then FeePayPriority.Add(f.FeePaymentPriority, New ProRataFeePriorityCollection(f.FeePaymentPriority))
							FeePayPriority(f.FeePaymentPriority).AddFee(pcmf, f)
						End If
					End If
				End If
			Next
		End If

	End Sub

	Public Sub ApplyPayments(pGlobals As cGlobal, frombondrelease As Boolean)
		If MasterFinancial IsNot Nothing Then

			Dim proRataAmount As Decimal = 0
			Dim payProRata As SortedList(Of String, Decimal) = New SortedList(Of String, Decimal)

			' Bond payments match "BOND" ignoring case, and a VoidDate of Date.MinValue marks a
			' payment as not voided.
			For Each p In MasterFinancial.GlobalPayments.Where(Function(x) String.Compare(x.PaymentType, "BOND", True) = 0 AndAlso x.VoidDate = Date.MinValue AndAlso Not x.DoNotApply).ToList()

				TrackerPrime.Clear()
				' Rebuilt per payment from fees with allocation left, on cases that use bonds and
				' can still take money, whose fee this payment type can pay.
				p.CanPayFeeIDS.Clear()

				For Each cmf In MasterFinancial
				If Not cmf.UseBonds Then
					Continue For
				ElseIf cmf.MaxAmountCanPayOnCaseRightNow <= Decimal.Zero Then
					Continue For
				Else
					For Each f In cmf.Fees
						If f.AllocationAmount > Decimal.Zero AndAlso pGlobals.PaymentTypes.Item(p.PaymentTypeID).CanPayFee(f.FeeID) Then

							If Not p.CanPayFeeIDS.Contains(f.FeeID) Then p.CanPayFeeIDS.Add(f.FeeID)

						End If
					Next
				End If
			Next


				Dim proRataResults As SortedList(Of String, Decimal) = Nothing
				' Each bucket returns amounts keyed by ProRataID; Add throws if two buckets return
				' the same key for one payment.
				For Each iPriority In (From x In FeePayPriority Order By x.Key Select x.Value)

					iPriority.TrackerPrime = TrackerPrime
					proRataResults = iPriority.ApplyPayment(p, pGlobals)
					For Each key As KeyValuePair(Of String, Decimal) In proRataResults
						payProRata.Add(key.Key, key.Value)
					Next
					proRataResults.Clear()
					proRataResults = Nothing

				Next	  ' next priority


				For Each cmf In MasterFinancial '   just in case there was a duplication from different cases of a feeid

					For Each f In cmf.Fees

						For Each disb In f.Disbursements
							' A matched amount is added to the disbursement and the fee's
							' AmountApplied, and also to InterestPaid when the global fee
							' definition marks that disbursement as a payment-plan fee.
							If payProRata.ContainsKey(disb.ProRataID) Then

								proRataAmount = payProRata.Item(disb.ProRataID)
								disb.TotalPaid += proRataAmount
								disb.Payments.AddDisbursementPayment(p, proRataAmount)
								f.AmountApplied += proRataAmount
								If pGlobals.Fees(f.FeeID).FeeDisbursements.Contains(disb.FeeDisbursementID) Then
									If pGlobals.Fees(f.FeeID).FeeDisbursements(disb.FeeDisbursementID).FeeCalculationType = BMDLEnums.FeeCalculationType.PaymentPlanFee Then
										f.InterestPaid += proRataAmount
									End If
								End If
							End If
						Next

					Next
				Next
				' Emptied so the next payment's results start fresh.
				payProRata.Clear()
			Next 'next bond payment

			'OK, now for the cash part

			For Each p In MasterFinancial.GlobalPayments.Where(Function(x) String.Compare(x.PaymentType, "BOND", True) <> 0 AndAlso x.VoidDate = Date.MinValue AndAlso Not x.DoNotApply).ToList()

				' Every other live, applicable payment is handled like a bond payment, except the
				' UseBonds check is not applied.
				TrackerPrime.Clear()
				p.CanPayFeeIDS.Clear()


				For Each cmf In MasterFinancial
					If cmf.MaxAmountCanPayOnCaseRightNow > Decimal.Zero Then
						For Each f In cmf.Fees
							If f.AllocationAmount > Decimal.Zero AndAlso pGlobals.PaymentTypes.Item(p.PaymentTypeID).CanPayFee(f.FeeID) Then

								If Not p.CanPayFeeIDS.Contains(f.FeeID) Then p.CanPayFeeIDS.Add(f.FeeID)

							End If
						Next
					End If
				Next


				Dim proRataResults As SortedList(Of String, Decimal) = Nothing
				For Each iPriority In (From x In FeePayPriority Order By x.Key Select x.Value)

					iPriority.TrackerPrime = TrackerPrime
					proRataResults = iPriority.ApplyPayment(p, pGlobals)
					For Each key As KeyValuePair(Of String, Decimal) In proRataResults
						payProRata.Add(key.Key, key.Value)
					Next
					proRataResults.Clear()
					proRataResults = Nothing

				Next		' next priority

				For Each cmf In MasterFinancial '   just in case there was a duplication from different cases of a feeid

					For Each f In cmf.Fees

						For Each disb In f.Disbursements
							If payProRata.ContainsKey(disb.ProRataID) Then

								proRataAmount = payProRata.Item(disb.ProRataID)
								disb.TotalPaid += proRataAmount
								disb.Payments.AddDisbursementPayment(p, proRataAmount)
								f.AmountApplied += proRataAmount
								If pGlobals.Fees(f.FeeID).FeeDisbursements.Contains(disb.FeeDisbursementID) Then
									If pGlobals.Fees(f.FeeID).FeeDisbursements(disb.FeeDisbursementID).FeeCalculationType = BMDLEnums.FeeCalculationType.PaymentPlanFee Then
										f.InterestPaid += proRataAmount
									End If
								End If
							End If
						Next

					Next
				Next
				payProRata.Clear()
			Next 'next paymnet

			' Runs once, after every payment has been posted.
			For Each cmf In MasterFinancial
				For Each f In cmf.Fees
					f.UpdateContol()
				Next
				cmf.UpdateControl()
			Next

		End If
	End Sub



#Region "IDisposable Support"
	Private disposedValue As Boolean ' To detect redundant calls

	' IDisposable
	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not Me.disposedValue Then

			If FeePayPriority IsNot Nothing Then
				' Buckets are disposed from the end and removed one by one; the property is then
				' Nothing.
				For x = FeePayPriority.Count - 1 To 0 Step -1
					FeePayPriority.ElementAt(x).Value.Dispose()
					FeePayPriority.RemoveAt(x)
				Next
				FeePayPriority.Clear()
				FeePayPriority = Nothing
			End If
			' The master is released, not disposed.
			_master = Nothing

		End If
		Me.disposedValue = True
	End Sub

	' This code added by Visual Basic to correctly implement the disposable pattern.
	Public Sub Dispose() Implements IDisposable.Dispose
		Me.Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub
#End Region

End Class
