' Adds payment bookkeeping to the base transaction. It totals details against payments to decide
' full payment. New payments are staged in a temporary list under negative placeholder IDs, and
' payments are classified by the category of their payment type. It also decides whether the
' cashier date's accounting day is closed, either by calendar day or by a stored closing record.
' The payment plan and accounting date are loaded lazily and cached in fields. Reversal marks the
' transaction MODIFYING, reverses entries, voids details on uncut checks that came from this
' transaction, then saves and reports progress through events.
Imports System.Runtime.InteropServices
Imports FENRIZA.Interfaces
Imports System.Text
Imports ElvaRo.Conversion

Partial Public Class cTransaction
	Inherits cBaseTransaction
       Implements IImageClass


#Region "Private Variables"
       ''' <summary>
       ''' Staging list for details kept apart from TransactionDetails; it is created on first
       ''' access by TempTransactionDetails, so read it through that property, which never returns
       ''' Nothing.
       ''' </summary>
       Private _TempTransactionDetails As Collections.ObjectModel.Collection(Of cTransactionDetail)
	Private _TempTransactionPayments As Collections.ObjectModel.Collection(Of cTransactionPayment)

	Private _AccountingDateIsClosed As Boolean = False
	''' <summary>
	''' Cache reused by AccountingDateIsClosed, which reloads it on every read when auto-close is
	''' off, so its contents reflect the last cashier date looked up.
	''' </summary>
	Private _AccountingDate As cAccountingDate = Nothing

	' Conversion Variables
	Public ConversionVoidReceiptNumber As Integer = 0
	Public ReCashierDate As Date = Date.MinValue ' Reopened cashier date
	Private OriginalCashierByUserID As Integer = 0

	''' <summary>
	''' Backing field for PaymentPlan, filled lazily from PaymentPlanID or set directly by
	''' SetPaymentPlan.
	''' </summary>
	Private _PaymentPlan As cPaymentPlan = Nothing

	Private Post_GlobalCases As SortedList(Of Integer, cCase) = New SortedList(Of Integer, cCase)
	Private HoldAccountInfos As cHoldingAccountInfos = Nothing
	Private _Documents As cDocuments = Nothing

#End Region

	''' <summary>
	''' P/Invoke into the Windows print spooler; returns True on success, and because SetLastError
	''' is set the failure code can be read with Marshal.GetLastWin32Error.
	''' </summary>
	<DllImport("winspool.drv", EntryPoint:="SetDefaultPrinter", CharSet:=CharSet.Auto, SetLastError:=True)> _
	Public Shared Function SetDefaultPrinter(ByVal Name As String) As Boolean
	End Function

#Region "Constructor"
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Passing True to Obsolete turns any compiled call into an error, so this constructor can be
	''' reached only through reflection or serializers.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Builds a populated transaction; with pbSave left at its default of True it is written to the
	''' database before the constructor returns.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal, ByVal transactionName As String, ByVal address1 As String, ByVal address2 As String, ByVal city As String, ByVal state As String, ByVal zip As String, ByVal cashierBy As Integer, Optional ByVal pbSave As Boolean = True)
		Me.New(pDB, pGlobal)
		Me.TransactionName = transactionName
		Me.Address1 = address1
		Me.Address2 = address2
		Me.City = city
		Me.State = state
		Me.Zip = zip
		Me.CashierByUserID = cashierBy
		' Fields are assigned before saving, so the first save already carries the name,
		' address and cashier.
		If pbSave Then
			Me.Save()
		End If
	End Sub
#End Region

	Public Event GoToPaymentWebsite As GoToPaymentWebsiteEventHandler
	Public Event PaymentConfirmed As PaymentConfirmedEventHandler
	Public Event CancelPaymentConfirmationWait As CancelPaymentConfirmationWaitEventHandler

#Region "IsPaidInFull"
	''' <summary>
	''' This just determines if the total of all non-void payments is >= the total of all non-void NORMAL or DOH Fee entries.
	'''   This does not look at any sub accounts.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property PaidInFull() As Boolean
		Get
			' Example: one NORMAL detail with 50 outstanding plus a removed detail of 20, and
			' non-void payments of 30 and 25, gives 55 >= 50, so True; with no qualifying details
			' the total is 0 and the result is True even with no payments.
			Dim TotalOfTradAndDOHFeeEntries As Decimal = 0
			Dim TotalOfAllNonVoidPayments As Decimal = 0

			' Get the total for all NORMAL and DOH Fee entries
			For Each td As cTransactionDetail In Me.TransactionDetails
				' Only details never removed from the receipt count, because an unset Date equals
				' Date.MinValue.
				If td.eEntryType = eEntryType.NORMAL AndAlso td.RemovedFromReceiptDate = Date.MinValue Then
					TotalOfTradAndDOHFeeEntries += td.AmountOutstanding
				End If
			Next

			For Each tp As cTransactionPayment In Me.TransactionPayments
				' Comparing a Date with Nothing means comparing with Date.MinValue, so this picks
				' payments that were never voided.
				If tp.VoidDate = Nothing Then
					TotalOfAllNonVoidPayments += tp.PaymentAmountTendered
				End If
			Next

			Return (TotalOfAllNonVoidPayments >= TotalOfTradAndDOHFeeEntries)
		End Get
	End Property
