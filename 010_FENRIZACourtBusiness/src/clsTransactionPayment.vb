' Models one payment line of a transaction, with status, amounts, bond and bank details, lazily
' loaded documents and a credit card signature. Values come either from a cPayment through
' LoadFromPayment or from raw figures through ImportValues, and setting PaymentAmount resets
' Balance. ParentTransaction, PaymentDisbursementType and Documents are computed on first use and
' cached in private fields, and ReloadDocuments or Dispose release them. VoidPayment, UNDOVoid and
' CreateNSFRecord change status and NSF check records, then save. For non-case transactions the
' NSF fee is handed out through the shared AddNSFCharge event, wrapped in AddedNSFChargeEventArgs.
Option Explicit On
Option Strict On

Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion

Public Class cTransactionPayment
  Inherits cBaseTransactionPayment
  Implements ISignatureObject
  Implements IImageParent
  Implements IImageClass


  ''' <summary>
  ''' _TempCaseID backs CaseID and lives only in this object. _Balance is overwritten every time
  ''' PaymentAmount is set. _Transaction and _PaymentDisbursementType are caches filled by their
  ''' property getters.
  ''' </summary>
  Private _processed As Boolean,
          _Balance As Decimal = 0,
          _TempID As Integer = 0,
          _Transaction As cTransaction = Nothing,
          _PaymentDisbursementType As ePaymentDisbursementType = ePaymentDisbursementType.UNKNOWN,
          _Checked As Boolean = False,
          _TempCaseID As Integer = 0,
          _paymentInfo As cPaymentInfo = Nothing


  Public ConversionKey As String = String.Empty
  Public ConversionReceiptNumber As Integer = 0

  Private _Documents As cDocuments = Nothing

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete(
    "DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.",
    True)>
  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Shared, so one handler receives the NSF charges of every cTransactionPayment instance. It is
  ''' raised only by CreateNSFRecord when the parent transaction has no cases.
  ''' </summary>
  Public Shared Event AddNSFCharge(ByVal sender As Object, ByVal e As AddedNSFChargeEventArgs)

  Public Property eStatus() As eTransactionStatus
    Get
      ' Converts the base string Status through the private helpers. A value of NOTSET is written
      ' as "NOT SET", which reads back as NOTSET because it falls into the Case Else branch.
      Return StringStatusToEnumStatus(Status)
    End Get
    Set(ByVal value As eTransactionStatus)
      Me.Status = EnumStatusToStringStatus(value)
    End Set
  End Property

  Public Property CaseID() As Integer
    Get
      Return _TempCaseID
    End Get
    Set(ByVal value As Integer)
      _TempCaseID = value
    End Set
  End Property

  Public Property Checked() As Boolean
    Get
      Return _Checked
    End Get
    Set(ByVal value As Boolean)
      _Checked = value
    End Set
  End Property

  Public ReadOnly Property PaymentType() As cPaymentType
    Get
      ' Returns Nothing when PaymentTypeID is not among the global payment types, so callers that
      ' chain members on this property depend on that lookup succeeding.
      If GlobalClass.PaymentTypes.Contains(PaymentTypeID) Then
        Return GlobalClass.PaymentTypes(PaymentTypeID)
      Else
        Return Nothing
      End If
    End Get
  End Property

  Public ReadOnly Property ParentTransaction() As cTransaction
    Get
      ' Nothing is loaded while TransactionID is 0 or less and no transaction is cached, so the
      ' getter then returns Nothing.
      If _Transaction Is Nothing AndAlso TransactionID > 0 Then

        ' An owning collection whose parent is exactly cTransaction is returned directly and not
        ' cached. GetType Is matches only that exact type, not subclasses, so a subclass parent
        ' leads to a separate load from the database.
        If ParentCollection IsNot Nothing AndAlso ParentCollection.ParentItem IsNot Nothing AndAlso
           ParentCollection.ParentItem.GetType Is GetType(cTransaction) Then
          Return DirectCast(ParentCollection.ParentItem, cTransaction)
        End If

        ' The loaded transaction is cached in _Transaction, and Dispose disposes it. A transaction
        ' borrowed from ParentCollection is never stored, so it is never disposed here.
        _Transaction = New cTransaction(_DB_, GlobalClass)
        _Transaction.Load(Me.TransactionID)
      End If
      Return _Transaction
    End Get
  End Property

  Public Property TempID() As Integer
    Get
      Return _TempID
    End Get
    Set(ByVal value As Integer)
      _TempID = value
    End Set
  End Property

  Public Property Balance() As Decimal
    Get
      Return _Balance
    End Get
    Set(ByVal value As Decimal)
      _Balance = value
    End Set
  End Property

  Public Property Processed() As Boolean
    Get
      Return _processed
    End Get
    Set(ByVal value As Boolean)
      _processed = value
    End Set
  End Property


  Public ReadOnly Property ThumbnailText() As String
    Get
      Dim sRet As String = String.Empty
      ' The amount is formatted with thousands separators and two decimals, so 1234.5 becomes
      ' "1,234.50". PaymentInfo must already be set, for example by LoadFromPayment.
      sRet = String.Format("$ {0}     Type: {1}     Ref: {2}", Format(Me.PaymentAmount, "##,##0.00"),
                            Me.PaymentInfo.PaymentType.Trim, Me.ReferenceNumber)
      Return sRet
    End Get
  End Property

  Public ReadOnly Property PaymentDisbursementType() As ePaymentDisbursementType
    Get
      ' Only a resolved result is cached. While the type stays UNKNOWN, because PaymentTypeID is
      ' not in the global list, the lookup runs again on every call.
      If _PaymentDisbursementType = ePaymentDisbursementType.UNKNOWN Then
        Dim lPayType As cPaymentType = Nothing
        If GlobalClass.PaymentTypes.Contains(PaymentTypeID) Then
          lPayType = GlobalClass.PaymentTypes(PaymentTypeID)
        End If

        If lPayType Is Nothing Then
          _PaymentDisbursementType = ePaymentDisbursementType.UNKNOWN
        Else
          ' The match is exact and case-sensitive on the payment type code. Only "BOND" and
          ' "RESTITUTION" get their own values, and every other known type counts as NORMAL.
          Select Case lPayType.PaymentType
            Case "BOND"
              _PaymentDisbursementType = ePaymentDisbursementType.BOND
            Case "RESTITUTION"
              _PaymentDisbursementType = ePaymentDisbursementType.RESTITUTION
            Case Else
              _PaymentDisbursementType = ePaymentDisbursementType.NORMAL
          End Select
        End If
      End If
      Return _PaymentDisbursementType
    End Get
  End Property

  Public ReadOnly Property ReceiptNumber() As Long
    Get
      ' The receipt number belongs to the transaction, so this returns 0 whenever no parent
      ' transaction can be found or loaded.
      If ParentTransaction IsNot Nothing Then
        Return ParentTransaction.ReceiptNumber
      End If
      Return 0
    End Get
  End Property


  Public Overrides Sub Dispose()
    If _Transaction IsNot Nothing Then _Transaction.Dispose()
    MyBase.Dispose()
  End Sub

#Region "Status Getters"

  Private Shared Function StringStatusToEnumStatus(ByVal StringStatus As String) As eTransactionStatus
    'paymentstatus can be OK, VOID, MODIFYING, MODIFIED
    'trantype can be CREDIT, CDBYFUND, DEBIT, BOND, VOIDBOND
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

#End Region

  Public Function PaymentOrder(ByVal pcFee As cFee) As Integer
    ' Finds this payment type's settings for the fee's fee type and returns their PaymentOrder, so
    ' both the payment type and that fee-type entry must exist.
    Return Me.PaymentType.PaymentTypeFeeTypes.GetByFeeType(pcFee.FeeType).PaymentOrder
  End Function

  ''' <summary>
  ''' This needs to try to pay the fee, then the children - which it does via the return from
  ''' the payment type,
  ''' Bonds should not pay a ton of towards other fees - however one by one vs. attaching it to the 1 fee
  ''' it was bonded for.
  ''' </summary>
  ''' <param name="pcFee"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function ShouldPayThisFee(ByVal pcFee As cFee, ByVal pbBondAvailable As Boolean) As Boolean
    Dim bRet As Boolean = True
    ' A fee type missing from the lookup table is treated as a setup error and throws instead of
    ' returning a value.
    If pcFee.FeeTypeLookup Is Nothing Then
      Throw New Exception(
        "FeeTypes are not set up properly. FeeType = " & pcFee.FeeType & " does not exist in tblLookup where LookupGroup = 'FeeType'")
    ElseIf String.Compare(pcFee.FeeTypeLookup.LookupKey, "true", True) = 0 AndAlso pbBondAvailable Then
      Return Me.PaymentType.PaymentTypeIs("BOND")
    Else
      Return Me.PaymentType.CanPayFee(pcFee)
    End If
  End Function

  Public Property PaymentInfo() As cPaymentInfo
    Get
      Return _paymentInfo
    End Get
    Set(ByVal value As cPaymentInfo)
      _paymentInfo = value
    End Set
  End Property

  Public Overrides Property PaymentAmount() As Decimal
    Get
      Return MyBase.PaymentAmount
    End Get
    Set(ByVal value As Decimal)
      ' Assigning through the base keeps the stored amount there, then copies it into Balance. A
      ' new amount therefore starts again with its full value as the balance.
      MyBase.PaymentAmount = value
      Me.Balance = PaymentAmount
    End Set
  End Property

  Public Overrides Property FilingFee() As Decimal
    Get
      Return MyBase.FilingFee
    End Get
    Set(ByVal value As Decimal)
      MyBase.FilingFee = value
    End Set
  End Property

  Public Sub LoadFromPayment(ByVal pcPayment As cPayment, Optional ByVal pSetID As Boolean = True)
    ' With pSetID the payment's ID is copied and the status is forced to OK. Without it, the
    ' current ID is kept, and the status changes only when it is still NOTSET.
    If pSetID = True Then
      Me.TransactionPaymentID = pcPayment.PaymentID
      Me.eStatus = eTransactionStatus.OK
    Else
      If Me.eStatus = eTransactionStatus.NOTSET Then
        Me.eStatus = eTransactionStatus.OK
      End If
    End If
    Me.PaymentTypeID = pcPayment.PaymentTypeID
    ' For a bond-backed payment the amount used from the bond is both applied and tendered.
    ' Otherwise tendered is the full amount and applied excludes change, so 50.00 paid with 5.00
    ' change gives tendered 50.00, amount 45.00 and Balance 45.00.
    If pcPayment.CaseBondID > 0 Then
      Me.PaymentAmount = pcPayment.AmountUsed
      Me.PaymentAmountTendered = Me.PaymentAmount
    Else
      Me.PaymentAmountTendered = pcPayment.PaymentAmount
      Me.PaymentAmount = pcPayment.PaymentAmount - pcPayment.Change
    End If
    Me.Refund = pcPayment.Refund
    Me.Overage = pcPayment.Overage
    Me.Change = pcPayment.Change
    Me.ReferenceNumber = pcPayment.ReferenceNumber
    Me.CaseBondID = pcPayment.CaseBondID
    ' These two IDs are reset to -1 on every load instead of being copied from the payment.
    Me.RestitutionID = -1
    Me.MasterGLID = -1
    If pcPayment.PaymentInfo IsNot Nothing Then
      Me.PaymentInfo = pcPayment.PaymentInfo
    End If
    '2/18/2010 it seemed obvious to set the FromBankID in case someone wanted to change tendered amount - When running the Refund 
    'it errored out because that value was 0 (do to a value used with the payment that was different than one used
    'for the tendered amount on a CBFF change
    If Me.CaseBondID > 0 Then
      ' FromBankID comes from the master fund of the first disbursement of the bond's pay-bond
      ' fee. When the payment has no bond object attached, a temporary cCaseBond is loaded by ID
      ' and disposed after use.
      If pcPayment.CaseBond IsNot Nothing Then
        Me.FromBankID =
          GlobalClass.Fees(pcPayment.CaseBond.PayBondFeeID).FeeDisbursements.Items(0).MasterGL.MasterFund.BankID
      Else
        Dim lBond As New cCaseBond(_DB_, GlobalClass)
        lBond.Load(Me.CaseBondID)
        Me.FromBankID = GlobalClass.Fees(lBond.PayBondFeeID).FeeDisbursements.Items(0).MasterGL.MasterFund.BankID
        lBond.Dispose()
      End If
    End If
    Me.EscrowAccountID = pcPayment.EscrowAccountID
    Me.CheckName = pcPayment.CheckName
    Me.CheckPartyID = pcPayment.CheckPartyID
    Me.DoNotApply = pcPayment.DoNotApply
  End Sub

  Public Sub ImportValues(ByVal PaymentAmount As Decimal, ByVal PaymentTypeID As Integer, ByVal Reference As String,
                          ByVal Change As Decimal, ByVal Overage As Decimal, ByVal Refund As Decimal,
                          ByVal CasebondID As Integer)
    Me.PaymentAmount = PaymentAmount
    Me.PaymentTypeID = PaymentTypeID
    Me.ReferenceNumber = Reference
    Me.Change = Change
    Me.Overage = Overage
    Me.Refund = Refund
    Me.CaseBondID = CasebondID
    ' The parameters shadow the properties of the same name, so this adds the passed-in change to
    ' the passed-in amount: 45.00 and 5.00 give a tendered amount of 50.00.
    PaymentAmountTendered = PaymentAmount + Change
  End Sub

  ''' <summary>
  ''' Returns one row per case number, fee code and cashier date, summing the negated GL
  ''' disbursements of this payment, so entries of -30 and -20 report AmountPaid 50. The WHERE test
  ''' on ma.AccountType drops GL rows that have no master account, even though the joins to them are
  ''' outer joins.
  ''' </summary>
  Public Function CaseFeesPaid() As DataTable
    Dim sSQL As New System.Text.StringBuilder
    sSQL.Append("SELECT")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  c.CaseNumber,")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  f.FeeCode,")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  gl.CashierDate,")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  SUM(-1 * gl.DisburseAmount) AmountPaid")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("FROM")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  tblTransactionPayment tp WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  INNER JOIN tblGLDetail gl WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("    ON tp.TransactionPaymentID=gl.TransactionPaymentID")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  INNER JOIN tblCaseFeeDisbursement cfd WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("    ON gl.CaseFeeDisbursementID=cfd.CaseFeeDisbursementID")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  INNER JOIN tblCaseFee cf WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("    ON cfd.CaseFeeID=cf.CaseFeeID")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  INNER JOIN tblCase c WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("    ON cf.CaseID=c.CaseID")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  INNER JOIN tblFee f WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("    ON cf.FeeID=f.FeeID")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  LEFT OUTER JOIN tblMasterGL mgl WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("    ON gl.MasterGLID=mgl.MasterGLID")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  LEFT OUTER JOIN tblMasterAccount ma WITH (NOLOCK)")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("    ON mgl.MasterAccountID=ma.MasterAccountID")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("WHERE")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  tp.TransactionPaymentID=@TransactionPaymentID AND")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  gl.DisburseAmount<>0 AND")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  ma.AccountType IN ('L','R')")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("GROUP BY")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  c.CaseNumber,")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  gl.CashierDate,")
    sSQL.Append(Environment.NewLine)
    sSQL.Append(vbTab & "f.FeeCode")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("ORDER BY")
    sSQL.Append(Environment.NewLine)
    sSQL.Append("  c.CaseNumber,")
    sSQL.Append(Environment.NewLine)
    sSQL.Append(vbTab & "f.FeeCode,")
    sSQL.Append(Environment.NewLine)
    sSQL.Append(vbTab & "gl.CashierDate")
    Dim DB As DbCommand = Me._DB.GetCommand(sSQL.ToString)
    ' The payment ID is passed as a parameter and not written into the SQL text.
    DB.Parameters.Add(Me._DB.Param("@TransactionPaymentID", Me.TransactionPaymentID))
    Return Me._DB.GetDataSet(DB, False).Tables(0)
  End Function

