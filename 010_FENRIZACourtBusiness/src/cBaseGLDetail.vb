' Holds one row of the tblGLDetail table in memory, with one property per column: links to a
' transaction detail, fee disbursements, a master GL entry, a case bond, a payment and a check,
' plus disburse, debit and credit amounts, cashier details and audit stamps. Every column setter
' follows the same path: compare with the stored value, pass the name, old value and new value to
' ValueChanged, store the value, then raise that column's Changed event unless _bSuppressDirty is
' set. Construction stores the database and globals context before Init runs. GlobalClass falls
' back to GlobalsShared whenever no per-instance globals were stored. The class is MustInherit, so
' only derived classes are created.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' The table attribute maps this class to tblGLDetail and names cGLDetail and cGLDetails as the
''' single and collection classes; the DBColumn attribute on each property below gives that column's
''' name, database type, length and primary-key flag.
''' </summary>
<Serializable(),
 FENRIZATableInfo("tblGLDetail", "Links fee disbursements to Transaction fees.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cGLDetail", CollectionClassName:="cGLDetails", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False),
 Category("Foreign Parents"),
 Description("Links fee disbursements to Transaction fees. - Individual Row Class for the tblGLDetail Table")>
Public MustInherit Class cBaseGLDetail
  Inherits FENRIZABaseClassItem

#Region "Private Variables"
  ''' <summary>
  ''' Per-instance globals. This stays Nothing when the caller passes none or passes GlobalsShared
  ''' itself, so GlobalClass then reads the shared instance at call time rather than a stored
  ''' reference.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Integer key and link fields start at 0, which matches the ((0)) column default most of them
  ''' declare; GLDetailID is the primary key and is also the field that ID reads and writes.
  ''' </summary>
  Protected _GLDetailID As Integer = 0
  Protected _TransactionDetailID As Integer = 0
  Protected _FeeDisbursementID As Integer = 0
  Protected _CaseFeeDisbursementID As Integer = 0
  Protected _MasterGLID As Integer = 0
  Protected _CaseBondID As Integer = 0
  ''' <summary>
  ''' Money columns are held as Decimal, so amounts stay exact to the cent; 0D matches their ((0))
  ''' column defaults.
  ''' </summary>
  Protected _DisburseAmount As Decimal = 0D
  Protected _DebitAmount As Decimal = 0D
  Protected _CreditAmount As Decimal = 0D
  Protected _TransactionPaymentID As Integer = 0
  Protected _CashierID As Integer = 0
  ''' <summary>
  ''' Date is a value type, so a Date field initialised to Nothing holds Date.MinValue; CashierDate,
  ''' CreateDate, ModifyDate and AgencyCheckCreatedDate read as that value until a real date is
  ''' assigned.
  ''' </summary>
  Protected _CashierDate As Date = Nothing
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Nothing
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Nothing
  Protected _AgencyCheckCreatedDate As Date = Nothing
  Protected _CheckID As Integer = 0
#End Region 'Private Variables

#Region "Event Code"

