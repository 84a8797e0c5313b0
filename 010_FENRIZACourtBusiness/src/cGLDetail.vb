Option Explicit On

Imports FENRIZA.SharedRemoting

Imports CourtConstants.eCourtObjects
Imports CourtConstants.eCourtActions

''' <summary>
''' One general-ledger line for a fee disbursement. Which side an amount lands on follows the
''' normal entry of the master account behind MasterGLID.
''' </summary>
Public Class cGLDetail
    Inherits cBaseGLDetail


#Region " Constructors "

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        'set up so that child table will NOT save by default
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Creates a new cGLDetail class, used in Saving/Loading
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
        'set up so that child table will NOT save by default
        _HasChildTable = False
    End Sub 'New

#End Region  '

#Region " Basic Properties "
#End Region  '

#Region " Reference Properties "

    Private _CaseFeeDisbursement As cCaseFeeDisbursement = Nothing 'holds a reference to the cCaseFeeDisbursement that this GL Detail belongs to.
    Private _MemoryParentTDetail As cTransactionDetail = Nothing

    ''' <summary>
    ''' Returns UNKNOWN when MasterGLID is zero or less. Unlike MasterGL, it looks up the cached
    ''' master GL without checking Contains first.
    ''' </summary>
    Public ReadOnly Property NormalEntry As eNormalEntry
        Get
            If MasterGLID > 0 Then
                Return GlobalClass.MasterAccounts.Item(GlobalClass.MasterGLs.Item(MasterGLID).MasterAccountID).NormalEntry
            End If
            Return eNormalEntry.UNKNOWN
        End Get
    End Property

    Public Property MemoryParentTDetail() As cTransactionDetail
        Get
            Return _MemoryParentTDetail
        End Get
        Set(ByVal Value As cTransactionDetail)
            _MemoryParentTDetail = Value
        End Set
    End Property

    Public ReadOnly Property MasterGL() As cMasterGL
        Get
            If MasterGLID > 0 AndAlso GlobalClass.MasterGLs.Contains(MasterGLID) Then
                Return GlobalClass.MasterGLs.Item(MasterGLID)
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property OffsetGL() As cMasterGL
        Get
            ' Nothing when MasterGL is Nothing or its OffsetMasterGLID is not in the MasterGLs
            ' cache.
            If Not MasterGL Is Nothing AndAlso GlobalClass.MasterGLs.Contains(MasterGL.OffsetMasterGLID) Then
                Return GlobalClass.MasterGLs.Item(MasterGL.OffsetMasterGLID)
            End If
Return Nothing
End Get
End Property

Public Property CaseFeeDisbursement() As cCaseFeeDisbursement
Get
' The disbursement is loaded only on first access. It stays cached until
' CaseFeeDisbursementID changes to a different value.
If _CaseFeeDisbursement Is Nothing AndAlso CaseFeeDisbursementID > 0 Then
	_CaseFeeDisbursement = New cCaseFeeDisbursement(_DB_, _GlobalClass)
	_CaseFeeDisbursement.Load(CaseFeeDisbursementID)
End If
Return _CaseFeeDisbursement
End Get
Set(ByVal Value As cCaseFeeDisbursement)
If Not Value Is Nothing Then
	' Setting Nothing stores ID 0, so the getter will not try to reload a
	' disbursement afterwards.
	MyBase.CaseFeeDisbursementID = Value.CaseFeeDisbursementID
Else
	MyBase.CaseFeeDisbursementID = 0
End If
_CaseFeeDisbursement = Value
End Set
End Property

#End Region  ' Reference Properties