#Region "  IImageClass Events "

  Public Shadows Event StoppedImageSave(ByVal sender As Object, ByVal e As EventArgs) _
    Implements IImageClass.StoppedImageSave

  Public Shadows Event DeletingImage(ByVal sender As Object, ByVal e As DeletingImageEventArgs) _
    Implements IImageClass.DeletingImage

  Public Event ImageDeleted(ByVal sender As Object, ByVal e As DeletingImageEventArgs)
  ''' <summary>
  '''   Need to raise the event so we can handle the Deleted Documents and resave the collecionbelow.
  ''' </summary>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub HandleDeletedImage(ByVal sender As Object, ByVal e As DeletingImageEventArgs)
    ' Passes each document's DeletingImage on as ImageDeleted, so subscribers to this payment do
    ' not have to attach to every document.
    RaiseEvent ImageDeleted(sender, e)
  End Sub

  ''' <summary>
  '''   This needs to be raised again here - so the form can handle it in its controls subscribed to this documents collection.
  '''   This occurs after a rotate, and the collection is resaved.
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub HandleStopImageSaved(ByVal sender As Object, ByVal e As EventArgs)
    RaiseEvent StoppedImageSave(sender, e)
  End Sub

#End Region

#Region "  Imageclass properties implemented  "

  Public ReadOnly Property ClassGetTableName() As String Implements IImageClass.ClassGetTableName
    Get
      Return Me.GetTableName
    End Get
  End Property

  Public ReadOnly Property ClassID() As Integer Implements IImageClass.ClassID
    Get
      Return Me.ID
    End Get
  End Property

  Public Property DocumentCount() As Integer Implements IImageClass.DocumentCount
    Get
      ' Reading the count loads the documents on first use. The setter stores nothing, so the
      ' count always comes from the collection.
      Return Me.Documents.Count
    End Get
    Set(ByVal value As Integer)

    End Set
  End Property

  Public ReadOnly Property Documents(Optional ByVal piDocumentSequence As Integer = 0) As cDocuments _
    Implements IImageClass.Documents
    Get
      ' Loads documents only once. piDocumentSequence therefore counts only on the first access,
      ' and later calls return the cached collection until ReloadDocuments clears it.
      If _Documents Is Nothing Then
        _Documents = New cDocuments(_DB_, Me.GlobalClass)
        With Me
          _Documents.LoadBySourceTableIDSourceTableName(.ID, .GetTableName, piDocumentSequence)

          _Documents.ParentItem = Me
          ' The collection is attached to this item as its parent before the base class
          ' initialises it as a child.
          MyBase.InitChildClass(_Documents)
        End With
        '' add the events
        For Each lDoci As cDocument In _Documents
          ' Each handler is removed before it is added, so a document that is already subscribed
          ' is not given a second handler.
          RemoveHandler lDoci.DeletingImage, AddressOf HandleDeletedImage
          AddHandler lDoci.DeletingImage, AddressOf HandleDeletedImage
          RemoveHandler lDoci.StoppedImageSave, AddressOf HandleStopImageSaved
          AddHandler lDoci.StoppedImageSave, AddressOf HandleStopImageSaved
        Next
        Me.DocumentCount = _Documents.Count
      End If
      Return _Documents
    End Get
  End Property


  Public ReadOnly Property ImageType() As eImageType Implements IImageClass.ImageType
    Get
      If Me.Documents.Count > 0 Then
        ' Only the first document's extension decides the type, in lower case. An empty extension
        ' gives None, "tif" and "pdf" map directly, and any other extension is treated as TIF.
        Select Case Me.Documents.InnerList(0).DocumentExtension.ToLower
          Case ""
            Return eImageType.None
          Case "tif"
            Return eImageType.TIF
          Case "pdf"
            Return eImageType.PDF
          Case Else
            Return eImageType.TIF
        End Select
      Else
        Return eImageType.None
      End If
    End Get
  End Property

