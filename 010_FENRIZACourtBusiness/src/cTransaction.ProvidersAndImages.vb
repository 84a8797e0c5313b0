' Chooses the card or electronic-check provider for a payment, and holds database helpers for bond
' amounts, receipt, check and case lookups. It also lets a transaction act as an IImageClass with
' attached documents, and can clone a transaction for check reissue or render its receipt as a PDF
' stream. A provider is chosen by one of two paths: a settings string containing a semicolon is
' passed to cGlobal.CreateNewInstance, and any other value is matched by name. For name matching,
' the payment's type leads to a configured provider record, with a global setting as the fallback.
' The documents collection is loaded once and cached until ReloadDocuments clears it, and child
' document events are re-raised from this transaction.
Option Explicit On
Option Strict On

Imports fenriza.CS
Imports fenriza
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Validators
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CourtFunctions.cUpdateCase
Imports CourtFunctions.cUpdateDefendant
Imports CitePay
Imports BMCreditCardInterface
Imports ElvaRo.Conversion
Imports Newtonsoft.Json
Imports FENRIZA.Court.cConstants
Imports CourtDataLayer

Partial Public Class cTransaction
    Inherits cBaseTransaction
    Implements IImageClass

    ''' <summary>
    ''' Builds the e-check provider for a cTransactionPayment. An unrecognised name returns Nothing
    ''' here, unlike the card path, which falls back to a default adapter.
    ''' </summary>
    Private Function GetECheckProvider(ByVal payment As cTransactionPayment) As IBMCreditCardProvider
        ' A trimmed ECheckProvider setting containing a semicolon goes whole to
        ' cGlobal.CreateNewInstance, and the result is cast to the provider interface, so matching
        ' by name is skipped entirely.
        If If(GlobalClass.Settings.ECheckProvider, "").Trim.IndexOf(";") > -1 Then
            Return CType(cGlobal.CreateNewInstance(GlobalClass.Settings.ECheckProvider.Trim), IBMCreditCardProvider)
        Else
            Dim strProviderName As String = String.Empty
            ' AndAlso short-circuits in order, so neither indexer runs unless PaymentTypeID is
            ' positive and both the payment type and its provider id are present in the global
            ' collections.
            If payment.PaymentTypeID > 0 AndAlso GlobalClass.PaymentTypes.Contains(payment.PaymentTypeID) AndAlso GlobalClass.PaymentProviders.Contains(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID) Then
                strProviderName = GlobalClass.PaymentProviders(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID).ProviderType
            Else
                ' The fallback reads the CreditCardProvider setting rather than ECheckProvider, so
                ' a payment with no usable type gets whichever name the card setting holds.
                strProviderName = If(GlobalClass.Settings.CreditCardProvider, "")
            End If
            ' Names match after trimming and lowercasing, so " SelroVio " selects the selrovio
            ' provider.
            Select Case strProviderName.Trim.ToLower
                Case "dalnolia"
                    Return New JalvaVex.DalnoLiaProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case "selrovio"
                    Return New jalraTia.selroVioProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case "globalpayments"
                    Return New GlobalPaymentsLib.GlobalPaymentsProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case "ncourtsecure"
                    Return New jalraTia.selroVioSecureProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case Else
                    Return Nothing
            End Select
        End If
    End Function

    ''' <summary>
    ''' Dispatches on the flag. Because the parameter is typed cPayment, the e-check branch binds to
    ''' the cPayment overload of GetECheckProvider, not the cTransactionPayment one.
    ''' </summary>
    Private Function GetPaymentProvider(ByVal creditCard As Boolean, ByVal payment As cPayment) As IBMCreditCardProvider
        If creditCard Then
            Return GetCreditCardProvider(payment)
        Else
            Return GetECheckProvider(payment)
        End If
    End Function

    ''' <summary>
    ''' Resolves a provider name the same way as the e-check path. It also keeps the matched
    ''' cPaymentProvider record so that providers needing per-record settings can be built from it.
    ''' </summary>
    Private Function GetCreditCardProvider(ByVal payment As cPayment) As IBMCreditCardProvider
        If If(GlobalClass.Settings.CreditCardProvider, "").Trim.IndexOf(";") > -1 Then
            Return CType(cGlobal.CreateNewInstance(GlobalClass.Settings.CreditCardProvider.Trim), IBMCreditCardProvider)
        Else
            Dim strProviderName As String = String.Empty
            ' Stays Nothing on the fallback branch, so the name-based overload receives no record
            ' whenever the global setting supplied the name.
            Dim oProvider As cPaymentProvider = Nothing
            If payment.PaymentTypeID > 0 AndAlso GlobalClass.PaymentTypes.Contains(payment.PaymentTypeID) AndAlso GlobalClass.PaymentProviders.Contains(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID) Then
                oProvider = GlobalClass.PaymentProviders(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID)
                strProviderName = oProvider.ProviderType
            Else
                strProviderName = If(GlobalClass.Settings.CreditCardProvider, "")
            End If
            ' Hands off to the string overload, which never returns Nothing because unmatched
            ' names fall through to the default adapter.
            Return GetCreditCardProvider(strProviderName, oProvider)
        End If
    End Function

    ''' <summary>
    ''' Maps a provider name to an instance after trimming and lowercasing it. Unmatched names,
    ''' including an empty string, produce CreditChargeAdapter.ChargeAdapter built from the global
    ''' Username, Password and EndPoint.
    ''' </summary>
    Private Function GetCreditCardProvider(ByVal paymentProviderName As String, ByVal paymentProvider As cPaymentProvider) As IBMCreditCardProvider
        Select Case paymentProviderName.Trim.ToLower
            Case "dalnolia"
                Return New JalvaVex.DalnoLiaProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
            Case "selrovio"
                Return New jalraTia.selroVioProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
            Case "globalpayments"
                Return New GlobalPaymentsLib.GlobalPaymentsProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
            Case "speedpay"
                ' When a provider record is available, its CreateSettings output takes precedence
                ' over the global credentials. Without one, the global Username, Password and
                ' EndPoint are used.
                If paymentProvider IsNot Nothing Then
                    Return New SpeedPayLib.SpeedPayProvider(paymentProvider.CreateSettings())
                End If
                Return New SpeedPayLib.SpeedPayProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
            Case "ncourtsecure"
                If paymentProvider IsNot Nothing Then
                    Return New jalraTia.selroVioSecureProvider(paymentProvider.CreateSettings())
                End If
                Return New jalraTia.selroVioSecureProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
            Case "citepay"
                ' This case and the next call CreateSettings on paymentProvider without a Nothing
                ' check, so callers must pass a resolved provider record whenever the name is one
                ' of these two.
                Return New CitePay.CitePayProvider(paymentProvider.CreateSettings())
            Case "pioneerpayments"
                Return New PioneerPaymentsLib.PioneerPaymentsProvider(paymentProvider.CreateSettings())
            Case Else
                Return New CreditChargeAdapter.ChargeAdapter(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
        End Select
    End Function

    ''' <summary>
    ''' Same selection as the cTransactionPayment overload, but it accepts a cPayment. Names are
    ''' matched after trimming and lowercasing, and unknown names return Nothing.
    ''' </summary>
    Private Function GetECheckProvider(ByVal payment As cPayment) As IBMCreditCardProvider
        If If(GlobalClass.Settings.ECheckProvider, "").Trim.IndexOf(";") > -1 Then
            Return CType(cGlobal.CreateNewInstance(GlobalClass.Settings.ECheckProvider.Trim), IBMCreditCardProvider)
        Else
            Dim strProviderName As String = String.Empty
            If payment.PaymentTypeID > 0 AndAlso GlobalClass.PaymentTypes.Contains(payment.PaymentTypeID) AndAlso GlobalClass.PaymentProviders.Contains(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID) Then
                strProviderName = GlobalClass.PaymentProviders(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID).ProviderType
            Else
                ' As in the other e-check overload, the fallback name comes from the
                ' CreditCardProvider setting.
                strProviderName = If(GlobalClass.Settings.CreditCardProvider, "")
            End If
            Select Case strProviderName.Trim.ToLower
                Case "dalnolia"
                    Return New JalvaVex.DalnoLiaProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case "selrovio"
                    Return New jalraTia.selroVioProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case "globalpayments"
                    Return New GlobalPaymentsLib.GlobalPaymentsProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case "ncourtsecure"
                    Return New jalraTia.selroVioSecureProvider(GlobalClass.Settings.Username, GlobalClass.Settings.Password, GlobalClass.Settings.EndPoint)
                Case Else
                    Return Nothing
            End Select
        End If
    End Function

    ''' <summary>
    ''' Zeroes every tblCaseBond reference to a transaction in the two listed columns, one UPDATE
    ''' per column. A row that holds the id in both columns is cleared in both, and a non-positive
    ''' id runs no SQL.
    ''' </summary>
    Public Shared Sub RemoveReferencesFromtblCasebond(ByVal piTransactionID As Integer)
        If piTransactionID > 0 Then
            Dim fields As String() = {"ForfeitTransactionID", "PostTransactionID"}
            ' The column name fills both {0} and {1}, so each UPDATE only zeroes the column in
            ' rows where that same column equals the id.
            Dim insertSQL As String = "UPDATE tblCaseBond SET {0} = 0 WHERE {1} = {2}"
            For Each strField As String In fields
                DataBaseShared.ExecuteNonQuery(String.Format(insertSQL, strField, strField, piTransactionID))
            Next
            Array.Clear(fields, 0, fields.Length)
            Array.Resize(fields, 0)
            fields = Nothing
        End If
    End Sub
    Public Shared Function AmountRemainingOnGeneralBondRecipt(ByVal pFeeID As Integer, ByVal pReceiptNumber As Long) As Decimal
        'this will pull the amount remaining on a transaction, in the case gb is paid partial the tt will pull the remainder.
        'used previously in the required field screen of the the refund transfer, between an open gb and a closed gb
        'currently only used in the refund after post, from gb to tt
        'would be used for a bond to bond refund

        Dim strSQL As New System.Text.StringBuilder
        Dim dAmount As Decimal = 0
        ' A non-positive fee or receipt number skips the query and returns 0.
        If pFeeID > 0 AndAlso pReceiptNumber > 0 Then
            strSQL.AppendLine("SELECT ")
            ' Negating each DisburseAmount before summing turns disbursements into a remaining
            ' balance. For example, GL rows of -50 and 20 give 50 + (-20) = 30.
            strSQL.AppendLine("  SUM(-1 * gl.DisburseAmount) as AmountRemaining")
            strSQL.AppendLine("FROM tblTransaction t WITH (NOLOCK)")
            strSQL.AppendLine("  INNER JOIN tblTransactionDetail td WITH (NOLOCK)")
            strSQL.AppendLine("    ON t.TransactionID = td.TransactionID AND td.FeeID = {0}")
            strSQL.AppendLine("  INNER JOIN tblGLDetail gl WITH (NOLOCK)")
            strSQL.AppendLine("    ON td.TransactionDetailID = gl.TransactionDetailID")
            strSQL.AppendLine("  INNER JOIN tblMasterGL mgl WITH (NOLOCK)")
            strSQL.AppendLine("    ON gl.MasterGLID = mgl.MasterGLID ")
            ' The outer join keeps transactions that have no bond row, so they can still match on
            ' their own ReceiptNumber. The bond side is only needed for the HoldFeeReceiptNumber
            ' alternative.
            strSQL.AppendLine("  LEFT OUTER JOIN tblCasebond cb WITH (NOLOCK)")
            strSQL.AppendLine("    ON t.TransactionID = cb.PostTransactionID")
            strSQL.AppendLine("WHERE ")
            strSQL.AppendLine("	(")
            strSQL.AppendLine("		  t.ReceiptNumber = {1}")
            strSQL.AppendLine("	  OR")
            strSQL.AppendLine("		  cb.HoldFeeReceiptNumber = {2}")
            strSQL.AppendLine("	)")
            strSQL.AppendLine("  AND ")
            ' Only GL accounts with a positive OffsetMasterGLID contribute to the sum.
            strSQL.AppendLine("    mgl.OffsetMasterGLID > 0 ")

            ' The same receipt number fills both {1} and {2}, so one value is tested against the
            ' transaction's receipt and against the bond's hold-fee receipt.
            Dim strQuery = String.Format(strSQL.ToString, pFeeID.ToString, pReceiptNumber.ToString, pReceiptNumber.ToString)
            dAmount = CDecFromObj(DataBaseShared.ExecuteScalar(strQuery))
        End If
        Return dAmount
    End Function

    ''' <summary>
    ''' Overload taking a comma-separated fee id list and an Integer receipt number, and summing
    ''' across all listed fees. Its query has no NOLOCK hints, so it waits on locks and reads
    ''' committed data, unlike the Long overload.
    ''' </summary>
    Public Shared Function AmountRemainingOnGeneralBondRecipt(ByVal pFeeIDs As String, ByVal pReceiptNumber As Integer) As Decimal
        'this will pull the amount remaining on a transaction, in the case gb is paid partial the tt will pull the remainder.
        'used previously in the required field screen of the the refund transfer, between an open gb and a closed gb
        'currently only used in the refund after post, from gb to tt
        'would be used for a bond to bond refund

        Dim strSQL As New System.Text.StringBuilder
        Dim dAmount As Decimal = 0
        If pFeeIDs.Length > 0 AndAlso pReceiptNumber > 0 Then
            Dim lstFeeIDs As New List(Of String)
            ' Each entry is trimmed and parsed, non-integers are dropped, and the list is rebuilt
            ' from the parsed values. For example, "12, abc, 7" becomes "12,7" before it is placed
            ' in the IN clause.
            For Each strFeeID As String In pFeeIDs.Split(","c)
                Dim iFeeID As Integer
                If Integer.TryParse(strFeeID.Trim, iFeeID) Then
                    lstFeeIDs.Add(iFeeID.ToString)
                End If
            Next
            Dim strFeeIDs As String = String.Join(",", lstFeeIDs)

            strSQL.AppendLine("SELECT ")
            strSQL.AppendLine("  SUM(-1 * gl.DisburseAmount) as AmountRemaining")
            strSQL.AppendLine("FROM tblTransaction t")
            strSQL.AppendLine("  INNER JOIN tblTransactionDetail td")
            strSQL.AppendLine("    ON t.TransactionID = td.TransactionID AND td.FeeID IN ({0})")
            strSQL.AppendLine("  INNER JOIN tblGLDetail gl")
            strSQL.AppendLine("    ON td.TransactionDetailID = gl.TransactionDetailID")
            strSQL.AppendLine("  INNER JOIN tblMasterGL mgl")
            strSQL.AppendLine("    ON gl.MasterGLID = mgl.MasterGLID ")
            strSQL.AppendLine("  LEFT OUTER JOIN tblCasebond cb ")
            strSQL.AppendLine("    ON t.TransactionID = cb.PostTransactionID")
            strSQL.AppendLine("WHERE ")
            strSQL.AppendLine("	(")
            strSQL.AppendLine("		  t.ReceiptNumber = {1}")
            strSQL.AppendLine("	  OR")
            strSQL.AppendLine("		  cb.HoldFeeReceiptNumber = {2}")
            strSQL.AppendLine("	)")
            strSQL.AppendLine("  AND ")
            strSQL.AppendLine("    mgl.OffsetMasterGLID > 0 ")

            Dim strQuery = String.Format(strSQL.ToString, strFeeIDs, pReceiptNumber.ToString, pReceiptNumber.ToString)
            dAmount = CDecFromObj(DataBaseShared.ExecuteScalar(strQuery))
        End If
        Return dAmount
    End Function

    ''' <summary>
    ''' Returns the TransactionID for a receipt number, or 0 for a non-positive input. With no ORDER
    ''' BY, if several rows share the receipt the one returned by ExecuteScalar is not determined.
    ''' </summary>
    Public Shared Function GetTransactionIDFromReceiptNumber(ByVal piReceiptNumber As Integer) As Integer
        Dim iID As Integer = 0
        If piReceiptNumber > 0 Then
            Dim strSQL As String = "SELECT TransactionID FROM tblTransaction WITH (NOLOCK) WHERE ReceiptNumber = " & piReceiptNumber
            iID = CIntFromObj(DataBaseShared.ExecuteScalar(strSQL))
        End If
        Return iID
    End Function

    Public Shared Function GetNewestTransactionIDFromReceiptNumber(ByVal piReceiptNumber As Integer) As Integer
        Dim iID As Integer = 0
        If piReceiptNumber > 0 Then
            ' Ordering by TransactionID descending makes TOP 1 return the highest id among
            ' transactions sharing the receipt number.
            Dim strSQL As String = "SELECT TOP 1 TransactionID FROM tblTransaction WITH (NOLOCK) WHERE ReceiptNumber = " & piReceiptNumber.ToString & " order by transactionid desc"
            iID = CIntFromObj(DataBaseShared.ExecuteScalar(strSQL))
        End If
        Return iID
    End Function

    ''' <summary>
    ''' Looks up the check linked to a transaction through tblCheckDetail and returns its
    ''' CheckNumber when that is positive. Otherwise it returns the CheckID and sets pbCheckNumber
    ''' to False. The flag is never set to True here, so callers must initialise it to True to tell
    ''' which kind of id came back.
    ''' </summary>
    Public Shared Function GetCheckNumberFromTransactionID(ByVal piTransactionID As Integer, ByRef pbCheckNumber As Boolean) As Integer
        Dim iID As Integer = 0
        If piTransactionID > 0 Then
            Dim strSQL As String = "SELECT CheckNumber FROM tblCheck chk WITH (NOLOCK) INNER JOIN tblCheckDetail chkD WITH (NOLOCK) ON chk.CheckID = chkD.CheckID WHERE chkD.TransactionID =" & piTransactionID
            iID = CIntFromObj(DataBaseShared.ExecuteScalar(strSQL))
            ' A missing or non-positive CheckNumber triggers the second query. For example, a
            ' check saved with CheckNumber 0 and CheckID 88 returns 88 with the flag False.
            If iID <= 0 Then
                strSQL = "SELECT chk.CheckID FROM tblCheck chk WITH (NOLOCK) INNER JOIN tblCheckDetail chkD WITH (NOLOCK) ON chk.CheckID = chkD.CheckID WHERE chkD.TransactionID =" & piTransactionID
                iID = CIntFromObj(DataBaseShared.ExecuteScalar(strSQL))
                pbCheckNumber = False
            End If
        End If
        Return iID
    End Function

    ''' <summary>
    ''' Returns the first TransactionID linked to the case through tblTransactionCase, or 0 when
    ''' there is none or the case id is non-positive. The query has no status filter, so a linked
    ''' transaction in any status counts.
    ''' </summary>
    Public Shared Function CheckForExistingPendingTransaction(ByVal pCaseID As Integer) As Integer
        Dim iID As Integer = 0
        If pCaseID > 0 Then
            Dim strSQL As New System.Text.StringBuilder
            strSQL.AppendLine("SELECT ")
            strSQL.AppendLine("  t.TransactionID")
            strSQL.AppendLine("FROM tblTransaction t")
            strSQL.AppendLine("  INNER JOIN tblTransactionCase tc")
            strSQL.AppendLine("    ON t.TransactionID = tc.TransactionID")
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine("  tc.CaseID = {0}")
            Dim strQuery = String.Format(strSQL.ToString, pCaseID.ToString)
            iID = CIntFromObj(DataBaseShared.ExecuteScalar(strQuery))

        End If
        Return iID
    End Function

    ''' <summary>
    ''' Both events implement the IImageClass events and are raised only by the two handlers below.
    ''' Each child document's event is re-raised with the original sender and arguments.
    ''' </summary>
    Private Event ImageDeleted As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage
    Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave


    Private Sub HandleDeletedImage(ByVal sender As Object, ByVal e As DeletingImageEventArgs)
        RaiseEvent ImageDeleted(sender, e)
    End Sub
    Private Sub HandleStopImageSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent StoppedImageSave(sender, e)
    End Sub

    Public ReadOnly Property ClassGetTableName As String Implements IImageClass.ClassGetTableName
        Get
            Return GetTableName()
        End Get
    End Property

    Public ReadOnly Property ClassID As Integer Implements IImageClass.ClassID
        Get
            Return ID
        End Get
    End Property

    ''' <summary>
    ''' Reading the count goes through Documents, so the first read loads the documents from the
    ''' database.
    ''' </summary>
    Public Property DocumentCount As Integer Implements IImageClass.DocumentCount
        Get
            Return Documents.Count
        End Get
        Set(value As Integer)

        End Set
    End Property


    ''' <summary>
    ''' Loads documents once for this transaction's id and table name, then caches them.
    ''' piDocumentSequence is only used on that first load, so later calls with a different sequence
    ''' get the cached collection until ReloadDocuments clears it.
    ''' </summary>
    Public ReadOnly Property Documents(Optional piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
        Get

            If _Documents Is Nothing Then

                _Documents = New cDocuments(_DB_, _GlobalClass)
                _Documents.LoadBySourceTableIDSourceTableName(ID, GetTableName, piDocumentSequence)
                ' The parent link and InitChildClass are set up before handlers are attached, so
                ' the collection is fully initialised by the time any document event can reach
                ' this transaction.
                _Documents.ParentItem = Me
                Me.InitChildClass(_Documents)
                For Each obj As cDocument In _Documents
                    ' Removing each handler before adding it keeps a document from being
                    ' subscribed twice if the same object is encountered again.
                    RemoveHandler obj.DeletingImage, AddressOf HandleDeletedImage
                    AddHandler obj.DeletingImage, AddressOf HandleDeletedImage

                    RemoveHandler obj.StoppedImageSave, AddressOf HandleStopImageSaved
                    AddHandler obj.StoppedImageSave, AddressOf HandleStopImageSaved

                Next

                DocumentCount = _Documents.Count

            End If
            Return _Documents
        End Get

    End Property


    ''' <summary>
    ''' Derives the image type from the first document's extension only, comparing it in lower case.
    ''' Only exactly "tif" or "pdf" match, so values such as "tiff" or ".pdf" yield None, as does an
    ''' empty collection.
    ''' </summary>
    Public ReadOnly Property ImageType As eImageType Implements IImageClass.ImageType
        Get
            If Documents.Count > 0 Then
                Select Case Documents.InnerList(0).DocumentExtension.ToLower
                    Case "tif"
                        Return eImageType.TIF
                    Case "pdf"
                        Return eImageType.PDF
                    Case Else
                        Return eImageType.None
                End Select
            End If
            Return eImageType.None
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the base Load. The override exists so that this class's Load satisfies
    ''' IImageClass.Load.
    ''' </summary>
    Public Overrides Function Load(piID As Integer) As Integer Implements IImageClass.Load
        Return MyBase.Load(piID)
    End Function

    ''' <summary>
    ''' Disposes and drops the cached collection so that the next Documents access reloads it from
    ''' the database. This is a no-op if nothing was loaded.
    ''' </summary>
    Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
        If _Documents IsNot Nothing Then
            _Documents.Dispose()
            _Documents = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Clones this transaction as a new PENDINGCHECK transaction, with void and cashier data
    ''' cleared, and copies every detail and payment onto it. When newfeeid is positive it also adds
    ''' a TRANSFER payment for amount, plus a NORMAL and a REVERSE detail for that fee.
    ''' </summary>
    Public Function ReIssueCheckTransaction(Optional ByVal newfeeid As Integer = 0, Optional ByVal amount As Decimal = 0D) As cTransaction
        Dim oTrans As New cTransaction(_DB_, GlobalClass)
        Dim oDetail As cTransactionDetail = Nothing
        Dim oPayment As cTransactionPayment = Nothing

        ' Copies the base fields first, then overrides the audit fields. The header is saved
        ' before any child is created because each detail and payment takes oTrans.TransactionID.
        MyBase.CopyTo(oTrans, Nothing)
        Dim runningTotal As Decimal = 0D

        With oTrans
            .CashierByUserID = 0
            .CashierDate = Nothing
            .VoidByUserID = 0
            .VoidDate = Nothing
            .Status = "PENDINGCHECK"
            .Save()
        End With

        For Each tr In Me.TransactionDetails
            oDetail = oTrans.TransactionDetails.CreateNew
            ' CopyTo copies the source detail, including its TransactionID, so the next lines
            ' repoint the copy at the new transaction before saving it.
            tr.CopyTo(oDetail, Nothing)
            With oDetail
                .TransactionID = oTrans.TransactionID
                .VoidDate = Nothing
                .VoidByUserID = 0
                .Save()
            End With
        Next

        For Each pay As cTransactionPayment In Me.TransactionPayments
            oPayment = oTrans.TransactionPayments.CreateNew
            pay.CopyTo(oPayment, Nothing)
            With oPayment
                .TransactionID = oTrans.TransactionID
                .VoidDate = Nothing
                .VoidByUserID = 0
                .CashierByUserID = 0
                .CashierDate = Nothing
                .Save()
            End With

        Next
        If newfeeid > 0 Then
            ' Finds the payment type named exactly "TRANSFER". If none exists, the added payment
            ' is saved with PaymentTypeID 0.
            Dim tPayType As cPaymentType = GlobalClass.PaymentTypes.Where(Function(x) x.PaymentType = "TRANSFER").FirstOrDefault
            Dim paytypeid As Integer = 0
            If Not tPayType Is Nothing Then
                paytypeid = tPayType.PaymentTypeID
            End If

            oPayment = oTrans.TransactionPayments.CreateNew
            With oPayment
                .TransactionID = oTrans.TransactionID
                .VoidDate = Nothing
                .VoidByUserID = 0
                .CashierByUserID = 0
                .CashierDate = Nothing
                ' With amount 25, this payment records 25 tendered and paid, and the two details
                ' below each carry TotalFee 25 with AmountPaid 0 (NORMAL) and 25 (REVERSE).
                .PaymentAmount = amount
                .PaymentAmountTendered = amount
                .PaymentTypeID = paytypeid
                .Save()
            End With

            oDetail = oTrans.TransactionDetails.CreateNew
            With oDetail
                .TransactionID = oTrans.TransactionID
                .VoidDate = Nothing
                .VoidByUserID = 0
                .TotalFee = amount
                .AmountOutstanding = amount
                .AmountPaid = 0D
                .FeeID = newfeeid
                .EntryType = "NORMAL"
                .Save()
            End With
            oDetail = oTrans.TransactionDetails.CreateNew
            With oDetail
                .TransactionID = oTrans.TransactionID
                .VoidDate = Nothing
                .VoidByUserID = 0
                .FeeID = newfeeid
                .TotalFee = amount
                .AmountOutstanding = amount
                .AmountPaid = amount
                .EntryType = "REVERSE"
                .Save()
            End With
        End If


        ' Saves the header again after all children exist, so the returned object reflects the
        ' saved state.
        oTrans.Save()
        Return oTrans

    End Function


    ''' <summary>
    ''' Renders this transaction's receipt as a PDF stream. It uses the query registered under key
    ''' "Receipt" and type "Report", whose QueryKey also names the .rpt file under
    ''' DefaultReportPath. The caller owns the returned stream and must dispose it.
    ''' </summary>
    Public Function GetReceiptStream() As System.IO.Stream
        Dim s As System.IO.Stream = Nothing

        Dim q As cQuery = GlobalClass.Queries.GetByQueryKeyQueryType("Receipt", "Report")
        ' Fills the query's fields from this transaction's values before the report runs. The
        ' Finally block clears them again, whether or not the export succeeds.
        q.LoadQueryFieldsFromItem(ToBaseItem(), "", True)


        Dim oReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            ' A failure constructing the ReportDocument is retried once, and a second failure
            ' propagates to the caller.
            Try
                oReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Catch
                oReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            End Try


            With oReport
                Dim iAttempts As Integer = 0
                Dim bLoaded As Boolean = False
                Dim oEX As Exception = Nothing
                ' Tries to load the report file up to 10 times with no delay between attempts,
                ' keeping the last exception so that the final error message and inner exception
                ' come from the latest failure.
                Do While iAttempts < 10 AndAlso bLoaded = False
                    Try
                        iAttempts += 1
                        ' OpenReportByTempCopy makes the report engine work from a temporary copy
                        ' of the .rpt file rather than the file itself.
                        oReport.Load(GlobalClass.Settings.DefaultReportPath & q.QueryKey & ".rpt", OpenReportMethod.OpenReportByTempCopy)
                        bLoaded = True
                    Catch ex As Exception
                        oEX = ex
                    End Try
                Loop
                If bLoaded = False Then
                    Throw New ApplicationException("Failure Loading Report: """ & GlobalClass.Settings.DefaultReportPath & q.QueryKey & ".rpt"" for " & q.Description & " - " & oEX.Message, oEX)
                End If

                Dim ds As DataSet
                ds = q.RunQuery(Nothing, Nothing)
                ' Image blob columns in the query result are prepared before binding. Only the
                ' first table of the result is passed to the report as its data source.
                cGlobal.SetImageBlobsInDataSet(ds)

                .SetDataSource(ds.Tables(0))
                s = oReport.ExportToStream(ExportFormatType.PortableDocFormat)

            End With
        Finally
            ' The report is disposed on every path, including a failed load or export, while the
            ' exported stream is returned to the caller.
            If oReport IsNot Nothing Then
                oReport.Dispose()
            End If
            q.ClearQueryFieldValues(False)
        End Try

        q = Nothing
        Return s
    End Function

End Class