#Region " Custom Code "

  Public ReadOnly Property AbsoluteAmount As Decimal
     Get
        ' Gives the line's amount when one side is zero, for example debit 25 and credit 0
        ' gives 25.
        Return DebitAmount + CreditAmount
     End Get
  End Property

  ''' <summary>
  ''' Reverses the sign of the glDetail amount and debit amount
  ''' and the absolute value of the credit/debit amounts is kept the same.
  ''' 
  ''' If the value was negative it allways results in a positive.
  ''' If it was positive it allways results in a negitive value.
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub ReverseEntries()

     ' A debit 40, credit 0, disburse 40 line becomes debit 0, credit 40, disburse -40.
     Dim dbt As Decimal = DebitAmount
     DebitAmount = CreditAmount
     CreditAmount = dbt
     DisburseAmount = -DisburseAmount

  End Sub

  ''' <summary>
  ''' Takes in the amount passed and places the value in the debit or credit column
  ''' for this gl detail depending on the Transaction property and the normal entry
  ''' of the associated master gl account of this gl detail.
  ''' </summary>
  ''' <param name="pAmount">holds the amount to be placed into the gl detail</param>
  ''' <remarks></remarks>
  Public Sub DebitCredit(pAmount As Decimal)
     ' MemoryParentTDetail and MasterGL must both be set before this is called, because both
     ' are dereferenced without a check. A REVERSE entry type moves the amount to the side
     ' opposite the account's normal entry.
     Dim Normal As Boolean = True
        If MemoryParentTDetail.eEntryType = eEntryType.REVERSE = True Then Normal = False
     ' Only one side is written, and the other keeps whatever it held. DisburseAmount takes
     ' its sign from the side, not from pAmount. For a credit-normal account, a normal entry
     ' of 100 gives CreditAmount 100 and DisburseAmount -100. On the debit side, -30 gives
     ' DebitAmount -30 and DisburseAmount +30.
     Select Case MasterGL.MasterAccount.NormalEntry
        Case eNormalEntry.CREDIT
           If Normal = True Then
              CreditAmount = pAmount
              DisburseAmount = -Math.Abs(pAmount)
           Else
              DebitAmount = pAmount
              DisburseAmount = +Math.Abs(pAmount)
           End If

        Case eNormalEntry.DEBIT
           If Normal = True Then
              DebitAmount = pAmount
              DisburseAmount = +Math.Abs(pAmount)
           Else
              CreditAmount = pAmount
              DisburseAmount = -Math.Abs(pAmount)
           End If

        Case eNormalEntry.UNKNOWN

           ' An account whose normal entry is UNKNOWN cannot be posted, so this throws instead
           ' of leaving both sides empty.
           Throw New Exception("Entry Type for glDetail is unknown for MasterGLID = " & MasterGL.MasterGLID.ToString)
     End Select
End Sub

''' <summary>
''' Takes in the amount passed and places the value in the debit or credit column
''' for this gl detail depending on the passed Entry Type and the normal entry
''' of the associated master gl account of this gl detail.
''' </summary>
''' <param name="pAmount">holds the amount to be placed into the gl detail</param>
''' <param name="peEntryType">Entry Type to use for figuring out which side of the GL to put the amount into</param>
''' <remarks></remarks>
Public Sub DebitCredit(pAmount As Decimal, peEntryType As eEntryType)
' Works like the overload above, but takes the entry type from the caller, so
' MemoryParentTDetail is not needed.
Dim Normal As Boolean = True
If peEntryType = eEntryType.REVERSE = True Then Normal = False
Select Case MasterGL.MasterAccount.NormalEntry
Case eNormalEntry.CREDIT
	If Normal = True Then
		CreditAmount = pAmount
		DisburseAmount = -Math.Abs(pAmount)
	Else
		DebitAmount = pAmount
		DisburseAmount = +Math.Abs(pAmount)
	End If

Case eNormalEntry.DEBIT
	If Normal = True Then
		DebitAmount = pAmount
		DisburseAmount = +Math.Abs(pAmount)
	Else
		CreditAmount = pAmount
		DisburseAmount = -Math.Abs(pAmount)
	End If

Case eNormalEntry.UNKNOWN

	Throw New Exception("Entry Type for glDetail is unknown for MasterGLID = " & MasterGL.MasterGLID.ToString)
End Select
End Sub

  ''' <summary>
  ''' This takes in a CFDThumbnail object and a DisbursementPayment object and loads all the fields necessary
  ''' </summary>
  ''' <param name="pcFeeDisbThumb">cFeeDisbursementThumbnail represents the cFeeDisbursement information from which this function will pull information to load from</param>
  ''' <param name="pcDP">cDisbursement Payment represents that Disbursement Payment made information from which this function will pull information to load.</param>
  ''' <remarks></remarks>
  Public Sub LoadFromFeeDisbursementThumbAndDisbursementPayment(ByVal pcFeeDisbThumb As cFeeDisbursementThumbnail, ByVal pcDP As cDisbursementPayment)

     FeeDisbursementID = pcFeeDisbThumb.FeeDisbursementID
     CaseFeeDisbursementID = pcFeeDisbThumb.CaseFeeDisbursementID
     ' MasterGLID has to be set before DebitCredit, because DebitCredit reads the master
     ' account through MasterGL.
     MasterGLID = pcFeeDisbThumb.MasterGLID

     CaseBondID = pcDP.BondID

     ' The payment amount goes on the account's normal side.
     DebitCredit(pcDP.Amount, eEntryType.NORMAL)

     TransactionPaymentID = pcDP.RealPaymentID
  End Sub

  ''' <summary>
  ''' This takes in a CFDThumbnail object and a DisbursementPayment object and loads all the fields necessary
  ''' </summary>
  ''' <param name="pcFeeDisbThumb">cFeeDisbursementThumbnail represents the cFeeDisbursement information from which this function will pull information to load from</param>
  ''' <param name="pcPayment">Payment Represents the Type of payment that is being made for the fee disbursement</param>
  ''' <remarks></remarks>
  Public Sub LoadFromFeeDisbursementThumbAndPayment(ByVal pcFeeDisbThumb As cFeeDisbursementThumbnail, ByVal pcPayment As cPayment)

     FeeDisbursementID = pcFeeDisbThumb.FeeDisbursementID
     CaseFeeDisbursementID = pcFeeDisbThumb.CaseFeeDisbursementID
     MasterGLID = pcFeeDisbThumb.MasterGLID

     CaseBondID = pcPayment.CaseBondID

     ' The outstanding amount goes on the reversed side of the account.
     DebitCredit(pcFeeDisbThumb.AmountOutstanding, eEntryType.REVERSE)

     TransactionPaymentID = pcPayment.RealPaymentID
  End Sub

  Public ReadOnly Property FeeDisbursement As cFeeDisbursement
     Get
        If FeeDisbursementID > 0 AndAlso GlobalClass.FeeDisbursements_Contains(FeeDisbursementID) Then
           Return GlobalClass.FeeDisbursements_Get(FeeDisbursementID)
        End If
        Return Nothing
     End Get
  End Property

  ''' <summary>
  ''' returns a new GLDetail object, set it's CreditAmount to be the debit amount of this gl (opposite), 
  ''' </summary>
  ''' <returns>New GLDetail object</returns>
  ''' <remarks>Passes in this GLDetail object as an argument for setting. Assumes the DebitCredit function is set up to handle reversals correctly</remarks>
  Public Function CreateOffset() As cGLDetail
     ' The offset line gets Abs(DisburseAmount), so its side and sign come only from the
     ' offset account's normal entry and the parent entry type. Throws when no offset GL is
     ' configured.
     Dim gld As cGLDetail = Nothing
     If Not OffsetGL Is Nothing Then
        gld = New cGLDetail(_DB_, _GlobalClass)
        With gld
           .FeeDisbursementID = FeeDisbursementID                      'copy fee disbursement
           .CaseFeeDisbursementID = CaseFeeDisbursementID              'copy case fee disb
           .MasterGLID = OffsetGL.MasterGLID                           'master gl, 
           .CaseBondID = CaseBondID                                    'copy case bond
           ' This must be copied before DebitCredit, because the one-argument overload reads
           ' the entry type from it.
           .MemoryParentTDetail = MemoryParentTDetail                  'copy link to (this) memory detail
           .DebitCredit(Math.Abs(DisburseAmount))                      'load details
           .TransactionPaymentID = TransactionPaymentID                'copy transaction payment
           .CaseBondID = CaseBondID                                    'copy case bond
        End With
     Else
        Throw New Exception("Offset GL for GLID " & Me.ID & " has not been configured.  This transaction cannot be posted.")
     End If
     Return gld
  End Function

  ''' <summary>
  ''' This function will create a new GLDetail object with the offset GLDetail and will
  ''' seed values from this object into the new response object using the passed entry 
  ''' type.
  ''' </summary>
  ''' <param name="peEntryType">Entry Type to use for seeding the values into the returned GLDetail object</param>
  ''' <returns>New GLDetail, offset of Current GLDetail</returns>
  ''' <remarks></remarks>
  Public Function CreateOffset(peEntryType As eEntryType) As cGLDetail
     ' Like the overload above, but it also copies TransactionDetailID and uses the caller's
     ' entry type instead of the parent detail's.
     Dim gld As cGLDetail = Nothing
     If Not OffsetGL Is Nothing Then
        gld = New cGLDetail(_DB_, _GlobalClass)
        With gld
           .TransactionDetailID = TransactionDetailID
           .TransactionPaymentID = TransactionPaymentID
           .FeeDisbursementID = FeeDisbursementID
           .CaseFeeDisbursementID = CaseFeeDisbursementID
           .MasterGLID = OffsetGL.MasterGLID
           .CaseBondID = CaseBondID
           .MemoryParentTDetail = MemoryParentTDetail
           .DebitCredit(Math.Abs(DisburseAmount), peEntryType)
           .TransactionPaymentID = TransactionPaymentID
           .CaseBondID = CaseBondID
        End With
     Else
        Throw New Exception("Offset GL for GLID " & CType(Me, cBaseGLDetail).ID & " has not been configured.  This transaction cannot be posted.")
     End If
     Return gld
  End Function

  ''' <summary>
  ''' Creates a new glDetail object that will be used to transfer the amount from this glDetail to the
  ''' Transfer GL associated with this fee disbursement
  ''' </summary>
  ''' <returns>glDetail object with the same amount and sign as the original but with the mastergl set</returns>
  ''' <remarks></remarks>
  Public Function CreateTransferGL() As cGLDetail
     'get the GL that represents the transfer of fees
     If Not Me.FeeDisbursement Is Nothing Then
        ' Returns Nothing when the fee disbursement is not in the global cache or has no
        ' TransferMasterGLID.
        If Me.FeeDisbursement.TransferMasterGLID > 0 Then
           Dim gld As New cGLDetail(_DB_, GlobalClass)
           ' Every field is copied, so the amounts and their signs stay the same. Only the
           ' master GL changes.
           MyBase.CopyTo(gld, Nothing)
           With gld
              .MasterGLID = Me.FeeDisbursement.TransferMasterGLID
           End With
           Return gld
        End If
     End If
     Return Nothing
  End Function

