' Holds one row of the tblCloseout table in memory: a cashier's closeout with counted and system
' cash and check totals, over/short amounts, reconciliation flags, comments and audit columns, and
' it lazily loads the payment rows that point at it. Each column has a backing field and a
' property whose setter ignores unchanged values, reports the old and new value to the inherited
' ValueChanged, stores the value, and raises a per-field change event unless the inherited
' _bSuppressDirty flag is set. The DBColumn, FENRIZATableInfo and ForeignKeyTable attributes
' describe how the fields map to the table and to the child table. The class is MustInherit, so
' instances come from a subclass, and the child loader casts the item to cCloseout. Both
' constructors call Init, which marks the item as having a child table; changing CloseoutID or
' calling Dispose drops the cached child collection, so the next read queries it again.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' ==============================================================================================================
''' Class/Assembly Name:       CourtDataLayer
''' Source File Name:          cBaseCloseout.vb
''' Source Path:               ..\CourtDataLayer\Business
''' 
''' Release Code:              CODE_RELEASE_ADDLIB_CLOSEOUT_DL  (Modify this value to identify your code release)
'''
''' Namespace:                 FENRIZA.Court.Business
''' Inherits:                  FENRIZA.SharedRemoting.FENRIZABaseClassItem
''' Interfaces:                FENRIZA.SharedRemoting.IPTGBaseClassItem
''' Implements:                
''' 
''' ---------------------------------------------------------------------------------------------
''' Overview
''' ---------------------------------------------------------------------------------------------
''' Contains Information about daily Closeouts for a cashier - Individual Row Class for the tblCloseout Table 
'''
''' ---------------------------------------------------------------------------------------------
''' Class Methods - Premium Edition
''' ---------------------------------------------------------------------------------------------
''' Method Name                           SP_INS ( )    SP_UPD()    SP_DEL()  SP_GET()  Return Type
''' Save()                                    X            X                             Boolean  (Inherited)
''' Fill ()                                                                              Boolean  (Inherited)
''' Delete ( OptionalParameters )                                     X                  Boolean  (Inherited)
''' 
''' ---------------------------------------------------------------------------------------------
''' Class Variables
''' ---------------------------------------------------------------------------------------------
''' Variable Name          Primitive Type           Description
''' CloseoutID             Integer                  Primary Key ID for the tblCloseout table
''' CashierByUserID        Integer                  Party ID that Cashiered this closeout
''' CloseoutDate           Date                     The Date of the Closeout
''' CloseoutSequence       Integer                  Sequence number of the closeout, if there is more than one closeout in a day, this will set the sequence it occurred for that day.
''' StartingCash           Currency                 Starting Cash Amount at the start of the day
''' EndingCash             Currency                 Ending Cash Amount at Close out of the day
''' TotalCash              Currency                 Total amount taken in
''' SystemCash             Currency                 What the system says they should have
''' CashOverShort          Currency                 Difference between the Total Cash and System Cash
''' CheckCount             Integer                  Count of checks received for the day
''' TotalChecks            Currency                 Check dollar Amount counted at the end of the day
''' SystemChecks           Currency                 Check dollar amount that the system says they should have
''' ChecksOverShort        Currency                 Difference between system and total checks
''' CashierReconciled      Boolean                  Casheir has been reconciled or not.
''' CashierReconciledDate  Date                     Date when the cashier was reconciled.
''' CashierComments        String                   Freetext comments on Cashier
''' SupervisorUserID       Integer                  Supervisory Party ID overlooking the Cashier
''' SupervisorReconciled   Boolean                  Supervisor sign off on a closeout
''' SupervisorReconciledDate  Date                     Date and time the supervisor reconciled.
''' SupervisorComments     String                   Freetext Supervisory comments about the closeout.
''' CreateByUserID         Integer                  Party ID that created this record
''' CreateDate             Date                     The date/time this record was created.
''' ModifyByUserID         Integer                  Party ID that last modified this record.
''' ModifyDate             Date                     The last date/time this record was modified.
''' Exported               Boolean                  Indicates whether the closeout has been exported.
''' PaymentLocation        String                   The PaymentLocation Code applied by the Cashier User.
''' 
''' ---------------------------------------------------------------------------------------------
''' Child Classes
''' ---------------------------------------------------------------------------------------------
''' Class Name                Cardinality                             Load Method
''' cTransactionPayments      1 to Many                               TransactionPayments
'''
''' <version>1.0.0</version>
''' </summary>
''' <remarks></remarks>
<Serializable()> _
<FENRIZATableInfo("tblCloseout", "Contains Information about daily Closeouts for a cashier", _
            FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, _
            ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCloseout", CollectionClassName:="cCloseouts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> <System.ComponentModel.Description("Contains Information about daily Closeouts for a cashier - Individual Row Class for the tblCloseout Table")> _
Public MustInherit Class cBaseCloseout
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Declare Module Level Local Variables "
  'Standard Declarations
  Protected _GlobalClass As cGlobal = Nothing
  ''' <summary>
  ''' Key of the row, shared by ID and CloseoutID, which both read and write this one field. It is
  ''' zero until the row is loaded or assigned, and the child loader treats zero or less as a row
  ''' with no saved payments.
  ''' </summary>
  Protected _CloseoutID As Integer = 0
  Protected _CashierByUserID As Integer = 0
  ''' <summary>
  ''' Date fields start at Date.MinValue and numeric fields at zero until a fill or a setter gives
  ''' them a value. The setters compare against these defaults, so assigning the default to a fresh
  ''' object raises no change.
  ''' </summary>
  Protected _CloseoutDate As Date = Date.MinValue
  Protected _CloseoutSequence As Integer = 0
  ''' <summary>
  ''' Money columns use Decimal, so amounts keep exact cents instead of being rounded by binary
  ''' floating point.
  ''' </summary>
  Protected _StartingCash As Decimal = 0
  Protected _EndingCash As Decimal = 0
  Protected _TotalCash As Decimal = 0
  Protected _SystemCash As Decimal = 0
  ''' <summary>
  ''' Over/short amounts are stored exactly as given. No setter here recomputes them from TotalCash
  ''' and SystemCash or from the check totals, so code that changes a total must also set the
  ''' matching over/short value.
  ''' </summary>
  Protected _CashOverShort As Decimal = 0
  Protected _CheckCount As Integer = 0
  Protected _TotalChecks As Decimal = 0
  Protected _SystemChecks As Decimal = 0
  Protected _ChecksOverShort As Decimal = 0
  ''' <summary>
  ''' Each reconciliation flag and its date are separate fields. Setting a flag does not stamp its
  ''' date, and the class never checks one against the other.
  ''' </summary>
  Protected _CashierReconciled As Boolean = False
  Protected _CashierReconciledDate As Date = Date.MinValue
  ''' <summary>
  ''' String fields start as an empty string rather than Nothing, so reads return "" on a new
  ''' object. VB string comparison treats Nothing as equal to "", so assigning Nothing to an empty
  ''' field is ignored by the setter.
  ''' </summary>
  Protected _CashierComments As String = String.Empty
  ''' <summary>
  ''' User id fields default to zero, and nothing here checks that a nonzero id refers to an
  ''' existing party.
  ''' </summary>
  Protected _SupervisorUserID As Integer = 0
  Protected _SupervisorReconciled As Boolean = False
  Protected _SupervisorReconciledDate As Date = Date.MinValue
  Protected _SupervisorComments As String = String.Empty
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue
  Protected _Exported As Boolean = False
  Protected _PaymentLocation As String = String.Empty

  'Child Declarations 
  Protected _FKT_TransactionPayments As cTransactionPayments = Nothing
#End Region

#Region " Shared Shared Variables for Common Look up Tables "
#End Region

#Region " Constructors / Destructors and Initialization "
  ''' <summary>
  ''' Returns the instance-specific global object when the constructor was given a distinct one, and
  ''' otherwise falls back to GlobalsShared.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' _GlobalClass stays Nothing both when no global was passed and when the shared one was
      ' passed, so both cases end up returning GlobalsShared.
      If _GlobalClass Is Nothing Then
        Return GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

  ''' <summary>
  ''' Builds an item bound to a given database and global context. The base constructor receives pDB
  ''' first, then the checks below decide what this instance keeps locally before Init runs.
  ''' </summary>
  Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a distinct, non-null global is kept. Passing GlobalsShared or Nothing leaves the field
    ' empty, so GlobalClass falls back to the shared instance.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
      _GlobalClass = pGlobal
    End If

    ' The local _DB_ is replaced only when pDB is a real database other than DataBaseShared.
    ' Otherwise _DB_ keeps whatever MyBase.New(pDB) left in it.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If

    ' Init runs last, after the database and global have been chosen. Because Init is overridable,
    ' any subclass override also runs at this point.
    Init()
  End Sub

  ''' <summary>
  ''' The parameterless constructor skips the database and global choice and only runs Init.
  ''' _GlobalClass stays Nothing, so GlobalClass returns GlobalsShared.
  ''' </summary>
  Sub New()
    Init()
  End Sub

  ''' <summary>
  ''' Runs the base initialization, then flags the item as owning a child table, which matches the
  ''' TransactionPayments foreign-key property. A subclass override must call this method for the
  ''' flag to be set.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    ' Set after MyBase.Init, so this is the value in force when Init returns.
    _HasChildTable = True

  End Sub

#End Region

#Region " Defined Methods and Functions "
#End Region

#Region " Collection Entry "
  ''' <summary>
  ''' Typed view of the inherited ParentCollection. The Bindable, ListBindable and Browsable
  ''' attributes keep it out of data binding and property grids, so bound lists do not show it as a
  ''' column.
  ''' </summary>
  <System.ComponentModel.Bindable(False)> <System.ComponentModel.ListBindable(False)> <System.ComponentModel.Browsable(False)> _
   <System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCloseouts() As cCloseouts
    Get
      Return MyBase.ParentCollection
    End Get
  End Property

#End Region

#Region " Properties "
  ''' <summary>
  ''' Generic key accessor used through the base class. Unlike CloseoutID, it writes the field
  ''' directly: it calls no ValueChanged, raises no CloseoutIDChanged, and keeps the cached
  ''' TransactionPayments collection.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _CloseoutID
    End Get
    Set(ByVal Value As Integer)
      _CloseoutID = Value
    End Set
  End Property
  ''' <summary>
  ''' One EventHandler per column. Each fires from its property setter only when the value really
  ''' changes and _bSuppressDirty is False, and it passes EventArgs.Empty, so handlers must read the
  ''' new value from the property.
  ''' </summary>
  <System.ComponentModel.Description("Event fired when the value in the ""CloseoutID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CloseoutIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CashierByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CashierByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CloseoutDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CloseoutDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CloseoutSequence"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CloseoutSequenceChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""StartingCash"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event StartingCashChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""EndingCash"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event EndingCashChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TotalCash"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event TotalCashChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SystemCash"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SystemCashChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CashOverShort"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CashOverShortChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CheckCount"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CheckCountChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""TotalChecks"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event TotalChecksChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SystemChecks"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SystemChecksChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ChecksOverShort"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ChecksOverShortChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CashierReconciled"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CashierReconciledChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CashierReconciledDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CashierReconciledDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CashierComments"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CashierCommentsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SupervisorUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SupervisorUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SupervisorReconciled"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SupervisorReconciledChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SupervisorReconciledDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SupervisorReconciledDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""SupervisorComments"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SupervisorCommentsChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""Exported"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ExportedChanged As EventHandler
  <System.ComponentModel.Description("Event fired when the value in the ""PaymentLocation"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event PaymentLocationChanged As EventHandler

  ''' <summary>
  ''' The key column has PrimaryKey set to True, and its first DBColumn argument is False; every
  ''' other column in this class passes True there.
  ''' </summary>
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for the tblCloseout table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False,
      ColumnName:="CloseoutID")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Primary Key ID for the tblCloseout table")> _
  Public Overridable Property CloseoutID() As Integer
    Get
      Return _CloseoutID
    End Get
    Set(ByVal Value As Integer)
      ' An equal value returns at once, so reassigning the current key keeps the loaded payments
      ' and raises nothing.
      If _CloseoutID <> Value Then
        ' The cached payments belong to the old key, so dropping them makes the next
        ' TransactionPayments read query the new key. For example, after payments for key 12 are
        ' loaded, setting 15 clears the cache, and the next read selects rows where CloseoutID =
        ' 15.
        _FKT_TransactionPayments = Nothing
        ' ValueChanged is called before the field is overwritten, so the old value it receives is
        ' the one still stored. Every setter in this class keeps this order.
        ValueChanged("CloseoutID", _CloseoutID, Value)
        _CloseoutID = Value
        ' When _bSuppressDirty is set, the value still changes and ValueChanged is still called;
        ' only the event is skipped.
        If Not _bSuppressDirty Then
          RaiseEvent CloseoutIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that Cashiered this closeout", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False,
      ColumnName:="CashierByUserID")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Party ID that Cashiered this closeout")> _
  Public Overridable Property CashierByUserID() As Integer
    Get
      Return _CashierByUserID
    End Get
    Set(ByVal Value As Integer)
      If _CashierByUserID <> Value Then

        ValueChanged("CashierByUserID", _CashierByUserID, Value)
        _CashierByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CashierByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date columns here carry an empty DefaultValue in DBColumn, except CreateDate and ModifyDate,
  ''' which name getdate(). The in-memory default is still Date.MinValue.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The Date of the Closeout", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False,
      ColumnName:="CloseoutDate")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("The Date of the Closeout")> _
  Public Overridable Property CloseoutDate() As Date
    Get
      Return _CloseoutDate
    End Get
    Set(ByVal Value As Date)
      If _CloseoutDate <> Value Then

        ValueChanged("CloseoutDate", _CloseoutDate, Value)
        _CloseoutDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CloseoutDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' The sequence number is only stored. Nothing here assigns the next number when several
  ''' closeouts share a CloseoutDate.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence number of the closeout, if there is more than one closeout in a day, this will set the sequence it occurred for that day.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False,
      ColumnName:="CloseoutSequence")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Sequence number of the closeout, if there is more than one closeout in a day, this will set the sequence it occurred for that day.")> _
  Public Overridable Property CloseoutSequence() As Integer
    Get
      Return _CloseoutSequence
    End Get
    Set(ByVal Value As Integer)
      If _CloseoutSequence <> Value Then

        ValueChanged("CloseoutSequence", _CloseoutSequence, Value)
        _CloseoutSequence = Value
        If Not _bSuppressDirty Then
          RaiseEvent CloseoutSequenceChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Money columns declare DbType.Currency with MaxLength 8, which is the byte size of the SQL
  ''' money type, and a database default of zero.
  ''' </summary>
  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Starting Cash Amount at the start of the day", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="StartingCash")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Starting Cash Amount at the start of the day")> _
  Public Overridable Property StartingCash() As Decimal
    Get
      Return _StartingCash
    End Get
    Set(ByVal Value As Decimal)
      If _StartingCash <> Value Then

        ValueChanged("StartingCash", _StartingCash, Value)
        _StartingCash = Value
        If Not _bSuppressDirty Then
          RaiseEvent StartingCashChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Ending Cash Amount at Close out of the day", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="EndingCash")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Ending Cash Amount at Close out of the day")> _
  Public Overridable Property EndingCash() As Decimal
    Get
      Return _EndingCash
    End Get
    Set(ByVal Value As Decimal)
      If _EndingCash <> Value Then

        ValueChanged("EndingCash", _EndingCash, Value)
        _EndingCash = Value
        If Not _bSuppressDirty Then
          RaiseEvent EndingCashChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Total amount taken in", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="TotalCash")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Total amount taken in")> _
  Public Overridable Property TotalCash() As Decimal
    Get
      Return _TotalCash
    End Get
    Set(ByVal Value As Decimal)
      If _TotalCash <> Value Then

        ValueChanged("TotalCash", _TotalCash, Value)
        _TotalCash = Value
        If Not _bSuppressDirty Then
          RaiseEvent TotalCashChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="What the system says they should have", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="SystemCash")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("What the system says they should have")> _
  Public Overridable Property SystemCash() As Decimal
    Get
      Return _SystemCash
    End Get
    Set(ByVal Value As Decimal)
      If _SystemCash <> Value Then

        ValueChanged("SystemCash", _SystemCash, Value)
        _SystemCash = Value
        If Not _bSuppressDirty Then
          RaiseEvent SystemCashChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Difference between the Total Cash and System Cash", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="CashOverShort")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Difference between the Total Cash and System Cash")> _
  Public Overridable Property CashOverShort() As Decimal
    Get
      Return _CashOverShort
    End Get
    Set(ByVal Value As Decimal)
      If _CashOverShort <> Value Then

        ValueChanged("CashOverShort", _CashOverShort, Value)
        _CashOverShort = Value
        If Not _bSuppressDirty Then
          RaiseEvent CashOverShortChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' CheckCount is kept separately from TotalChecks. Nothing here ties the number of checks to the
  ''' amount or to the loaded payments.
  ''' </summary>
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Count of checks received for the day", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False,
      ColumnName:="CheckCount")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Count of checks received for the day")> _
  Public Overridable Property CheckCount() As Integer
    Get
      Return _CheckCount
    End Get
    Set(ByVal Value As Integer)
      If _CheckCount <> Value Then

        ValueChanged("CheckCount", _CheckCount, Value)
        _CheckCount = Value
        If Not _bSuppressDirty Then
          RaiseEvent CheckCountChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Check dollar Amount counted at the end of the day", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="TotalChecks")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Check dollar Amount counted at the end of the day")> _
  Public Overridable Property TotalChecks() As Decimal
    Get
      Return _TotalChecks
    End Get
    Set(ByVal Value As Decimal)
      If _TotalChecks <> Value Then

        ValueChanged("TotalChecks", _TotalChecks, Value)
        _TotalChecks = Value
        If Not _bSuppressDirty Then
          RaiseEvent TotalChecksChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Check dollar amount that the system says they should have", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="SystemChecks")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Check dollar amount that the system says they should have")> _
  Public Overridable Property SystemChecks() As Decimal
    Get
      Return _SystemChecks
    End Get
    Set(ByVal Value As Decimal)
      If _SystemChecks <> Value Then

        ValueChanged("SystemChecks", _SystemChecks, Value)
        _SystemChecks = Value
        If Not _bSuppressDirty Then
          RaiseEvent SystemChecksChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Difference between system and total checks", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False,
      ColumnName:="ChecksOverShort")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Difference between system and total checks")> _
  Public Overridable Property ChecksOverShort() As Decimal
    Get
      Return _ChecksOverShort
    End Get
    Set(ByVal Value As Decimal)
      If _ChecksOverShort <> Value Then

        ValueChanged("ChecksOverShort", _ChecksOverShort, Value)
        _ChecksOverShort = Value
        If Not _bSuppressDirty Then
          RaiseEvent ChecksOverShortChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Boolean columns map to SQL bit with MaxLength 1. Exported is the only one whose DBColumn gives
  ''' no database default.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Casheir has been reconciled or not.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False,
      ColumnName:="CashierReconciled")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Casheir has been reconciled or not.")> _
  Public Overridable Property CashierReconciled() As Boolean
    Get
      Return _CashierReconciled
    End Get
    Set(ByVal Value As Boolean)
      If _CashierReconciled <> Value Then

        ValueChanged("CashierReconciled", _CashierReconciled, Value)
        _CashierReconciled = Value
        If Not _bSuppressDirty Then
          RaiseEvent CashierReconciledChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date when the cashier was reconciled.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False,
      ColumnName:="CashierReconciledDate")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Date when the cashier was reconciled.")> _
  Public Overridable Property CashierReconciledDate() As Date
    Get
      Return _CashierReconciledDate
    End Get
    Set(ByVal Value As Date)
      If _CashierReconciledDate <> Value Then

        ValueChanged("CashierReconciledDate", _CashierReconciledDate, Value)
        _CashierReconciledDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CashierReconciledDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Comment text is limited to 255 characters, matching the varchar length in the DBColumn
  ''' attribute.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Freetext comments on Cashier", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False,
      ColumnName:="CashierComments")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Freetext comments on Cashier")> _
  Public Overridable Property CashierComments() As String
    Get
      Return _CashierComments
    End Get
    Set(ByVal Value As String)
      Dim sTempString As String
      ' Compares the incoming text as given, before trimming. An equal string returns without the
      ' length check and without raising anything.
      If _CashierComments <> Value Then
        ' Length is checked before anything changes. An oversized value throws
        ' MaxLengthExceededException, carrying the value, the limit, the table name and the
        ' setter's method name (set_CashierComments), and leaves the field untouched. For example,
        ' 256 characters throws and 255 passes.
        If Value.Length > 255 Then _
                Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        sTempString = Value

        ' ValueChanged receives the untrimmed input, while the line below stores a trimmed copy.
        ' The value reported as new can therefore differ from the stored one by surrounding
        ' whitespace.
        ValueChanged("CashierComments", _CashierComments, Value)
        ' Leading and trailing whitespace is removed before storing, so "  late deposit  " is
        ' stored as "late deposit". The length check above counted the untrimmed text.
        _CashierComments = sTempString.Trim
        If Not _bSuppressDirty Then
          RaiseEvent CashierCommentsChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Supervisory Party ID overlooking the Cashier", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False,
      ColumnName:="SupervisorUserID")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Supervisory Party ID overlooking the Cashier")> _
  Public Overridable Property SupervisorUserID() As Integer
    Get
      Return _SupervisorUserID
    End Get
    Set(ByVal Value As Integer)
      If _SupervisorUserID <> Value Then

        ValueChanged("SupervisorUserID", _SupervisorUserID, Value)
        _SupervisorUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent SupervisorUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Supervisor sign-off flag. Like the cashier's flag, it does not require CashierReconciled or a
  ''' SupervisorUserID to be set first.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Supervisor sign off on a closeout", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False,
      ColumnName:="SupervisorReconciled")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Supervisor sign off on a closeout")> _
  Public Overridable Property SupervisorReconciled() As Boolean
    Get
      Return _SupervisorReconciled
    End Get
    Set(ByVal Value As Boolean)
      If _SupervisorReconciled <> Value Then

        ValueChanged("SupervisorReconciled", _SupervisorReconciled, Value)
        _SupervisorReconciled = Value
        If Not _bSuppressDirty Then
          RaiseEvent SupervisorReconciledChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and time the supervisor reconciled.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False,
      ColumnName:="SupervisorReconciledDate")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Date and time the supervisor reconciled.")> _
  Public Overridable Property SupervisorReconciledDate() As Date
    Get
      Return _SupervisorReconciledDate
    End Get
    Set(ByVal Value As Date)
      If _SupervisorReconciledDate <> Value Then

        ValueChanged("SupervisorReconciledDate", _SupervisorReconciledDate, Value)
        _SupervisorReconciledDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent SupervisorReconciledDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Follows the same rules as CashierComments: a 255-character limit and whitespace trimmed on
  ''' store.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Freetext Supervisory comments about the closeout.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False,
      ColumnName:="SupervisorComments")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Freetext Supervisory comments about the closeout.")> _
  Public Overridable Property SupervisorComments() As String
    Get
      Return _SupervisorComments
    End Get
    Set(ByVal Value As String)
      Dim sTempString As String
      If _SupervisorComments <> Value Then
        ' Oversized text throws before ValueChanged is called, so the previous comment stays in
        ' place.
        If Value.Length > 255 Then _
                Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        sTempString = Value

        ValueChanged("SupervisorComments", _SupervisorComments, Value)
        ' Stores a trimmed copy, so " ok " becomes "ok".
        _SupervisorComments = sTempString.Trim
        If Not _bSuppressDirty Then
          RaiseEvent SupervisorCommentsChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False,
      ColumnName:="CreateByUserID")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Party ID that created this record")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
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
  ''' The getdate() default applies only when an insert leaves the column out. This class never sets
  ''' CreateDate or ModifyDate itself, so they stay Date.MinValue until a fill or a caller assigns
  ''' them.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False,
      ColumnName:="CreateDate")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("The date/time this record was created.")> _
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      If _CreateDate <> Value Then

        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False,
      ColumnName:="ModifyByUserID")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Party ID that last modified this record.")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If _ModifyByUserID <> Value Then

        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False,
      ColumnName:="ModifyDate")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("The last date/time this record was modified.")> _
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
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
  ''' Export flag, stored and raised like the other bit columns. Nothing in this class sets it.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates whether the closeout has been exported.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False,
      ColumnName:="Exported")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("Indicates whether the closeout has been exported.")> _
  Public Overridable Property Exported() As Boolean
    Get
      Return _Exported
    End Get
    Set(ByVal Value As Boolean)
      If _Exported <> Value Then

        ValueChanged("Exported", _Exported, Value)
        _Exported = Value
        If Not _bSuppressDirty Then
          RaiseEvent ExportedChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Follows the same setter rules as the comment fields, with a 50-character limit taken from the
  ''' varchar length in its DBColumn.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The PaymentLocation Code applied by the Cashier User.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False,
      ColumnName:="PaymentLocation")> _
  <System.ComponentModel.Category("Database Fields")> <System.ComponentModel.Description("The PaymentLocation Code applied by the Cashier User.")> _
  Public Overridable Property PaymentLocation() As String
    Get
      Return _PaymentLocation
    End Get
    Set(ByVal Value As String)
      Dim sTempString As String
      If _PaymentLocation <> Value Then
        ' A value of 51 characters throws MaxLengthExceededException and 50 is accepted, counted
        ' before trimming.
        If Value.Length > 50 Then _
                Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
        sTempString = Value

        ValueChanged("PaymentLocation", _PaymentLocation, Value)
        ' Stored trimmed, so " MAIN " is kept as "MAIN".
        _PaymentLocation = sTempString.Trim
        If Not _bSuppressDirty Then
          RaiseEvent PaymentLocationChanged(Me, System.EventArgs.Empty)
        End If
      End If
    End Set
  End Property

