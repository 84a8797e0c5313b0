Option Strict On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Collections.Generic


''' <summary>
''' Links case fees paid to Transactions.
''' </summary>
<Serializable(), FENRIZATableInfo("tblTransactionDetail", "Links case fees paid to Transactions.", FENRIZATableInfo.eClassType.Reference, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransactionDetail", CollectionClassName:="cTransactionDetails", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Links case fees paid to Transactions. - Individual Row Class for the tblTransactionDetail Table")> _
Public MustInherit Class cBaseTransactionDetail
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing

    'lets define our Fields
    Protected _TransactionDetailID As Integer = 0
    Protected _TransactionID As Integer = 0
    Protected _FeeID As Integer = 0
    Protected _CaseID As Integer = 0
    Protected _CaseFeeID As Integer = 0
    Protected _Quantity As Integer = 0
    Protected _FeeBaseAmount As Decimal = 0
    Protected _TotalFee As Decimal = 0
    Protected _PreviousPaid As Decimal = 0
    Protected _AmountOutstanding As Decimal = 0
    Protected _InterestDue As Decimal = 0
    Protected _AmountPaid As Decimal = 0
    Protected _Balance As Decimal = 0
    Protected _EntryType As String = String.Empty
    Protected _AllocationAmount As Decimal = 0
    Protected _WaivedRelatedFees As String = String.Empty
    Protected _Comment As String = String.Empty
    Protected _VoidDate As Date = Date.MinValue
    Protected _VoidByUserID As Integer = 0
    Protected _CaseBondID As Integer = 0
    Protected _CaseFeeDeleted As Boolean = False
    Protected _EscrowAccountID As Integer = 0
    Protected _RemovedFromReceiptDate As Date = Date.MinValue
    Protected _RemovedFromReceiptPartyID As Integer = 0
    Protected _DoNotModify As Boolean = False
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _CaseHoldingAccountID As Integer = 0
    Protected _TransactionPaymentID As Integer = 0
    Protected _SplitFromTransactionDetailID As Integer = 0

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    'Separated Init for derived classes
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True ' This class can have children.
    End Sub

    <Category("Field Change Events"), Description("Event fired when the value in the ""TransactionDetailID"" property changes.")> Public Event TransactionDetailIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""TransactionID"" property changes.")> Public Event TransactionIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeeID"" property changes.")> Public Event FeeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeID"" property changes.")> Public Event CaseFeeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Quantity"" property changes.")> Public Event QuantityChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeeBaseAmount"" property changes.")> Public Event FeeBaseAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""TotalFee"" property changes.")> Public Event TotalFeeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PreviousPaid"" property changes.")> Public Event PreviousPaidChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AmountOutstanding"" property changes.")> Public Event AmountOutstandingChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestDue"" property changes.")> Public Event InterestDueChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AmountPaid"" property changes.")> Public Event AmountPaidChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Balance"" property changes.")> Public Event BalanceChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""EntryType"" property changes.")> Public Event EntryTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AllocationAmount"" property changes.")> Public Event AllocationAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""WaivedRelatedFees"" property changes.")> Public Event WaivedRelatedFeesChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Comment"" property changes.")> Public Event CommentChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""VoidDate"" property changes.")> Public Event VoidDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""VoidByUserID"" property changes.")> Public Event VoidByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseBondID"" property changes.")> Public Event CaseBondIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeDeleted"" property changes.")> Public Event CaseFeeDeletedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""EscrowAccountID"" property changes.")> Public Event EscrowAccountIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RemovedFromReceiptDate"" property changes.")> Public Event RemovedFromReceiptDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""RemovedFromReceiptPartyID"" property changes.")> Public Event RemovedFromReceiptPartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DoNotModify"" property changes.")> Public Event DoNotModifyChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseHoldingAccountID"" property changes.")> Public Event CaseHoldingAccountIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""TransactionPaymentID"" property changes.")> Public Event TransactionPaymentIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""SplitFromTransactionDetailID"" property changes.")> Public Event SplitFromTransactionDetailIDChanged As EventHandler

#Region "ParentProperties"

    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentTransactionDetails() As cTransactionDetails
        Get
            Return CType(ParentCollection, cTransactionDetails)
        End Get
    End Property

#End Region
    Public Overrides Property ID() As Integer
        Get
            Return _TransactionDetailID
        End Get
        Set(ByVal Value As Integer)
            _TransactionDetailID = Value
        End Set
    End Property

#Region "Fields"

    ''' <summary>
    ''' Primary key/identity field for tblTransactionFee.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblTransactionFee.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionDetailID")>
    <Category("Database Fields"), Description("Primary key/identity field for tblTransactionFee.")> _
    Public Overridable Property TransactionDetailID() As Integer
        Get
            Return _TransactionDetailID
        End Get
        Set(ByVal Value As Integer)
            If _TransactionDetailID <> Value Then
                _FKT_GLDetails = Nothing
                _FKT_TransactionDetailFeeDisbursements = Nothing
                ValueChanged("TransactionDetailID", _TransactionDetailID, Value)
                _TransactionDetailID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent TransactionDetailIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' TransactionID from tblTransaction to link Transaction fees to Transaction records.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TransactionID from tblTransaction to link Transaction fees to Transaction records.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TransactionID")>
    <Category("Database Fields"), Description("TransactionID from tblTransaction to link Transaction fees to Transaction records.")> _
    Public Overridable Property TransactionID() As Integer
        Get
            Return _TransactionID
        End Get
        Set(ByVal Value As Integer)
            If _TransactionID <> Value Then
                ValueChanged("TransactionID", _TransactionID, Value)
                _TransactionID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Link to tblFee
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblFee", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeID")>
    <Category("Database Fields"), Description("Link to tblFee")> _
    Public Overridable Property FeeID() As Integer
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Integer)
            If _FeeID <> Value Then
                ValueChanged("FeeID", _FeeID, Value)
                _FeeID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' CaseID of the case the TransactionDetail is related to.  For non-case fees, this would be the case that generated the fee (i.e. restitution fee).
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID of the case the TransactionDetail is related to.  For non-case fees, this would be the case that generated the fee (i.e. restitution fee).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID")>
    <Category("Database Fields"), Description("CaseID of the case the TransactionDetail is related to.  For non-case fees, this would be the case that generated the fee (i.e. restitution fee).")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Total fee amount from case fee record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Total fee amount from case fee record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID")>
    <Category("Database Fields"), Description("Total fee amount from case fee record.")> _
    Public Overridable Property CaseFeeID() As Integer
        Get
            Return _CaseFeeID
        End Get
        Set(ByVal Value As Integer)
            If _CaseFeeID <> Value Then
                ValueChanged("CaseFeeID", _CaseFeeID, Value)
                _CaseFeeID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseFeeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Quantity of this particular Fee
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Quantity of this particular Fee", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="Quantity")>
    <Category("Database Fields"), Description("Quantity of this particular Fee")> _
    Public Overridable Property Quantity() As Integer
        Get
            Return _Quantity
        End Get
        Set(ByVal Value As Integer)
            If _Quantity <> Value Then
                ValueChanged("Quantity", _Quantity, Value)
                _Quantity = Value
                If Not _bSuppressDirty Then
                    RaiseEvent QuantityChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Base Amount of the Fee (Could be overidden)
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Base Amount of the Fee (Could be overidden)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="FeeBaseAmount")>
    <Category("Database Fields"), Description("Base Amount of the Fee (Could be overidden)")> _
    Public Overridable Property FeeBaseAmount() As Decimal
        Get
            Return _FeeBaseAmount
        End Get
        Set(ByVal Value As Decimal)
            If _FeeBaseAmount <> Value Then
                ValueChanged("FeeBaseAmount", _FeeBaseAmount, Value)
                _FeeBaseAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FeeBaseAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Total fee amount from case fee record OR the feebaseamount * quantity for a non case fee..
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Total fee amount from case fee record OR the feebaseamount * quantity for a non case fee..", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="TotalFee")>
    <Category("Database Fields"), Description("Total fee amount from case fee record OR the feebaseamount * quantity for a non case fee..")> _
    Public Overridable Property TotalFee() As Decimal
        Get
            Return _TotalFee
        End Get
        Set(ByVal Value As Decimal)
            If _TotalFee <> Value Then
                ValueChanged("TotalFee", _TotalFee, Value)
                _TotalFee = Value
                If Not _bSuppressDirty Then
                    RaiseEvent TotalFeeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Amount previously paid on a case fee OR 0 for a non case fee.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount previously paid on a case fee OR 0 for a non case fee.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="PreviousPaid")>
    <Category("Database Fields"), Description("Amount previously paid on a case fee OR 0 for a non case fee.")> _
    Public Overridable Property PreviousPaid() As Decimal
        Get
            Return _PreviousPaid
        End Get
        Set(ByVal Value As Decimal)
            If _PreviousPaid <> Value Then
                ValueChanged("PreviousPaid", _PreviousPaid, Value)
                _PreviousPaid = Value
                If Not _bSuppressDirty Then
                    RaiseEvent PreviousPaidChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Amount still outstanding on the case fee OR feebaseamount * quantity for a non case fee.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount still outstanding on the case fee OR feebaseamount * quantity for a non case fee.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AmountOutstanding")>
    <Category("Database Fields"), Description("Amount still outstanding on the case fee OR feebaseamount * quantity for a non case fee.")> _
    Public Overridable Property AmountOutstanding() As Decimal
        Get
            Return _AmountOutstanding
        End Get
        Set(ByVal Value As Decimal)
            If _AmountOutstanding <> Value Then
                ValueChanged("AmountOutstanding", _AmountOutstanding, Value)
                _AmountOutstanding = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AmountOutstandingChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Interest due on the casefee at the time of the cashierdate.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Interest due on the casefee at the time of the cashierdate.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="InterestDue")>
    <Category("Database Fields"), Description("Interest due on the casefee at the time of the cashierdate.")> _
    Public Overridable Property InterestDue() As Decimal
        Get
            Return _InterestDue
        End Get
        Set(ByVal Value As Decimal)
            If _InterestDue <> Value Then
                ValueChanged("InterestDue", _InterestDue, Value)
                _InterestDue = Value
                If Not _bSuppressDirty Then
                    RaiseEvent InterestDueChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Amount paid on this Transaction toward the case fee OR non case fee.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount paid on this Transaction toward the case fee OR non case fee.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="AmountPaid")>
    <Category("Database Fields"), Description("Amount paid on this Transaction toward the case fee OR non case fee.")> _
    Public Overridable Property AmountPaid() As Decimal
        Get
            Return _AmountPaid
        End Get
        Set(ByVal Value As Decimal)
            If _AmountPaid <> Value Then
                ValueChanged("AmountPaid", _AmountPaid, Value)
                _AmountPaid = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AmountPaidChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The amount still outstanding on a case fee after the amount paid is subtracted from amount outstanding OR 0 for a non case fee.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount still outstanding on a case fee after the amount paid is subtracted from amount outstanding OR 0 for a non case fee.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="Balance")>
    <Category("Database Fields"), Description("The amount still outstanding on a case fee after the amount paid is subtracted from amount outstanding OR 0 for a non case fee.")> _
    Public Overridable Property Balance() As Decimal
        Get
            Return _Balance
        End Get
        Set(ByVal Value As Decimal)
            If _Balance <> Value Then
                ValueChanged("Balance", _Balance, Value)
                _Balance = Value
                If Not _bSuppressDirty Then
                    RaiseEvent BalanceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Enumeration  0 = Normal,1 = Reverse
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Enumeration  0 = Normal,1 = Reverse", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EntryType")>
    <Category("Database Fields"), Description("Enumeration  0 = Normal,1 = Reverse")> _
    Public Overridable Property EntryType() As String
        Get
            Return _EntryType
        End Get
        Set(ByVal Value As String)
            If _EntryType <> Value Then
                If Value.Length > 50 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("EntryType", _EntryType, Value)
                    _EntryType = Value.Trim
                End If
                If Not _bSuppressDirty Then
                    RaiseEvent EntryTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The allocation amount from ucCaseReceiptItem.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The allocation amount from ucCaseReceiptItem.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AllocationAmount")>
    <Category("Database Fields"), Description("The allocation amount from ucCaseReceiptItem.")> _
    Public Overridable Property AllocationAmount() As Decimal
        Get
            Return _AllocationAmount
        End Get
        Set(ByVal Value As Decimal)
            If _AllocationAmount <> Value Then
                ValueChanged("AllocationAmount", _AllocationAmount, Value)
                _AllocationAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent AllocationAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comma delimited list of related fees that were waived when this transaction was posted.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comma delimited list of related fees that were waived when this transaction was posted.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WaivedRelatedFees")>
    <Category("Database Fields"), Description("Comma delimited list of related fees that were waived when this transaction was posted.")> _
    Public Overridable Property WaivedRelatedFees() As String
        Get
            Return _WaivedRelatedFees
        End Get
        Set(ByVal Value As String)
            If _WaivedRelatedFees <> Value Then
                If Value.Length > 100 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("WaivedRelatedFees", _WaivedRelatedFees, Value)
                    _WaivedRelatedFees = Value.Trim
                End If
                If Not _bSuppressDirty Then
                    RaiseEvent WaivedRelatedFeesChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Comment on the detail much like the refence field on transaction payment
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comment on the detail much like the refence field on transaction payment", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment")>
    <Category("Database Fields"), Description("Comment on the detail much like the refence field on transaction payment")> _
    Public Overridable Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(ByVal Value As String)
            If _Comment <> Value Then
                If Value.Length > 500 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Else
                    ValueChanged("Comment", _Comment, Value)
                    _Comment = Value.Trim
                End If
                If Not _bSuppressDirty Then
                    RaiseEvent CommentChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date this transaction was voided.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date this transaction was voided.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VoidDate")>
    <Category("Database Fields"), Description("Date this transaction was voided.")> _
    Public Overridable Property VoidDate() As Date
        Get
            Return _VoidDate
        End Get
        Set(ByVal Value As Date)
            If _VoidDate <> Value Then
                ValueChanged("VoidDate", _VoidDate, Value)
                _VoidDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent VoidDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The partyID of the operator that voided this transaction detail.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The partyID of the operator that voided this transaction detail.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="VoidByUserID")>
    <Category("Database Fields"), Description("The partyID of the operator that voided this transaction detail.")> _
    Public Overridable Property VoidByUserID() As Integer
        Get
            Return _VoidByUserID
        End Get
        Set(ByVal Value As Integer)
            If _VoidByUserID <> Value Then
                ValueChanged("VoidByUserID", _VoidByUserID, Value)
                _VoidByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent VoidByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The CaseBondID from tblCasebond that this detail concerns.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The CaseBondID from tblCasebond that this detail concerns.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondID")>
    <Category("Database Fields"), Description("The CaseBondID from tblCasebond that this detail concerns.")> _
    Public Overridable Property CaseBondID() As Integer
        Get
            Return _CaseBondID
        End Get
        Set(ByVal Value As Integer)
            If _CaseBondID <> Value Then
                ValueChanged("CaseBondID", _CaseBondID, Value)
                _CaseBondID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseBondIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate that the casefee associated with this record has been deleted and this record should not be displayed on the receipt.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that the casefee associated with this record has been deleted and this record should not be displayed on the receipt.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CaseFeeDeleted")>
    <Category("Database Fields"), Description("Flag to indicate that the casefee associated with this record has been deleted and this record should not be displayed on the receipt.")> _
    Public Overridable Property CaseFeeDeleted() As Boolean
        Get
            Return _CaseFeeDeleted
        End Get
        Set(ByVal Value As Boolean)
            If _CaseFeeDeleted <> Value Then
                ValueChanged("CaseFeeDeleted", _CaseFeeDeleted, Value)
                _CaseFeeDeleted = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseFeeDeletedChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ID from tblEscrowAccount to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblEscrowAccount to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EscrowAccountID")>
    <Category("Database Fields"), Description("The ID from tblEscrowAccount to which this record is related.")> _
    Public Overridable Property EscrowAccountID() As Integer
        Get
            Return _EscrowAccountID
        End Get
        Set(ByVal Value As Integer)
            If _EscrowAccountID <> Value Then
                ValueChanged("EscrowAccountID", _EscrowAccountID, Value)
                _EscrowAccountID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent EscrowAccountIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date this detail (non-case fee)was removed from the receipt during a modify transaction.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date this detail (non-case fee)was removed from the receipt during a modify transaction.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RemovedFromReceiptDate")>
    <Category("Database Fields"), Description("Date this detail (non-case fee)was removed from the receipt during a modify transaction.")> _
    Public Overridable Property RemovedFromReceiptDate() As Date
        Get
            Return _RemovedFromReceiptDate
        End Get
        Set(ByVal Value As Date)
            If _RemovedFromReceiptDate <> Value Then
                ValueChanged("RemovedFromReceiptDate", _RemovedFromReceiptDate, Value)
                _RemovedFromReceiptDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RemovedFromReceiptDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ID from tblParty of the party that removed this detail (non-case fee).
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblParty of the party that removed this detail (non-case fee).", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RemovedFromReceiptPartyID")>
    <Category("Database Fields"), Description("The ID from tblParty of the party that removed this detail (non-case fee).")> _
    Public Overridable Property RemovedFromReceiptPartyID() As Integer
        Get
            Return _RemovedFromReceiptPartyID
        End Get
        Set(ByVal Value As Integer)
            If _RemovedFromReceiptPartyID <> Value Then
                ValueChanged("RemovedFromReceiptPartyID", _RemovedFromReceiptPartyID, Value)
                _RemovedFromReceiptPartyID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent RemovedFromReceiptPartyIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Flag to indicate whether or not the transactiondetail can be modified.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the transactiondetail can be modified.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DoNotModify")>
    <Category("Database Fields"), Description("Flag to indicate whether or not the transactiondetail can be modified.")> _
    Public Overridable Property DoNotModify() As Boolean
        Get
            Return _DoNotModify
        End Get
        Set(ByVal Value As Boolean)
            If _DoNotModify <> Value Then
                ValueChanged("DoNotModify", _DoNotModify, Value)
                _DoNotModify = Value
                If Not _bSuppressDirty Then
                    RaiseEvent DoNotModifyChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
    <Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
    <Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
    <Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
    <Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' id from tblCaseHoldingAccount to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="id from tblCaseHoldingAccount to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseHoldingAccountID")>
    <Category("Database Fields"), Description("id from tblCaseHoldingAccount to which this record is related.")> _
    Public Overridable Property CaseHoldingAccountID() As Integer
        Get
            Return _CaseHoldingAccountID
        End Get
        Set(ByVal Value As Integer)
            If _CaseHoldingAccountID <> Value Then
                ValueChanged("CaseHoldingAccountID", _CaseHoldingAccountID, Value)
                _CaseHoldingAccountID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseHoldingAccountIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblTransactionpayment to which this record is related.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblTransactionpayment to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionPaymentID")>
    <Category("Database Fields"), Description("ID from tblTransactionpayment to which this record is related.")> _
    Public Overridable Property TransactionPaymentID() As Integer
        Get
            Return _TransactionPaymentID
        End Get
        Set(ByVal Value As Integer)
            If _TransactionPaymentID <> Value Then
                ValueChanged("TransactionPaymentID", _TransactionPaymentID, Value)
                _TransactionPaymentID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent TransactionPaymentIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' TransactionDetailID of the record from which this record was split
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TransactionDetailID of the record from which this record was split", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SplitFromTransactionDetailID")>
    <Category("Database Fields"), Description("TransactionDetailID of the record from which this record was split")> _
    Public Overridable Property SplitFromTransactionDetailID() As Integer
        Get
            Return _SplitFromTransactionDetailID
        End Get
        Set(ByVal Value As Integer)
            If _SplitFromTransactionDetailID <> Value Then
                ValueChanged("SplitFromTransactionDetailID", _SplitFromTransactionDetailID, Value)
                _SplitFromTransactionDetailID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent SplitFromTransactionDetailIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected _FKT_GLDetails As cGLDetails = Nothing

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblTransactionDetail (Links case fees paid to Transactions.) based on values of TransactionDetailID 
    ''' </summary>
    <ForeignKeyTable("tblGLDetail", "TransactionDetailID", "tblTransactionDetail", "TransactionDetailID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblTransactionDetail (Links case fees paid to Transactions.) based on values of TransactionDetailID "), Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property GLDetails() As cGLDetails
        Get
            If _FKT_GLDetails Is Nothing Then
                _FKT_GLDetails = New cGLDetails(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim sSQL As String = "SELECT " & _FKT_GLDetails.GetCSVListofDBFields() & " FROM " & _FKT_GLDetails.GetTableName & " WITH (NOLOCK) WHERE TransactionDetailID = @TransactionDetailID"
                    Dim cmd As DbCommand = _DB.GetCommand(sSQL)

                    cmd.Parameters.Add(_DB.Param("@TransactionDetailID", TransactionDetailID))

                    Try
                        _FKT_GLDetails.Load(cmd)
                    Catch
                        _FKT_GLDetails = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_GLDetails.ParentItem = Me
                _FKT_GLDetails.ParentTransactionDetail = CType(Me, cTransactionDetail)
                InitChildClass(_FKT_GLDetails)
            End If
            Return _FKT_GLDetails
        End Get
    End Property

    Protected _FKT_TransactionDetailFeeDisbursements As cTransactionDetailFeeDisbursements = Nothing

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblTransactionDetail (Links case fees paid to Transactions.) based on values of TransactionDetailID 
    ''' </summary>
    <ForeignKeyTable("tblTransactionDetailFeeDisbursement", "TransactionDetailID", "tblTransactionDetail", "TransactionDetailID", CascadeSave:=True), Description("Returns a Collection of rows from dbo.tblTransactionDetail (Links case fees paid to Transactions.) based on values of TransactionDetailID "), Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property TransactionDetailFeeDisbursements() As cTransactionDetailFeeDisbursements
        Get
            If _FKT_TransactionDetailFeeDisbursements Is Nothing Then
                _FKT_TransactionDetailFeeDisbursements = New cTransactionDetailFeeDisbursements(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim sSQL As String = "SELECT " & _FKT_TransactionDetailFeeDisbursements.GetCSVListofDBFields() & " FROM " & _FKT_TransactionDetailFeeDisbursements.GetTableName & " WITH (NOLOCK) WHERE TransactionDetailID = @TransactionDetailID"
                    Dim cmd As DbCommand = _DB.GetCommand(sSQL)

                    cmd.Parameters.Add(_DB.Param("@TransactionDetailID", TransactionDetailID))

                    Try
                        _FKT_TransactionDetailFeeDisbursements.Load(cmd)
                    Catch
                        _FKT_TransactionDetailFeeDisbursements = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_TransactionDetailFeeDisbursements.ParentItem = Me
                _FKT_TransactionDetailFeeDisbursements.ParentTransactionDetail = CType(Me, cTransactionDetail)
                InitChildClass(_FKT_TransactionDetailFeeDisbursements)
            End If
            Return _FKT_TransactionDetailFeeDisbursements
        End Get
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_GLDetails = Nothing
        _FKT_TransactionDetailFeeDisbursements = Nothing
        _GlobalClass = Nothing
    End Sub


End Class