Public Overrides Property CaseFeeDisbursementID() As Integer
Get
Return MyBase.CaseFeeDisbursementID
End Get
Set(ByVal Value As Integer)
' The cached disbursement is dropped only when the ID actually changes, so the
' getter reloads the matching record.
If MyBase.CaseFeeDisbursementID <> Value Then
	_CaseFeeDisbursement = Nothing
End If
MyBase.CaseFeeDisbursementID = Value
End Set
End Property

#End Region  ' Custom Code

  ''' <summary>
  ''' Rewrites this line's credit side to newamount and saves it, then saves a second line
  ''' crediting splitamount. For 60 and 40, this line becomes credit 60, disburse -60 and the
  ''' new one credit 40, disburse -40. DebitAmount is not touched on either line.
  ''' </summary>
  Public Function SplitGL(ByVal newamount As Decimal, ByVal splitamount As Decimal) As cGLDetail
     Me.CreditAmount = newamount
     Me.DisburseAmount = newamount * -1
     Me.Save()

     Dim gld As New cGLDetail(Me.GlobalClass.Database, Me.GlobalClass)
     gld.Save()
     MyBase.CopyTo(gld, Nothing)
     With gld
        .CreditAmount = splitamount
        .DisburseAmount = splitamount * -1
        .Save()
     End With
     Return gld
  End Function

End Class 'End Class cGLDetail