#End Region

  Public Overrides Function Load(ByVal piID As Integer) As Integer Implements IImageClass.Load
    Return MyBase.Load(piID)
  End Function

  Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
    ' The documents are disposed and cleared, so the next read of Documents loads them again from
    ' the database.
    If _Documents IsNot Nothing Then
      _Documents.Dispose()
      _Documents = Nothing
    End If
  End Sub

#Region "  IImageParent Methods implemented  "

  ReadOnly Property ImageParent() As FENRIZABaseClassItem Implements IImageParent.ImageParent
    Get
      Return Nothing
    End Get
  End Property

#End Region
  Public Sub ImportSignature(ByVal pDrawingImage As System.Drawing.Image) Implements ISignatureObject.ImportSignature
    Using Str As New IO.MemoryStream
      ' The image is written as a BMP into memory and then stored through the stream overload.
      pDrawingImage.Save(Str, System.Drawing.Imaging.ImageFormat.Bmp)
      ImportSignature(Str)
    End Using
  End Sub

  Public Sub ImportSignature(ByVal pStream As IO.Stream) Implements ISignatureObject.ImportSignature
    Try
      ' The stream is rewound first, so a stream just written to, as in the Image overload, is
      ' read from its start; this needs a seekable stream. Disposing the BinaryReader also closes
      ' pStream.
      pStream.Seek(0, IO.SeekOrigin.Begin)
      Using Br As New IO.BinaryReader(pStream)
        Dim Buffer() As Byte
        Dim lc As Integer

        lc = CIntFromObj(pStream.Length)
        ' The buffer is sized to the whole stream, so a length of 3 gives indices 0 to 2. The
        ' length must fit in an Integer.
        ReDim Buffer(lc - 1)
        Br.Read(Buffer, 0, lc)
        SaveBlobToDataBase(Buffer)

        ReDim Buffer(0)
        Buffer = Nothing
      End Using

    Catch ex As Exception
      ' Any failure, including one from SaveBlobToDataBase, is rethrown as an ApplicationException
      ' that keeps the original as the inner exception.
      Throw New ApplicationException(ex.Message, ex)
    End Try
  End Sub