#End Region

#Region " Child Collections "
  ''' <summary>
  ''' Child rows come from tblTransactionPayment where CloseoutID equals this row's key. The
  ''' attribute marks the relation with CascadeSave True.
  ''' </summary>
  <ForeignKeyTable("tblTransactionPayment", "CloseoutID", "tblCloseout", "CloseoutID", CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCloseout (Contains Information about daily Closeouts for a cashier) based on values of CloseoutID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
  Public Overridable ReadOnly Property TransactionPayments() As cTransactionPayments
    Get
      ' The collection is loaded once and cached in the field. Later reads return the same
      ' collection until CloseoutID changes, a load fails, or Dispose clears it.
      If _FKT_TransactionPayments Is Nothing Then
        ' The child receives this item's _DB_ and the raw _GlobalClass field, not the GlobalClass
        ' property. Where this item falls back to the shared globals, the child is given Nothing.
        _FKT_TransactionPayments = New cTransactionPayments(_DB_, _GlobalClass)
        ' A key of zero or less means the row has no saved id. No query runs, and the new,
        ' unloaded collection is returned, still linked to this item as its parent.
        If ID > 0 Then
          ' The column list and table name come from the child collection itself. WITH (NOLOCK) is
          ' the SQL Server hint that reads without taking shared locks, so rows from uncommitted
          ' transactions can appear. The key is passed as a parameter rather than concatenated
          ' into the SQL.
          Dim sSQL As String = String.Concat("SELECT ", _FKT_TransactionPayments.GetCSVListofDBFields(), " FROM ", _FKT_TransactionPayments.GetTableName, " WITH (NOLOCK) WHERE CloseoutID = @CloseoutID")
          Dim oCMD As Common.DbCommand = _DB.GetCommand(sSQL)
          Try
            ' The value comes from CloseoutID, while the guard above used ID. Both read
            ' _CloseoutID unless a subclass overrides one of them.
            oCMD.Parameters.Add(_DB.Param("@CloseoutID", CloseoutID))
            _FKT_TransactionPayments.Load(oCMD)
          Catch
            ' On any load error, the partly built collection is discarded before rethrowing, so
            ' the next read runs a fresh query instead of returning partial rows.
            _FKT_TransactionPayments = Nothing
            Throw
          Finally
            ' Finally disposes the command whether the load succeeds or throws.
            oCMD.Dispose()
          End Try
        End If
        ' Parent links are set on both a loaded collection and an unloaded one.
        _FKT_TransactionPayments.ParentItem = Me
        ' DirectCast requires the runtime object to be a cCloseout or a type derived from it; any
        ' other subclass of this base throws InvalidCastException here.
        _FKT_TransactionPayments.ParentCloseout = DirectCast(Me, cCloseout)
        ' Base hook run on the child after its parent links are set. It runs on every newly built
        ' collection, including one rebuilt after a key change.
        MyBase.InitChildClass(_FKT_TransactionPayments)
      End If
      Return _FKT_TransactionPayments
    End Get
  End Property
#End Region

#Region " Save & Load & Delete "
#End Region

#Region " Dispose "
  ''' <summary>
  ''' Base disposal runs first, then the cached payments and the local global are dropped. This
  ''' method only releases the reference to the child collection and does not dispose it.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' With the cache emptied, a later read of TransactionPayments builds and queries a new
    ' collection.
    _FKT_TransactionPayments = Nothing
    _GlobalClass = Nothing
  End Sub
#End Region

End Class