#End Region

#Region "Payment Plan Property"
	Public ReadOnly Property PaymentPlan() As cPaymentPlan
		Get
			' Loads only when a positive PaymentPlanID exists and nothing is cached; once cached,
			' later changes to PaymentPlanID do not reload, and with no ID and no cached plan the
			' result is Nothing.
			If Me.PaymentPlanID > 0 AndAlso _PaymentPlan Is Nothing Then
				_PaymentPlan = New cPaymentPlan(_DB_, GlobalClass)
				_PaymentPlan.Load(Me.PaymentPlanID)
			End If
			Return _PaymentPlan
		End Get
	End Property

	''' <summary>
	''' SetPaymentPlan sets this to False when a plan instance is supplied from outside.
	''' </summary>
	Private _disposePaymentPlan As Boolean = True
	Public Sub SetPaymentPlan(ByVal ppaymentplan As cPaymentPlan)
		' Replaces the cache whatever PaymentPlanID holds; passing Nothing lets the getter reload
		' from PaymentPlanID on its next read.
		_PaymentPlan = ppaymentplan
		_disposePaymentPlan = False
	End Sub
#End Region

#Region "Should Be In TransactionDetail Functions() As "
	Public Function TotalApplied(ByVal pCaseID As Integer) As Decimal ' 3/31/10
		' A case ID of 0 stands for the whole transaction, so the total of all payments is
		' returned instead of a per-case sum.
		If pCaseID = 0 Then
			Return Me.TransactionPayments.TotalPayments
		End If

		Return Me.TransactionDetails.TotalApplied(pCaseID)
	End Function

	''' <summary>
	''' this way returns the things we not able to purchase
	''' </summary>
	''' <param name="pCaseFeeID"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function TotalAppliedToCaseFee(ByVal pCaseFeeID As Integer) As Decimal
		' Sums AmountPaid over every detail on the fee, whatever its entry type or removal state;
		' TotalAppliedToCaseFee_NORMAL narrows this to NORMAL entries.
		Dim tdAmt As Decimal = 0

		For Each td As cTransactionDetail In Me.TransactionDetails
			If td.CaseFeeID = pCaseFeeID Then
				tdAmt += td.AmountPaid
			End If
		Next

		Return tdAmt
	End Function
	''' <summary>
	''' This does only take the regular or DOH fee charged into account
	''' </summary>
	''' <param name="pCaseFeeID"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function TotalAppliedToCaseFee_NORMAL(ByVal pCaseFeeID As Integer) As Decimal
		Dim tdAmt As Decimal = 0

		For Each td As cTransactionDetail In Me.TransactionDetails
			If td.CaseFeeID = pCaseFeeID AndAlso td.eEntryType = eEntryType.NORMAL Then
				tdAmt += td.AmountPaid
			End If
		Next

		Return tdAmt
	End Function


#End Region

       Public ReadOnly Property OutgoingCheckTransaction As Boolean
           Get
               'Is there a pay dispersement of any kind, return false
               If Me.TransactionDetails.Count < 1 Then Return False
               Dim results As Boolean = False
               ' The query yields the text 'True' or 'False', which CBoolFromObj turns into a
               ' Boolean; Me.ID is an integer formatted into the statement.
               Dim sql As String = "SELECT (CASE WHEN EXISTS(SELECT TOP 1 * FROM tblCheckDetail WHERE TransactionID = {0}) THEN 'True' " & _
                                   "ELSE 'False' END)"
               sql = String.Format(sql, Me.ID)
               results = CBoolFromObj(MyBase._DB.ExecuteScalar(sql))

               Return results
           End Get
       End Property

       ' CHG0031555
       Public Property eStatus() As eTransactionStatus
           Get
               ' Blank or whitespace status gives NOTSET; otherwise Enum.Parse must match a member
               ' name, for example "VOID" gives VOID, while text that matches no name throws, is
               ' caught, and leaves NOTSET.
               If Me.Status.Trim = "" Then
                   Return eTransactionStatus.NOTSET
               Else
                   Dim eNewStat As eTransactionStatus = eTransactionStatus.NOTSET
                   Try
                       eNewStat = CType([Enum].Parse(GetType(eTransactionStatus), Me.Status), eTransactionStatus)
                   Catch ex As Exception
                   End Try
                   Return eNewStat
               End If
           End Get
           Set(ByVal Value As eTransactionStatus)
               ' Stores the member name, for example "MODIFYING", so the getter's Enum.Parse reads
               ' it back to the same value.
               Me.Status = [Enum].GetName(GetType(eTransactionStatus), Value)
           End Set
       End Property

       ''' <summary>
       ''' Checks to see if the accounting date the transaction is in is closed.
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
       Public ReadOnly Property AccountingDateIsClosed() As Boolean
           Get
               ' An unset cashier date equals Date.MinValue and is reported as open.
               If Me.CashierDate = Nothing Then
                   'No cashier date set so it can't be closed.
                   Return False
               End If

               ' With auto-close on, any cashier date other than the day returned by
               ' _DB.GetCurrentDateTime counts as closed, so yesterday gives True and today gives
               ' False.
               If GlobalClass.Settings.AutoCloseAccountingDate = True Then
                   'Every new day, close the accounting day
                   If Me.CashierDate.Date <> _DB.GetCurrentDateTime.Date Then
                       'Cashier date is before the current day, so it's closed
                       Return True
                   Else
                       Return False
                   End If
               Else
                   'still do the old way, the accounting is closed if an entry in the accounting date table exists and a closed date is set.
                   If Me._AccountingDate Is Nothing Then _AccountingDate = New cAccountingDate(_DB_, _GlobalClass)
                   ' The round trip through ToShortDateString drops the time part before the
                   ' lookup; the day is closed only when a row was found and a closing user ID is
                   ' recorded.
                   _AccountingDate.LoadByAccountingDate(CDateFromObj(Me.CashierDate.ToShortDateString))
                   If _AccountingDate.AccountingDateID > 0 AndAlso _AccountingDate.CloseByID > 0 Then
                       Return True
                   Else
                       Return False
                   End If
               End If
           End Get
       End Property

	Public ReadOnly Property TempTransactionPayments() As Collections.ObjectModel.Collection(Of cTransactionPayment)
		Get
			' Created on first read, so callers may add to it without a null check.
			If _TempTransactionPayments Is Nothing Then _TempTransactionPayments = New Collections.ObjectModel.Collection(Of cTransactionPayment)
			Return _TempTransactionPayments
		End Get
	End Property

	Public ReadOnly Property TempTransactionDetails() As Collections.ObjectModel.Collection(Of cTransactionDetail)
		Get
			If _TempTransactionDetails Is Nothing Then _TempTransactionDetails = New Collections.ObjectModel.Collection(Of cTransactionDetail)
			Return _TempTransactionDetails
		End Get
	End Property

	''' <summary>
	''' Outer key is a transaction detail ID, inner key a case fee ID, value an amount; the setter
	''' may store Nothing, which the next get replaces with an empty list.
	''' </summary>
	Private _TransactionDetailFeeDisbursementList As SortedList(Of Integer, SortedList(Of Integer, Decimal)) = Nothing ' T-Detail ID, Case Fee ID, amount
	Public Property TransactionDetailFeeDisbursementList() As SortedList(Of Integer, SortedList(Of Integer, Decimal))
		Get
			If _TransactionDetailFeeDisbursementList Is Nothing Then _TransactionDetailFeeDisbursementList = New SortedList(Of Integer, SortedList(Of Integer, Decimal))
			Return _TransactionDetailFeeDisbursementList
		End Get
		Set(ByVal Value As SortedList(Of Integer, SortedList(Of Integer, Decimal)))
			_TransactionDetailFeeDisbursementList = Value
		End Set
	End Property

#Region "Credit/Debit Cards"
	Public ReadOnly Property NumberCreditCardPayments() As Integer
		Get
			' Counts staged payments only, while HasCreditCardPayment checks TransactionPayments;
			' payment types missing from GlobalClass.PaymentTypes are skipped and the category
			' compare ignores case.
			Dim cnt As Integer = 0

			For Each tp As cTransactionPayment In TempTransactionPayments
				If GlobalClass.PaymentTypes(tp.PaymentTypeID) IsNot Nothing Then
					If String.Compare(GlobalClass.PaymentTypes(tp.PaymentTypeID).PaymentCategory, "CREDIT", StringComparison.OrdinalIgnoreCase) = 0 Then
						cnt += 1
					End If
				End If
			Next
			Return cnt
		End Get
	End Property

	Public ReadOnly Property HasCreditCardPayment() As Boolean
		Get
			Dim tpList As Collections.ObjectModel.Collection(Of cTransactionPayment) = Me.TransactionPayments
			For Each tp As cTransactionPayment In tpList
				' Changed to work with non-hard-coded PaymentTypeIDs
				If GlobalClass.PaymentTypes(tp.PaymentTypeID) IsNot Nothing Then
					If String.Compare(GlobalClass.PaymentTypes(tp.PaymentTypeID).PaymentCategory, "CREDIT", StringComparison.OrdinalIgnoreCase) = 0 Then
						Return True
					End If
				End If
			Next
			Return False
		End Get
	End Property
#End Region

#Region "eCheck"
	Public ReadOnly Property NumberECheckPayments() As Integer
		Get
			' Same rules as the credit-card count, but matching the ECHECK category among staged
			' payments.
			Dim cnt As Integer = 0

			For Each tp As cTransactionPayment In TempTransactionPayments
				If GlobalClass.PaymentTypes(tp.PaymentTypeID) IsNot Nothing Then
					If String.Compare(GlobalClass.PaymentTypes(tp.PaymentTypeID).PaymentCategory, "ECHECK", StringComparison.OrdinalIgnoreCase) = 0 Then
						cnt += 1
					End If
				End If
			Next

			Return cnt
		End Get
	End Property

	Public ReadOnly Property HasECheckPayment() As Boolean
		Get
			' Stops at the first saved payment whose type falls in the ECHECK category, ignoring
			' case.
			Dim tpList As Collections.ObjectModel.Collection(Of cTransactionPayment) = Me.TransactionPayments
			For Each tp As cTransactionPayment In tpList
				If GlobalClass.PaymentTypes(tp.PaymentTypeID) IsNot Nothing Then
					If String.Compare(GlobalClass.PaymentTypes(tp.PaymentTypeID).PaymentCategory, "ECHECK", StringComparison.OrdinalIgnoreCase) = 0 Then
						Return True
					End If
				End If
			Next
			Return False
		End Get
	End Property
#End Region

	Public Function TempPaymentsContainsKey(ByVal pKey As String) As Boolean
		For Each tp As cTransactionPayment In TempTransactionPayments
			' The third argument True makes the key comparison ignore case.
			If String.Compare(tp.ConversionKey, pKey, True) = 0 Then Return True
		Next
		Return False
	End Function


	Public Function GetTempPaymentByConversionKey(ByVal pKey As String) As cTransactionPayment
		For Each tp As cTransactionPayment In TempTransactionPayments
			' Returns the first staged payment with this ConversionKey, or Nothing when none
			' matches.
			If tp.ConversionKey = pKey Then Return tp
		Next
		Return Nothing
	End Function

	Public Function ContainsCaseFeeID(ByVal piCaseFeeID As Integer) As Boolean
		' Looks only at staged details, not at TransactionDetails.
		For Each td As cTransactionDetail In TempTransactionDetails
			If td.CaseFeeID = piCaseFeeID Then Return True
		Next
		Return False
	End Function

	'CHG0031555
	Private Shared Function StringStatusToEnumStatus(ByVal StringStatus As String) As eTransactionStatus
		' Matches exact uppercase text; any other string, including lowercase forms, maps to
		' NOTSET.
		Select Case StringStatus
			Case "FAILED"
				Return eTransactionStatus.FAILED
			Case "OK"
				Return eTransactionStatus.OK
			Case "MODIFYING"
				Return eTransactionStatus.MODIFYING
			Case "MODIFIED"
				Return eTransactionStatus.MODIFIED
			Case "VOID"
				Return eTransactionStatus.VOID
			Case Else
				Return eTransactionStatus.NOTSET
		End Select
	End Function
	Private Shared Function EnumStatusToStringStatus(ByVal peEnumStatus As eTransactionStatus) As String
		' Inverse of StringStatusToEnumStatus; NOTSET and any unlisted value give "NOT SET".
		Select Case peEnumStatus
			Case eTransactionStatus.FAILED
				Return "FAILED"
			Case eTransactionStatus.OK
				Return "OK"
			Case eTransactionStatus.MODIFYING
				Return "MODIFYING"
			Case eTransactionStatus.MODIFIED
				Return "MODIFIED"
			Case eTransactionStatus.VOID
				Return "VOID"
			Case Else
				Return "NOT SET"
		End Select
	End Function


	''' <summary>
	''' Returns the CaseID of the payment, this can be -1, 0 or a valid CaseID.  BUT ONLY Valid if ONE case was payed by this check.
	''' </summary>
	''' <param name="pTransactionPaymentID"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetCaseIDByTransactionPaymentID(ByVal pTransactionPaymentID As Integer) As Integer
		' Scans each detail's GL rows for the payment; the first match on a detail with a positive
		' CaseFeeID returns that fee's case, matches on details without a fee are passed over, and
		' -1 means no case was found.
		For Each td As cTransactionDetail In Me.TransactionDetails
			For Each gl As cGLDetail In td.GLDetails
				If gl.TransactionPaymentID = pTransactionPaymentID Then
					If td.CaseFeeID > 0 Then
						Return cCaseFee.GetCaseIDFromCaseFeeID(td.CaseFeeID)
					End If
				End If
			Next
		Next

		Return -1
	End Function

	Public Sub CopyTransactionFieldsFrom(ByVal t As cTransaction)
		' Copies name and address only; cashier, ID and status stay as they are, and nothing is
		' saved.
		Me.TransactionName = t.TransactionName
		Me.Address1 = t.Address1
		Me.Address2 = t.Address2
		Me.City = t.City
		Me.State = t.State
		Me.Zip = t.Zip
	End Sub

	Public Sub AddTempTransactionPayment(ByVal pcTransactionPayment As cTransactionPayment)
		' A payment already in the list is ignored; an unsaved one with ID 0 gets a negative
		' placeholder, for example -3 when two payments are already staged, while positive IDs are
		' kept.
		If Me.TempTransactionPayments.Contains(pcTransactionPayment) = False Then
			If pcTransactionPayment.TransactionPaymentID = 0 Then
				pcTransactionPayment.TransactionPaymentID = -1 * (Me.TempTransactionPayments.Count + 1)
			End If
			Me.TempTransactionPayments.Add(pcTransactionPayment)
		End If
	End Sub

	Public Sub AddPayment(ByVal pcPaymentType As cPaymentType, ByVal pAmount As Decimal, ByVal psReference As String)
		' Tendered and applied amounts start equal, and CaseBondID is set to -1.
		Dim cTransactionPayment As New cTransactionPayment(Me._DB_, _GlobalClass)
		With cTransactionPayment
			.ReferenceNumber = psReference
			.PaymentTypeID = pcPaymentType.PaymentTypeID
			.PaymentAmountTendered = pAmount
			.PaymentAmount = pAmount
			.eStatus = eTransactionStatus.OK
			.CaseBondID = -1	' Revisit this when change is actually made to tblTranactionPayment table
		End With
		AddTempTransactionPayment(cTransactionPayment)
	End Sub

	Public Function AddPayment(ByVal pcPaymentType As cPaymentType, ByVal pAmount As Decimal, ByVal psReference As String, ByRef pcObject As FENRIZA.SharedRemoting.FENRIZABaseClassItem, Optional ByVal pestreaturePayment As cTransactionPayment = Nothing) As cTransactionPayment
           Dim cTransactionPayment As cTransactionPayment
           ' A supplied payment object is reused and its fields overwritten; otherwise a new one
           ' is created.
           If pestreaturePayment IsNot Nothing Then
               cTransactionPayment = pestreaturePayment
           Else
               cTransactionPayment = New cTransactionPayment(Me._DB_, _GlobalClass)
           End If
		With cTransactionPayment
			.ReferenceNumber = psReference
			.PaymentTypeID = pcPaymentType.PaymentTypeID
			.PaymentAmountTendered = pAmount
			.PaymentAmount = pAmount
			.eStatus = eTransactionStatus.OK
			' Makes sure the CaseBndID (used for A/R) isn't set to -1
			If pcObject IsNot Nothing Then
				' A bond sets CaseBondID and a restitution sets RestitutionID; any other object
				' type leaves both unchanged.
				Select Case True
					Case TypeOf pcObject Is cCaseBond
						.CaseBondID = DirectCast(pcObject, cCaseBond).CaseBondID
					Case TypeOf pcObject Is cRestitution
						.RestitutionID = DirectCast(pcObject, cRestitution).RestitutionID
				End Select
			End If
		End With
           Me.AddTempTransactionPayment(cTransactionPayment)

           Return cTransactionPayment
	End Function

	Public Function VoidedPayments(ByVal pDate As Date) As Decimal
		Dim tp As Decimal = 0
		For Each _res As cTransactionPayment In Me.TransactionPayments
			' Sums PaymentAmount for payments voided on the same calendar day as pDate; because an
			' unvoided payment's VoidDate is Date.MinValue, passing Date.MinValue counts the
			' never-voided ones.
			If _res.VoidDate.Date = pDate.Date Then
				tp += _res.PaymentAmount
			End If
		Next
		Return tp
	End Function

#Region "Reverse Transaction"
       ' Reverse all entries

       Public Function ReverseTransaction(ByVal dReverseDate As Date, _
                                          ByVal piReverseByUserID As Integer, _
                                          Optional ByVal ignoreEscrowReverse As Boolean = False) As System.Text.StringBuilder

           Dim sbMessageToLog As New System.Text.StringBuilder

           Try
               ' The status is marked before any entry changes and is not reset in this method.
               Me.eStatus = eTransactionStatus.MODIFYING

               ' Reverse the entries
               Me.ReverseEntries(dReverseDate, piReverseByUserID, ignoreEscrowReverse)

               'Update any related chexk that has this transaction with outgoing money, don't save yet though
               Me.VoidRelatedCheckDetails()

			' Progress is announced as one step and completed only after Save returns; the bare
			' rethrow keeps the original stack trace and skips UpdateProgress on failure.
			RaiseEvent RestartProgress("Saving transaction", 1, 0)
			Save()
               RaiseEvent UpdateProgress(1)
           Catch
               Throw
           End Try
           Return sbMessageToLog
       End Function


       ''' <summary>
       ''' Shared, so one handler receives every check changed by any transaction instance.
       ''' </summary>
       Public Shared Event CheckChanged As CheckChangedEventHandler
       Public Sub VoidRelatedCheckDetails()
           'Scan for related Check
           Dim LstRelated As List(Of Integer) = cCheck.CheckIDFromOriginatingTransactionID(Me.ID, GlobalClass.Database)
           Dim oCheck As cCheck = Nothing

           For Each idCheck As Integer In LstRelated
			oCheck = New cCheck(_DB_, GlobalClass)
               oCheck.Load(idCheck)

               'Is this non cut, hence no checknumber?
               Dim bChanged As Boolean = False
               ' Only checks not yet cut, with CheckNumber 0, are altered; printed checks keep
               ' their details.
               If oCheck.CheckNumber = 0 Then
                   'Please go ahead and void those details.  We do not want issues as to why check details exists but no apparent origin.
                   Dim oDetail As cCheckDetail = Nothing
                   ' Runs from the end so the remaining indexes stay valid if InvalidateDetail
                   ' removes the item from CheckDetails.
                   For x As Integer = oCheck.CheckDetails.Count - 1 To 0 Step -1
                       oDetail = oCheck.CheckDetails(x)
                       If oDetail.OriginatingTransactionID = Me.ID Then
                           oCheck.InvalidateDetail(oDetail.ID, True)
                           bChanged = True
                       End If
                   Next
               End If

               ' The check is saved and announced only when a detail was invalidated, but it is
               ' disposed on every pass.
               If bChanged Then
                   'Lets save the change and alert anyone that might need to know this info.
                   oCheck.Save()
                   RaiseEvent CheckChanged(oCheck)
               End If
               oCheck.Dispose()
               oCheck = Nothing
           Next
       End Sub

#End Region

   End Class