#Region "Credit Card signature implementations"
#Region "ISignatureObject"
  Public Property SignatureDescription() As String Implements ISignatureObject.SignatureDescription
    Get
      Return _SignatureDescription
    End Get
    Set(ByVal value As String)
      _SignatureDescription = value
    End Set
  End Property

  Private _SignatureDescription As String = String.Empty

  Public ReadOnly Property SignatureField() As String Implements ISignatureObject.SignatureField
    Get
      Return "CreditCardSignature"
    End Get
  End Property

  Public Property ExpectedSignature() As String Implements ISignatureObject.ExpectedSignature
    Get
      Return _ExpectedSignature
    End Get
    Set(ByVal value As String)
      _ExpectedSignature = value
    End Set
  End Property

  Private _ExpectedSignature As String = String.Empty

#End Region
#Region "Helper functions"
  Private Sub SaveBlobToDataBase(ByVal pBytes() As Byte)
    Try
      ' This only updates an existing row, so the payment must already be saved with its
      ' TransactionPaymentID for the signature to be stored.
      Using dc As DbCommand =
            _DB.GetCommand("UPDATE tblTransactionPayment SET CreditCardSignature = @image WHERE TransactionPaymentID = @TransactionPaymentID")
        Dim p As DbParameter = _DB.Param("@image", pBytes, DbType.Binary)
        p.Size = pBytes.Length
        p.Value = pBytes
        dc.Parameters.Add(p)
        dc.Parameters.Add(_DB.Param("@TransactionPaymentID", Me.TransactionPaymentID))

        _DB.ExecuteNonQuery(dc)
      End Using
    Catch ex As Exception
      Throw New ApplicationException("Could not save image to database: " & ex.Message, ex)
    End Try
  End Sub
  Public CardName As String = String.Empty
  Public CardNumberLast4 As String = String.Empty
  Public CardType As String = String.Empty
