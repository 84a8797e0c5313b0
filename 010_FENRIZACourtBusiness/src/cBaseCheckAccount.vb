' Holds one row of the tblCheckAccount table as an abstract, serializable business object, with
' one protected backing field per column and one overridable property over it. The
' DBColumnAttribute on each property carries that column's database type, length and default. Each
' column property's setter follows the same order: return if the value is unchanged, check the
' length for strings, pass the old and new values to ValueChanged, store the value (trimmed for
' strings), then raise the matching Changed event unless _bSuppressDirty is set. The constructors
' pick the database and globals objects, falling back to the shared CourtDataLayer instances when
' none or the shared ones are passed. Init then overrides the base class's child-table flag.
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Contains Check Account information for the source of the checks - Individual Row Class for the tblCheckAccount Table
''' </summary>
''' <remarks></remarks>
<Serializable(), _
 FENRIZATableInfo("tblCheckAccount", _
              "Contains Check Account information for the source of the checks", _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCheckAccount", _
              CollectionClassName:="cCheckAccounts", _
              IsAdminClass:=True, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False), _
CategoryAttribute("Foreign Parents"), DescriptionAttribute("Contains Check Account information for the source of the checks - Individual Row Class for the tblCheckAccount Table")> _
Public MustInherit Class cBaseCheckAccount
  Inherits FENRIZABaseClassItem

#Region " Class Variables and Properties "
  ''' <summary>
  ''' Stays Nothing unless a non-shared cGlobal reaches the constructor. Read it through
  ''' GlobalClass, which substitutes CourtDataLayer.GlobalsShared whenever this field is Nothing.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Backing field for both CheckAccountID and the overridden ID property, so writing either one
  ''' changes the same value. Only the CheckAccountID setter reports the change.
  ''' </summary>
  Protected _CheckAccountID As Int32 = 0
  Protected _BankID As Int32 = 0
  ''' <summary>
  ''' String fields start as String.Empty, so a fresh instance reads back empty text rather than
  ''' Nothing. Assigning an empty string to a new instance therefore counts as no change and raises
  ''' no event.
  ''' </summary>
  Protected _AccountName As String = String.Empty
  Protected _AccountNumber As String = String.Empty
  Protected _RoutingNumber As String = String.Empty
  Protected _ReconcileAccountNumber As String = String.Empty
  ''' <summary>
  ''' Holds the check number sequence as a plain integer. It starts at 0 and is only changed through
  ''' the SequenceID setter or by code that writes the field directly.
  ''' </summary>
  Protected _SequenceID As Int32 = 0
  Protected _MasterGLID As Int32 = 0
  Protected _ReportID As Int32 = 0
  Protected _RequirePrintApproval As Boolean = False
  ''' <summary>
  ''' Starts False, so a new, unloaded instance reads as inactive until Active is set.
  ''' </summary>
  Protected _Active As Boolean = False
  Protected _FeeID As Int32 = 0
  Protected _CreateByUserID As Int32 = 0
  ''' <summary>
  ''' Nothing for a DateTime is DateTime.MinValue, so an unset CreateDate or ModifyDate reads as
  ''' MinValue. Assigning MinValue to a new instance is therefore treated as no change.
  ''' </summary>
  Protected _CreateDate As DateTime = Nothing
  Protected _ModifyByUserID As Int32 = 0
  Protected _ModifyDate As DateTime = Nothing
  ''' <summary>
  ''' Empty by default, like the other string fields, and trimmed whenever it is set through
  ''' RightName.
  ''' </summary>
  Protected _RightName As String = String.Empty
  Protected _GroupRecipients As Boolean = False
  Protected _RequireStartSequenceOnReprint As Boolean = False
  Protected _CourtID As Int32 = 0
  Protected _ClaimFundsFeeID As Int32 = 0


  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Resolved on every read rather than once at construction. An instance built with the shared
      ' globals therefore follows whatever CourtDataLayer.GlobalsShared holds at the time of the
      ' call, while an instance given its own cGlobal keeps that one until Dispose clears it.
      Return If(_GlobalClass Is Nothing, CourtDataLayer.GlobalsShared, _GlobalClass)
    End Get
  End Property

#End Region

#Region "Constructors and Initialization"
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
    ' The base constructor receives pDB first. The _DB_ assignment below runs afterwards, so for a
    ' non-shared connection it is the value left in place, whatever the base stored.
    MyBase.New(pDB)
    ' must have an internal connection to the database
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' Example: passing CourtDataLayer.DataBaseShared or Nothing skips this assignment and leaves
    ' _DB_ as the base constructor set it. Any other FENRIZADataBase is stored here.
    If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
    ' Init runs last in both constructors, after the connection and globals have been stored, so
    ' its settings apply the same way however the item was created.
    Init()
  End Sub

  ''' <summary>
  ''' Leaves _GlobalClass as Nothing and does not touch _DB_ itself. GlobalClass then resolves to
  ''' the shared globals unless a derived class assigns _GlobalClass.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    ' The same Init as the other constructor, so both creation paths end with _HasChildTable set
    ' to False.
    Init()
  End Sub

  '**********************************************************************************************
  ' Set the base class properties for this class
  '----------------------------------------------------------------------------------------------
  Public Overrides Sub Init()
    ' Base initialization runs first and _HasChildTable is set afterwards. Whatever the base Init
    ' assigns to that flag is therefore replaced with False for check accounts. Moving this line
    ' above MyBase.Init would let the base value win.
    MyBase.Init()
    _HasChildTable = False
  End Sub