#Region "Property Changed Events"

  ''' <summary>
  ''' Each Changed event below is raised by its property setter only when the value really differs
  ''' and _bSuppressDirty is False. It fires after the new value is stored, so a handler that reads
  ''' the property sees the new value; the arguments are always EventArgs.Empty.
  ''' </summary>
  <Description("Event fired when the value in the ""GLDetailID"" property changes."), Category("Field Change Events")>
  Public Event GLDetailIDChanged As EventHandler

  <Description("Event fired when the value in the ""TransactionDetailID"" property changes."), Category("Field Change Events")>
  Public Event TransactionDetailIDChanged As EventHandler

  <Description("Event fired when the value in the ""FeeDisbursementID"" property changes."), Category("Field Change Events")>
  Public Event FeeDisbursementIDChanged As EventHandler

  <Description("Event fired when the value in the ""CaseFeeDisbursementID"" property changes."), Category("Field Change Events")>
  Public Event CaseFeeDisbursementIDChanged As EventHandler

  <Description("Event fired when the value in the ""MasterGLID"" property changes."), Category("Field Change Events")>
  Public Event MasterGLIDChanged As EventHandler

  <Description("Event fired when the value in the ""CaseBondID"" property changes."), Category("Field Change Events")>
  Public Event CaseBondIDChanged As EventHandler

  <Description("Event fired when the value in the ""DisburseAmount"" property changes."), Category("Field Change Events")>
  Public Event DisburseAmountChanged As EventHandler

  <Description("Event fired when the value in the ""DebitAmount"" property changes."), Category("Field Change Events")>
  Public Event DebitAmountChanged As EventHandler

  <Description("Event fired when the value in the ""CreditAmount"" property changes."), Category("Field Change Events")>
  Public Event CreditAmountChanged As EventHandler

  <Description("Event fired when the value in the ""TransactionPaymentID"" property changes."), Category("Field Change Events")>
  Public Event TransactionPaymentIDChanged As EventHandler

  <Description("Event fired when the value in the ""CashierID"" property changes."), Category("Field Change Events")>
  Public Event CashierIDChanged As EventHandler

  <Description("Event fired when the value in the ""CashierDate"" property changes."), Category("Field Change Events")>
  Public Event CashierDateChanged As EventHandler

  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")>
  Public Event CreateByUserIDChanged As EventHandler

  <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")>
  Public Event CreateDateChanged As EventHandler

  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")>
  Public Event ModifyByUserIDChanged As EventHandler

  <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")>
  Public Event ModifyDateChanged As EventHandler

  <Description("Event fired when the value in the ""AgencyCheckCreatedDate"" property changes."), Category("Field Change Events")>
  Public Event AgencyCheckCreatedDateChanged As EventHandler

  <Description("Event fired when the value in the ""CheckID"" property changes."), Category("Field Change Events")>
  Public Event CheckIDChanged As EventHandler

#End Region 'Property Changed Events

#End Region 'Event Code

#Region "Constructors"

#Region "Constructor 1"

  ''' <summary>
  ''' MyBase.New(pDB) runs first, so the base item is built before any field of this class is set.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, _
                 ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a distinct globals instance is kept; Nothing or the shared globals leave _GlobalClass
    ' empty, and GlobalClass then falls back to GlobalsShared.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
    ' pDB is kept in _DB_ only when it is neither Nothing nor DataBaseShared; in those two cases
    ' this constructor does not assign _DB_.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
    ' Init runs after both context fields are stored, so Init, and any override of it in a derived
    ' class, already sees _GlobalClass and _DB_.
    Init()
  End Sub
#End Region 'Constructor 1

#Region "Constructor 2"

  ''' <summary>
  ''' The parameterless form stores no database or globals, so GlobalClass returns GlobalsShared;
  ''' Init still runs, so _HasChildTable ends up False here just as in the other constructor.
  ''' </summary>
  Public Sub New()

    Init()
  End Sub
#End Region 'Constructor 2

#End Region 'Constructors

#Region "Init Routine"
  ''' <summary>
  ''' MyBase.Init runs first and _HasChildTable is set afterwards, so this False value is the one
  ''' left in place once Init finishes.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = False
  End Sub
#End Region 'Init Routine