#End Region
#End Region

#Region "Update Nonpayment code"

  ''' <summary>
  '''   Sets a cTransactionPayment to void (status and date), then creates an NSFCheck record that is added
  ''' to the NSFChecks Collection. In addition, if the NonPayment type fee has been specified then apply
  ''' that charge directly here too!
  ''' </summary>
  ''' <remarks>This code is modified from the VBClass a bit, once thing trying to get the module usage down.</remarks>
  Public Sub VoidPayment(ByVal pdate As Date, ByVal pID As Integer, ByVal NSF As Boolean)

    ' The status and void details are set before any NSF record is created, and a single Save at
    ' the end persists them.
    Me.Status = "VOID"
    Me.VoidDate = pdate
    Me.VoidByUserID = pID
    If NSF Then
      CreateNSFRecord()
    End If
    Me.Save()

  End Sub

  ''' <summary>
  '''   We need to reverse the void i.e. make the status OK again and VoidData empty, then check if there is an
  '''   NSF check record(we should just delete and resave the transactionpayment collection at the teransactioncollection to handle)
  '''   lets just handle it here.
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub UNDOVoid()
    ' Only the first NSF check is deleted, matching CreateNSFRecord, which never makes a second
    ' one for a payment.
    If Me.NSFChecks.Count > 0 Then
      Me.NSFChecks.Items(0).Delete()
    End If
    Me.VoidDate = Nothing
    Me.VoidByUserID = 0
    Me.Status = "OK"
    Me.Save()
  End Sub

  ''' <summary>
  '''   Adds a nsf check record (and fee) for this payment, in a non case situation
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function CreateNSFRecord() As cNSFCheck
    Dim lcNSF As cNSFCheck
    ' Returns the existing NSF check when there is one, so repeated calls do not add duplicate
    ' checks or fees.
    If NSFChecks.Count > 0 Then
      Return NSFChecks.Items(0)
    End If
    lcNSF = NSFChecks.CreateNew
    With lcNSF
      .CheckName = CheckName
      .CheckPartyID = CheckPartyID
      .TransactionPaymentID = TransactionPaymentID
      ' The NSF check is saved before any fee is added, so it exists even when no NSF fee is
      ' configured.
      .Save()
    End With
    ' The NSF fee comes from the "NONCASE" court type. A fee ID of 0 or less, or no parent
    ' transaction, means only the check record is created.
    Dim NSFFeeID As Integer = GlobalClass.CourtTypes.GetByCourtType("NONCASE").NSFCheckFeeID
    If NSFFeeID > 0 AndAlso ParentTransaction IsNot Nothing Then
      Dim lols As New List(Of FENRIZABaseClassItem)
      lols.Add(Me)

      '10/19/2011 With the change to how nsf is a nsfcheck record added to a non case tranaction.... we need to add it here appropriately.
      '10/21/2011 its tricky - in a non-case it straight on
      If ParentTransaction.TransactionCases.Count > 0 Then
        Dim lcAt As cCase = Nothing
        Try
          lcAt = GlobalClass.OpenGlobalCase(ParentTransaction.TransactionCases.Items(0).CaseID)
          If lcAt IsNot Nothing Then
            lcNSF.CaseFeeID = lcAt.CaseFees.AddCaseFee(NSFFeeID, lols).CaseFeeID
          End If
        Finally
          If lcAt IsNot Nothing Then
            GlobalClass.CloseGlobalCase(lcAt, False)
          End If
        End Try

      Else
        ' With no cases, the global fee is recalculated from this payment and passed to
        ' AddNSFCharge subscribers as a thumbnail that carries the NSF check, and they add the
        ' charge.
        Dim lcFee As cFee = GlobalClass.Fees(NSFFeeID)
        lcFee.ResetTemps()
        lcFee.FeeBasedOnItems = lols
        lcFee.ReCalculateTemps(0)
        Dim lcFeeThumb As New cFeeThumbnail(lcFee, -1, False)
        lcFeeThumb.NSFCheck = lcNSF
        RaiseEvent AddNSFCharge(Me, New AddedNSFChargeEventArgs(lcFeeThumb))
      End If
      lols.Clear()
      lols = Nothing
    End If
    Return lcNSF
  End Function

#End Region


End Class

''' <summary>
''' Carries the fee thumbnail built by CreateNSFRecord to handlers of the shared AddNSFCharge event.
''' </summary>
Public Class AddedNSFChargeEventArgs
  Inherits EventArgs
  Public Sub New(ByVal pfeethumb As cFeeThumbnail)
    MyBase.New()
    _feethumb = pfeethumb
  End Sub
  Private _feethumb As cFeeThumbnail = Nothing
  Public ReadOnly Property FeeThumb() As cFeeThumbnail
    Get
      Return _feethumb
    End Get
  End Property
End Class