#End Region

  ''' <summary>
  ''' Parent Type Collection, if Available
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <Bindable(False), _
   ListBindable(False), _
   Browsable(False), _
   DescriptionAttribute("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCheckAccounts() As cCheckAccounts
    Get
      ' Exposes the base ParentCollection under the check account collection type. The Bindable,
      ' ListBindable and Browsable attributes keep it out of data binding and property grids, so
      ' it is reachable only from code.
      Return Me.ParentCollection
    End Get
  End Property

#Region "ID and Index"
  ''' <summary>
  ''' Single Record Unique ID Value
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overrides Property ID() As Integer
    Get
      ' Returns the same field as CheckAccountID, so ID and CheckAccountID always read the same
      ' value.
      Return _CheckAccountID
    End Get
    Set(ByVal Value As Integer)
      ' Writes the shared key field directly, skipping ValueChanged and CheckAccountIDChanged. A
      ' key assigned through ID is therefore not reported as a change, while the same assignment
      ' through CheckAccountID is.
      _CheckAccountID = Value
    End Set
  End Property

#End Region


#Region "PropertyChanged events"
  ''' <summary>
  ''' Each of these events is raised only from the setter of the property it names, after the new
  ''' value is stored, and only when the value actually differed and _bSuppressDirty is False.
  ''' Handlers receive the item as sender and EventArgs.Empty, so they must read the property to see
  ''' the new value.
  ''' </summary>
  <DescriptionAttribute("Event fired when the value in the ""CheckAccountID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event CheckAccountIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""BankID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event BankIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""AccountName"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event AccountNameChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""AccountNumber"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event AccountNumberChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""RoutingNumber"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event RoutingNumberChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""ReconcileAccountNumber"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event ReconcileAccountNumberChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""SequenceID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event SequenceIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""MasterGLID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event MasterGLIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""ReportID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event ReportIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""RequirePrintApproval"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event RequirePrintApprovalChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""Active"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event ActiveChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""FeeID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event FeeIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""RightName"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event RightNameChanged As EventHandler

  ''' <summary>
  ''' Like the other events, this one carries no old value. Code that needs the previous value has
  ''' to capture it before the assignment or rely on what ValueChanged receives.
  ''' </summary>
  <DescriptionAttribute("Event fired when the value in the ""GroupRecipients"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event GroupRecipientsChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""RequireStartSequenceOnReprint"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event RequireStartSequenceOnReprintChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""CourtID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event CourtIDChanged As EventHandler

  <DescriptionAttribute("Event fired when the value in the ""ClaimFundsFeeID"" property changes."), CategoryAttribute("Field Change Events")> _
  Public Event ClaimFundsFeeIDChanged As EventHandler

#End Region

#Region "Database Fields"
  ''' <summary>
  ''' Primary Key ID for the tblCheckAccount Table
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(False, _
                     DbType.Int32, _
                     PrimaryKey:=True, _
                     Description:="Primary Key ID for the tblCheckAccount Table", _
                     MaxLength:=4, _
                     DefaultValue:="", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="CheckAccountID"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("Primary Key ID for the tblCheckAccount Table")> _
  Public Overridable Property CheckAccountID() As Int32
    Get
      Return _CheckAccountID
    End Get
    Set(ByVal Value As Int32)
      ' Equal values return with no side effects, so re-assigning an already loaded key neither
      ' calls ValueChanged nor raises the event.
      If _CheckAccountID <> Value Then
        ' ValueChanged is called before the field is overwritten, so it gets both the old and new
        ' values while _CheckAccountID still holds the old one. It runs even when _bSuppressDirty
        ' is set.
        ValueChanged("CheckAccountID", _CheckAccountID, Value)
        _CheckAccountID = Value
        ' _bSuppressDirty gates only the event. The stored value and the ValueChanged call above
        ' happen either way.
        If Not _bSuppressDirty Then
          RaiseEvent CheckAccountIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' ID of the tblBank record where this checking account resides.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Int32, _
                     PrimaryKey:=False, _
                     Description:="ID of the tblBank record where this checking account resides.", _
                     MaxLength:=4, _
                     DefaultValue:="((0))", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="BankID", _
                     Unsigned:=True), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("ID of the tblBank record where this checking account resides.")> _
  Public Overridable Property BankID() As Int32
    Get
      Return _BankID
    End Get
    Set(ByVal Value As Int32)
      ' Any Int32 is accepted, including zero and negatives. The Unsigned and DefaultValue
      ' settings exist only in the attribute metadata and are not checked by this setter.
      If _BankID <> Value Then
        ValueChanged("BankID", _BankID, Value)
        _BankID = Value
        If Not _bSuppressDirty Then
          RaiseEvent BankIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Name of the Account
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.AnsiString, _
                     PrimaryKey:=False, _
                     Description:="Name of the Account", _
                     MaxLength:=150, _
                     DefaultValue:="", _
                     NativeType:="varchar", _
                     OBTS:=False, _
                     ColumnName:="AccountName"), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("Name of the Account")> _
  Public Overridable Property AccountName() As String
    Get
      Return _AccountName
    End Get
    Set(ByVal Value As String)
      ' In Visual Basic, comparing strings with <> treats Nothing and String.Empty as equal.
      ' Assigning Nothing while the field is empty is therefore a no-op, while assigning Nothing
      ' while it holds text reaches Value.Length and throws NullReferenceException.
      If _AccountName <> Value Then
        ' The length is checked on the untrimmed value against 150, the same limit the attribute
        ' declares as MaxLength. Example: 148 characters plus three trailing spaces (151) is
        ' rejected even though the trimmed text would fit. Keep this number and the attribute in
        ' step.
        If Value.Length > 150 Then
          ' Inside a property setter, MethodBase.GetCurrentMethod.Name yields the accessor name
          ' (set_AccountName), and that is what the exception receives. Nothing has been stored or
          ' reported at this point, so the object is unchanged after the throw.
          Throw New MaxLengthExceededException(Value, 150, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ' ValueChanged receives the untrimmed Value as the new value, while the field below stores
        ' the trimmed text. The two can differ by surrounding spaces.
        ValueChanged("AccountName", _AccountName, Value)
        ' Trimming happens after the change check. Example: setting "Savings " on a field holding
        ' "Savings" passes the <> test, calls ValueChanged and raises AccountNameChanged, although
        ' the stored text ends up the same.
        _AccountName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent AccountNameChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Bank Account Number
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.AnsiString, _
                     PrimaryKey:=False, _
                     Description:="Bank Account Number", _
                     MaxLength:=150, _
                     DefaultValue:="", _
                     NativeType:="varchar", _
                     OBTS:=False, _
                     ColumnName:="AccountNumber"), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("Bank Account Number")> _
  Public Overridable Property AccountNumber() As String
    Get
      Return _AccountNumber
    End Get
    Set(ByVal Value As String)
      If _AccountNumber <> Value Then
        ' Same 150-character limit as AccountName, checked before trimming, so surrounding spaces
        ' count toward the limit.
        If Value.Length > 150 Then
          Throw New MaxLengthExceededException(Value, 150, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("AccountNumber", _AccountNumber, Value)
        ' Stored as trimmed text and never converted to a number, so leading zeros survive while
        ' surrounding spaces are dropped.
        _AccountNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent AccountNumberChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Routing Number for the outgoing checks
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.AnsiString, _
                     PrimaryKey:=False, _
                     Description:="Routing Number for the outgoing checks", _
                     MaxLength:=150, _
                     DefaultValue:="", _
                     NativeType:="varchar", _
                     OBTS:=False, _
                     ColumnName:="RoutingNumber"), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("Routing Number for the outgoing checks")> _
  Public Overridable Property RoutingNumber() As String
    Get
      Return _RoutingNumber
    End Get
    Set(ByVal Value As String)
      If _RoutingNumber <> Value Then
        ' Same 150-character rule, matching MaxLength on this column's attribute.
        If Value.Length > 150 Then
          Throw New MaxLengthExceededException(Value, 150, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("RoutingNumber", _RoutingNumber, Value)
        ' Trimmed like the other string columns, so " 123 " is stored as "123", while ValueChanged
        ' has already seen " 123 ".
        _RoutingNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent RoutingNumberChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' the account number displayed on the check reconcile file from the bank.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.AnsiString, _
                     PrimaryKey:=False, _
                     Description:="the account number displayed on the check reconcile file from the bank.", _
                     MaxLength:=50, _
                     DefaultValue:="", _
                     NativeType:="varchar", _
                     OBTS:=False, _
                     ColumnName:="ReconcileAccountNumber"), _
CategoryAttribute("Database Fields"), DescriptionAttribute("the account number displayed on the check reconcile file from the bank.")> _
  Public Overridable Property ReconcileAccountNumber() As String
    Get
      Return _ReconcileAccountNumber
    End Get
    Set(ByVal Value As String)
      If _ReconcileAccountNumber <> Value Then
        ' The limit here is 50, not 150, matching MaxLength:=50 on this column. A 51-character
        ' value throws before any state changes.
        If Value.Length > 50 Then
          Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("ReconcileAccountNumber", _ReconcileAccountNumber, Value)
        ' Trimmed after the length check, so a value of exactly 50 characters with surrounding
        ' spaces is accepted and stored shorter.
        _ReconcileAccountNumber = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent ReconcileAccountNumberChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Current Check Number Sequence
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Int32, _
                     PrimaryKey:=False, _
                     Description:="Current Check Number Sequence", _
                     MaxLength:=4, _
                     DefaultValue:="((0))", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="SequenceID", _
                     Unsigned:=True), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("Current Check Number Sequence")> _
  Public Overridable Property SequenceID() As Int32
    Get
      Return _SequenceID
    End Get
    Set(ByVal Value As Int32)
      ' The setter has no range or increment logic; the value is replaced as given. Example:
      ' moving from 1000 to 1001 calls ValueChanged with 1000 and 1001 and raises
      ' SequenceIDChanged once. Setting 1001 again does nothing.
      If _SequenceID <> Value Then
        ValueChanged("SequenceID", _SequenceID, Value)
        _SequenceID = Value
        If Not _bSuppressDirty Then
          RaiseEvent SequenceIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Link to Master GL Table
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Int32, _
                     PrimaryKey:=False, _
                     Description:="Link to Master GL Table", _
                     MaxLength:=4, _
                     DefaultValue:="((0))", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="MasterGLID", _
                     Unsigned:=True), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("Link to Master GL Table")> _
  Public Overridable Property MasterGLID() As Int32
    Get
      Return _MasterGLID
    End Get
    Set(ByVal Value As Int32)
      ' Stored as a bare ID like the other link columns. Whether the referenced row exists is not
      ' checked here.
      If _MasterGLID <> Value Then
        ValueChanged("MasterGLID", _MasterGLID, Value)
        _MasterGLID = Value
        If Not _bSuppressDirty Then
          RaiseEvent MasterGLIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Link to tblQuery, this is the QueryID of the check report associated with this account.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Int32, _
                     PrimaryKey:=False, _
                     Description:="Link to tblQuery, this is the QueryID of the check report associated with this account.", _
                     MaxLength:=4, _
                     DefaultValue:="((0))", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="ReportID", _
                     Unsigned:=True), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("Link to tblQuery, this is the QueryID of the check report associated with this account.")> _
  Public Overridable Property ReportID() As Int32
    Get
      Return _ReportID
    End Get
    Set(ByVal Value As Int32)
      ' Same pattern as the other integer columns. Zero, the field's starting value, is also the
      ' column's declared default.
      If _ReportID <> Value Then
        ValueChanged("ReportID", _ReportID, Value)
        _ReportID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ReportIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates whether checks in this account requires approval before they can be printed.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Boolean, _
                     PrimaryKey:=False, _
                     Description:="Indicates whether checks in this account requires approval before they can be printed.", _
                     MaxLength:=1, _
                     DefaultValue:="((0))", _
                     NativeType:="bit", _
                     OBTS:=False, _
                     ColumnName:="RequirePrintApproval"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("Indicates whether checks in this account requires approval before they can be printed.")> _
  Public Overridable Property RequirePrintApproval() As Boolean
    Get
      Return _RequirePrintApproval
    End Get
    Set(ByVal Value As Boolean)
      ' Boolean columns follow the same pattern. Setting False on a new instance is no change,
      ' because the field already starts False.
      If _RequirePrintApproval <> Value Then
        ValueChanged("RequirePrintApproval", _RequirePrintApproval, Value)
        _RequirePrintApproval = Value
        If Not _bSuppressDirty Then
          RaiseEvent RequirePrintApprovalChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not this check account is active.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Boolean, _
                     PrimaryKey:=False, _
                     Description:="Flag to indicate whether or not this check account is active.", _
                     MaxLength:=1, _
                     DefaultValue:="", _
                     NativeType:="bit", _
                     OBTS:=False, _
                     ColumnName:="Active"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("Flag to indicate whether or not this check account is active.")> _
  Public Overridable Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal Value As Boolean)
      ' The field starts False even though this column's attribute gives an empty DefaultValue, so
      ' a new unsaved instance reads as inactive.
      If _Active <> Value Then
        ValueChanged("Active", _Active, Value)
        _Active = Value
        If Not _bSuppressDirty Then
          RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' ID from tblFee to which this record is related.  This fee will be used to create a reverse TransactionDetail (the account(s) from which money will be used to pay the check)
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Int32, _
                     PrimaryKey:=False, _
                     Description:="ID from tblFee to which this record is related.  This fee will be used to create a reverse TransactionDetail (the account(s) from which money will be used to pay the check)", _
                     MaxLength:=4, _
                     DefaultValue:="", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="FeeID"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblFee to which this record is related.  This fee will be used to create a reverse TransactionDetail (the account(s) from which money will be used to pay the check)")> _
  Public Overridable Property FeeID() As Int32
    Get
      Return _FeeID
    End Get
    Set(ByVal Value As Int32)
      ' Accepts any Int32, including 0, which is also the field's starting value.
      If _FeeID <> Value Then
        ValueChanged("FeeID", _FeeID, Value)
        _FeeID = Value
        If Not _bSuppressDirty Then
          RaiseEvent FeeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Party ID that created this record
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Int32, _
                     PrimaryKey:=False, _
                     Description:="Party ID that created this record", _
                     MaxLength:=4, _
                     DefaultValue:="((0))", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="CreateByUserID"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that created this record")> _
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      ' The setter does not fill this in automatically. The value is whatever the caller or loader
      ' assigns, starting from 0.
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The date/time this record was created.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.DateTime, _
                     PrimaryKey:=False, _
                     Description:="The date/time this record was created.", _
                     MaxLength:=8, _
                     DefaultValue:="(getdate())", _
                     NativeType:="datetime", _
                     OBTS:=False, _
                     ColumnName:="CreateDate"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      ' DateTime inequality is exact to the tick, so a value differing only by milliseconds still
      ' counts as a change and raises CreateDateChanged.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Party ID that last modified this record.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Int32, _
                     PrimaryKey:=False, _
                     Description:="Party ID that last modified this record.", _
                     MaxLength:=4, _
                     DefaultValue:="((0))", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="ModifyByUserID"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      ' Not updated by any other setter in this class. Changing other columns does not touch
      ' ModifyByUserID or ModifyDate.
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The last date/time this record was modified.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.DateTime, _
                     PrimaryKey:=False, _
                     Description:="The last date/time this record was modified.", _
                     MaxLength:=8, _
                     DefaultValue:="(getdate())", _
                     NativeType:="datetime", _
                     OBTS:=False, _
                     ColumnName:="ModifyDate"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
      ' Same tick-exact comparison as CreateDate. The field starts at DateTime.MinValue until a
      ' value is assigned.
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' RightName from tblRight to access this checkaccount.  Blank implies access for all.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.AnsiString, _
                     PrimaryKey:=False, _
                     Description:="RightName from tblRight to access this checkaccount.  Blank implies access for all.", _
                     MaxLength:=50, _
                     DefaultValue:="", _
                     NativeType:="varchar", _
                     OBTS:=False, _
                     ColumnName:="RightName"), _
   CategoryAttribute("Database Fields"), DescriptionAttribute("RightName from tblRight to access this checkaccount.  Blank implies access for all.")> _
  Public Overridable Property RightName() As String
    Get
      Return _RightName
    End Get
    Set(ByVal Value As String)
      If _RightName <> Value Then
        ' The 50-character limit is checked on the untrimmed value. A value made only of spaces
        ' passes the check, is reported to ValueChanged as given, and is stored as String.Empty
        ' after trimming.
        If Value.Length > 50 Then
          Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("RightName", _RightName, Value)
        ' After trimming, an all-space value ends up empty. A later assignment of String.Empty
        ' then compares equal and is ignored.
        _RightName = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent RightNameChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not the check screen should group recipients for this check account.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Boolean, _
                     PrimaryKey:=False, _
                     Description:="Flag to indicate whether or not the check screen should group recipients for this check account.", _
                     MaxLength:=1, _
                     DefaultValue:="", _
                     NativeType:="bit", _
                     OBTS:=False, _
                     ColumnName:="GroupRecipients"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("Flag to indicate whether or not the check screen should group recipients for this check account.")> _
  Public Overridable Property GroupRecipients() As Boolean
    Get
      Return _GroupRecipients
    End Get
    Set(ByVal Value As Boolean)
      ' Plain flag with the usual change check. Assigning the value it already holds raises no
      ' event.
      If _GroupRecipients <> Value Then
        ValueChanged("GroupRecipients", _GroupRecipients, Value)
        _GroupRecipients = Value
        If Not _bSuppressDirty Then
          RaiseEvent GroupRecipientsChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not the user will need to select the starting sequence number on a reprint of checks.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(True, _
                     DbType.Boolean, _
                     PrimaryKey:=False, _
                     Description:="Flag to indicate whether or not the user will need to select the starting sequence number on a reprint of checks.", _
                     MaxLength:=1, _
                     DefaultValue:="", _
                     NativeType:="bit", _
                     OBTS:=False, _
                     ColumnName:="RequireStartSequenceOnReprint"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("Flag to indicate whether or not the user will need to select the starting sequence number on a reprint of checks.")> _
  Public Overridable Property RequireStartSequenceOnReprint() As Boolean
    Get
      Return _RequireStartSequenceOnReprint
    End Get
    Set(ByVal Value As Boolean)
      ' Same Boolean pattern. The field starts False, so a new instance reads as not requiring a
      ' starting sequence number on reprint.
      If _RequireStartSequenceOnReprint <> Value Then
        ValueChanged("RequireStartSequenceOnReprint", _RequireStartSequenceOnReprint, Value)
        _RequireStartSequenceOnReprint = Value
        If Not _bSuppressDirty Then
          RaiseEvent RequireStartSequenceOnReprintChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' ID from tblCourt to which this record is related.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(False, _
                     DbType.Int32, _
                     PrimaryKey:=True, _
                     Description:="ID from tblCourt to which this record is related.", _
                     MaxLength:=4, _
                     DefaultValue:="", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="CourtID"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("ID from tblCourt to which this record is related.")> _
  Public Overridable Property CourtID() As Int32
    Get
      Return _CourtID
    End Get
    Set(ByVal Value As Int32)
      ' Its attribute has the same first argument (False) and PrimaryKey:=True as CheckAccountID.
      ' The setter still handles it like any other column, reporting changes through ValueChanged
      ' and CourtIDChanged.
      If _CourtID <> Value Then
        ValueChanged("CourtID", _CourtID, Value)
        _CourtID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' FeeID of the fee to be used when claiming uncashed checks.
  ''' </summary>
  ''' <remarks></remarks>
  <DBColumnAttribute(False, _
                     DbType.Int32, _
                     PrimaryKey:=True, _
                     Description:="FeeID of the fee to be used when claiming uncashed checks.", _
                     MaxLength:=4, _
                     DefaultValue:="", _
                     NativeType:="int", _
                     OBTS:=False, _
                     ColumnName:="ClaimFundsFeeID"), _
  CategoryAttribute("Database Fields"), DescriptionAttribute("FeeID of the fee to be used when claiming uncashed checks.")> _
  Public Overridable Property ClaimFundsFeeID() As Int32
    Get
      Return _ClaimFundsFeeID
    End Get
    Set(ByVal Value As Int32)
      ' Attribute metadata matches CourtID's, with the first argument False and PrimaryKey:=True.
      ' Changes pass through ValueChanged and ClaimFundsFeeIDChanged as for other columns.
      If _ClaimFundsFeeID <> Value Then
        ValueChanged("ClaimFundsFeeID", _ClaimFundsFeeID, Value)
        _ClaimFundsFeeID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ClaimFundsFeeIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Releases the resources used by this class
  ''' </summary>
  ''' <param name="disposing"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Base disposal runs before this class drops its own reference.
    MyBase.Dispose(disposing)
    ' With the field cleared, GlobalClass falls back to CourtDataLayer.GlobalsShared instead of
    ' returning the cGlobal that was passed to the constructor.
    _GlobalClass = Nothing
  End Sub
End Class