#Region "Dispose Routine"
  ''' <summary>
  ''' The base dispose runs first, then the per-instance globals reference is dropped, so after
  ''' disposal GlobalClass returns GlobalsShared.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub
#End Region 'Dispose Routine

#Region "Properties"

  ''' <summary>
  ''' Returns the stored globals if any; otherwise it returns GlobalsShared as it is at the moment
  ''' of the call, so every row that stored none follows a change to the shared globals.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property

  <System.ComponentModel.Bindable(False),
  System.ComponentModel.ListBindable(False),
   System.ComponentModel.Browsable(False),
   System.ComponentModel.Description("Parent Type Collection, if Available")>
  Public Overridable ReadOnly Property ParentGLDetails() As cGLDetails
    Get
      ' DirectCast passes Nothing through when ParentCollection is Nothing, and throws
      ' InvalidCastException when ParentCollection holds a collection of any other type.
      Return DirectCast(Me.ParentCollection, cGLDetails)
    End Get
  End Property


  ''' <summary>
  ''' ID shares _GLDetailID with GLDetailID, but its setter assigns the field directly, so setting
  ''' ID calls no ValueChanged and raises no GLDetailIDChanged.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _GLDetailID
    End Get
    Set(ByVal value As Integer)
      _GLDetailID = value
    End Set
  End Property
#End Region 'Properties

#Region "Database Mapped Fields"

  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity ID field for tblTransactionFeeDisbursement.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="GLDetailID"),
   Category("Database Fields"),
   Description("Primary key/identity ID field for tblTransactionFeeDisbursement.")>
  Public Overridable Property GLDetailID() As Integer
    Get
      Return _GLDetailID
    End Get
    Set(ByVal Value As Integer)
      ' Equal values end the setter at once: assigning 42 when GLDetailID already holds 42 calls
      ' nothing and raises nothing.
      If _GLDetailID <> Value Then
        ' ValueChanged must run before the assignment; after it, the field would already hold the
        ' new value, so the call would pass (42, 42) instead of (7, 42).
        ValueChanged("GLDetailID", _GLDetailID, Value)
        _GLDetailID = Value
        ' While _bSuppressDirty is set, only the event is skipped; ValueChanged above has already
        ' run and the field has already changed.
        If Not _bSuppressDirty Then RaiseEvent GLDetailIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TransactionFeeID from tblTransactionFee to link Transaction disbursements to Transaction fees.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TransactionDetailID"),
   Category("Database Fields"),
   Description("TransactionFeeID from tblTransactionFee to link Transaction disbursements to Transaction fees.")>
  Public Overridable Property TransactionDetailID() As Integer
    Get
      Return _TransactionDetailID
    End Get
    Set(ByVal Value As Integer)
      If _TransactionDetailID <> Value Then
        ValueChanged("TransactionDetailID", _TransactionDetailID, Value)
        _TransactionDetailID = Value
        If Not _bSuppressDirty Then RaiseEvent TransactionDetailIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblFeeDisbursement", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeDisbursementID"),
   Category("Database Fields"),
   Description("Link to tblFeeDisbursement")>
  Public Overridable Property FeeDisbursementID() As Integer
    Get
      Return _FeeDisbursementID
    End Get
    Set(ByVal Value As Integer)
      If _FeeDisbursementID <> Value Then
        ValueChanged("FeeDisbursementID", _FeeDisbursementID, Value)
        _FeeDisbursementID = Value
        If Not _bSuppressDirty Then RaiseEvent FeeDisbursementIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to the tblCaseFeeDisbursement table", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeDisbursementID"),
   Category("Database Fields"),
   Description("Link to the tblCaseFeeDisbursement table")>
  Public Overridable Property CaseFeeDisbursementID() As Integer
    Get
      Return _CaseFeeDisbursementID
    End Get
    Set(ByVal Value As Integer)
      If _CaseFeeDisbursementID <> Value Then
        ValueChanged("CaseFeeDisbursementID", _CaseFeeDisbursementID, Value)
        _CaseFeeDisbursementID = Value
        If Not _bSuppressDirty Then RaiseEvent CaseFeeDisbursementIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblMasterGL", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID"),
   Category("Database Fields"),
   Description("Link to tblMasterGL")>
  Public Overridable Property MasterGLID() As Integer
    Get
      Return _MasterGLID
    End Get
    Set(ByVal Value As Integer)
      If _MasterGLID <> Value Then
        ValueChanged("MasterGLID", _MasterGLID, Value)
        _MasterGLID = Value
        If Not _bSuppressDirty Then RaiseEvent MasterGLIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The CaseBondID of the casebond this gl entry is tied to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseBondID"),
   Category("Database Fields"),
   Description("The CaseBondID of the casebond this gl entry is tied to.")>
  Public Overridable Property CaseBondID() As Integer
    Get
      Return _CaseBondID
    End Get
    Set(ByVal Value As Integer)
      If _CaseBondID <> Value Then
        ValueChanged("CaseBondID", _CaseBondID, Value)
        _CaseBondID = Value
        If Not _bSuppressDirty Then RaiseEvent CaseBondIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' DisburseAmount, DebitAmount and CreditAmount are independent columns; this class enforces no
  ''' relation among them, and each setter accepts any Decimal, negatives included.
  ''' </summary>
  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount to disburse to the GL account.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="DisburseAmount"),
   Category("Database Fields"),
   Description("Amount to disburse to the GL account.")>
  Public Overridable Property DisburseAmount() As Decimal
    Get
      Return _DisburseAmount
    End Get
    Set(ByVal Value As Decimal)
      ' Decimal equality ignores scale: with 25.5 stored, assigning 25.50 compares equal, so the
      ' field keeps 25.5 and no change is reported.
      If _DisburseAmount <> Value Then
        ValueChanged("DisburseAmount", _DisburseAmount, Value)
        _DisburseAmount = Value
        If Not _bSuppressDirty Then RaiseEvent DisburseAmountChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount to Debit from the account", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="DebitAmount"),
   Category("Database Fields"),
   Description("Amount to Debit from the account")>
  Public Overridable Property DebitAmount() As Decimal
    Get
      Return _DebitAmount
    End Get
    Set(ByVal Value As Decimal)
      ' Trace: with DebitAmount at 0, setting 25.50 calls ValueChanged("DebitAmount", 0, 25.50),
      ' stores 25.50 and raises DebitAmountChanged unless suppressed; setting 25.50 a second time
      ' does nothing.
      If _DebitAmount <> Value Then
        ValueChanged("DebitAmount", _DebitAmount, Value)
        _DebitAmount = Value
        If Not _bSuppressDirty Then RaiseEvent DebitAmountChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount to Credit to the account", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="CreditAmount"),
   Category("Database Fields"),
   Description("Amount to Credit to the account")>
  Public Overridable Property CreditAmount() As Decimal
    Get
      Return _CreditAmount
    End Get
    Set(ByVal Value As Decimal)
      If _CreditAmount <> Value Then
        ValueChanged("CreditAmount", _CreditAmount, Value)
        _CreditAmount = Value
        If Not _bSuppressDirty Then RaiseEvent CreditAmountChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblTransactionPayment", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="TransactionPaymentID"),
   Category("Database Fields"),
   Description("Link to tblTransactionPayment")>
  Public Overridable Property TransactionPaymentID() As Integer
    Get
      Return _TransactionPaymentID
    End Get
    Set(ByVal Value As Integer)
      If _TransactionPaymentID <> Value Then
        ValueChanged("TransactionPaymentID", _TransactionPaymentID, Value)
        _TransactionPaymentID = Value
        If Not _bSuppressDirty Then RaiseEvent TransactionPaymentIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Cashier Party ID that cashiered this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CashierID"),
   Category("Database Fields"),
   Description("Cashier Party ID that cashiered this record")>
  Public Overridable Property CashierID() As Integer
    Get
      Return _CashierID
    End Get
    Set(ByVal Value As Integer)
      ' A CashierID of 0 is the unset state in memory; any other integer is stored and reported
      ' the same way, with no range check.
      If _CashierID <> Value Then
        ValueChanged("CashierID", _CashierID, Value)
        _CashierID = Value
        If Not _bSuppressDirty Then RaiseEvent CashierIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time this was cashiered", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CashierDate"),
   Category("Database Fields"),
   Description("Date and time this was cashiered")>
  Public Overridable Property CashierDate() As Date
    Get
      Return _CashierDate
    End Get
    Set(ByVal Value As Date)
      ' Date comparison looks only at ticks, so an incoming value for the same instant with a
      ' different DateTimeKind compares equal, and its Kind is not stored.
      If _CashierDate <> Value Then
        ValueChanged("CashierDate", _CashierDate, Value)
        _CashierDate = Value
        If Not _bSuppressDirty Then RaiseEvent CashierDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"),
   Category("Database Fields"),
   Description("Party ID that created this record.")>
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The column declares a getdate() default, but this class never stamps the field; in memory it
  ''' stays Date.MinValue until it is set.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"),
   Category("Database Fields"),
   Description("The date/time this record was created.")>
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"),
   Category("Database Fields"),
   Description("Party ID that last modified this record.")>
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' As with CreateDate, nothing in this class stamps ModifyDate or ModifyByUserID; they change
  ''' only through their setters.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"),
   Category("Database Fields"),
   Description("The last date/time this record was modified.")>
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Obsolete is attached only because the column has no description; reading and writing it work
  ''' like every other date column here.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AgencyCheckCreatedDate"),
   Category("Database Fields"),
   Description("NO FIELD DESCRIPTION IN DATABASE"),
   Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
  Public Overridable Property AgencyCheckCreatedDate() As Date
    Get
      Return _AgencyCheckCreatedDate
    End Get
    Set(ByVal Value As Date)
      If _AgencyCheckCreatedDate <> Value Then
        ValueChanged("AgencyCheckCreatedDate", _AgencyCheckCreatedDate, Value)
        _AgencyCheckCreatedDate = Value
        If Not _bSuppressDirty Then RaiseEvent AgencyCheckCreatedDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' CheckID starts at 0, like the other link fields, and holds 0 until a check is assigned.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CheckID from tblCheck of the checkrecord that used this glentry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckID"),
   Category("Database Fields"),
   Description("CheckID from tblCheck of the checkrecord that used this glentry.")>
  Public Overridable Property CheckID() As Integer
    Get
      Return _CheckID
    End Get
    Set(ByVal Value As Integer)
      If _CheckID <> Value Then
        ValueChanged("CheckID", _CheckID, Value)
        _CheckID = Value
        ' A new column property needs the same order as the others (compare, ValueChanged, assign,
        ' raise) and its own Changed event declared in the Property Changed Events region.
        If Not _bSuppressDirty Then RaiseEvent CheckIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region 'Database Mapped Fields

End Class
