' Holds one row of the tblPaymentPlanCaseFee table: each column value sits in a protected field
' and is exposed through an overridable property. Every property setter follows the same pattern:
' it returns early on an equal value, otherwise passes the old and new values to ValueChanged,
' stores the new value, and raises that column's changed event unless _bSuppressDirty is set. The
' constructors keep a per-instance global object and database only when they differ from the
' shared ones, and GlobalClass falls back to GlobalsShared otherwise. Dispose drops the
' per-instance global reference.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), _
 FENRIZATableInfo("tblPaymentPlanCaseFee", "(tblPaymentPlanCaseFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanCaseFee", CollectionClassName:="cPaymentPlanCaseFees", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 Description("(tblPaymentPlanCaseFee table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanCaseFee Table")> _
Public MustInherit Class cBasePaymentPlanCaseFee
  Inherits FENRIZABaseClassItem

  ''' <summary>
  ''' Reads GlobalsShared on each call rather than caching it, so an instance built against the
  ''' shared global follows whatever GlobalsShared currently refers to.
  ''' </summary>
  Public ReadOnly Property GlobalClass As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return GlobalsShared
      End If
    End Get
  End Property
  ''' <summary>
  ''' Shadows hides the base member of the same name. The field stays Nothing when the constructor
  ''' received Nothing or the shared global itself, which is what makes GlobalClass fall through to
  ''' GlobalsShared.
  ''' </summary>
  Protected Shadows _GlobalClass As cGlobal = Nothing

  ''' <summary>
  ''' Both arguments may be Nothing. In that case no per-instance global or database is recorded,
  ''' and only what MyBase.New(pDB) does with pDB applies.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    If pGlobal IsNot Nothing Then
      ' The shared global is deliberately not stored here, so _GlobalClass is only non-Nothing for
      ' a distinct global object.
      If Not pGlobal Is GlobalsShared Then
        _GlobalClass = pGlobal
      End If
    End If
    ' The shared database and Nothing both leave _DB_ as the base constructor left it. Only a
    ' different, non-null database overrides it for this instance.
    If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If

    ' Init is overridable and runs from the constructor. A derived override therefore executes
    ' before the derived class's own constructor body and field initialisers have run.
    Init()

  End Sub

  Public Sub New()
    MyBase.New()
    Init()
  End Sub

  ''' <summary>
  ''' Runs the base initialisation first, then marks this row type as having no child table, so the
  ''' base cannot reset the flag afterwards.
  ''' </summary>
  Public Overrides Sub Init()
    MyBase.Init()
    _HasChildTable = False
  End Sub
  ''' <summary>
  ''' The Bindable, ListBindable and Browsable attributes set to False keep this back-reference out
  ''' of data binding and property grids.
  ''' </summary>
  <Bindable(False), _
   ListBindable(False), _
   Browsable(False), _
   Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentPaymentPlanCaseFees As cPaymentPlanCaseFees
    Get
      Return ParentCollection
    End Get
  End Property

  ''' <summary>
  ''' Shadows hides any inherited field of this name. Both ID and PaymentPlanCaseFeeID read and
  ''' write this one field, so they always agree.
  ''' </summary>
  Protected Shadows _PaymentPlanCaseFeeID As Int32 = 0
  Protected _CaseFeeID As Int32 = 0
  Protected _Percentage As Decimal = 0
  Protected _TotalAmount As Decimal = 0
  Protected _AmountPaid As Decimal = 0
  Protected _AmountOutstanding As Decimal = 0
  ''' <summary>
  ''' Starts at DateTime.MinValue until a value is loaded or assigned, since DateTime cannot be
  ''' Nothing; the same applies to _ModifyDate.
  ''' </summary>
  Protected _CreateDate As DateTime = DateTime.MinValue
  Protected _CreateByUserID As Int32 = 0
  Protected _ModifyDate As DateTime = DateTime.MinValue
  Protected _ModifyByUserID As Int32 = 0
  Protected _PaymentPlanID As Int32 = 0

  ''' <summary>
  ''' Setting ID writes the key field directly, without calling ValueChanged or raising
  ''' PaymentPlanCaseFeeIDChanged, whereas the PaymentPlanCaseFeeID setter does both.
  ''' </summary>
  Public Overrides Property ID As Int32
    Get
      Return _PaymentPlanCaseFeeID
    End Get
    Set(ByVal value As Int32)
      _PaymentPlanCaseFeeID = value
    End Set
  End Property

  <Description("Event fired when the value in the ""PaymentPlanCaseFeeID"" property changes."), Category("Field Change Events")> _
    Public Event PaymentPlanCaseFeeIDChanged As EventHandler
  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanCaseFeeID"), Category("Database Fields"), _
    Description("The primary key for this record")> _
  Public Overridable Property PaymentPlanCaseFeeID() As Int32
    Get
      Return _PaymentPlanCaseFeeID
    End Get
    Set(ByVal Value As Int32)
      ' Assigning the current value, for example 7 when the key is already 7, returns here, so no
      ' change is recorded and no event fires. ValueChanged runs before the assignment so that it
      ' receives the old value.
      If _PaymentPlanCaseFeeID = Value Then Return
      ValueChanged("PaymentPlanCaseFeeID", _PaymentPlanCaseFeeID, Value)
      _PaymentPlanCaseFeeID = Value
      ' The event is skipped while _bSuppressDirty is True, but ValueChanged above has already
      ' been called regardless of that flag.
      If (Not _bSuppressDirty) Then RaiseEvent PaymentPlanCaseFeeIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""CaseFeeID"" property changes."), Category("Field Change Events")> _
    Public Event CaseFeeIDChanged As EventHandler
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to associated case fee record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeID"), Category("Database Fields"), _
    Description("Foreign key to associated case fee record")> _
  Public Overridable Property CaseFeeID() As Int32
    Get
      Return _CaseFeeID
    End Get
    Set(ByVal Value As Int32)
      ' Same early return and ordering as PaymentPlanCaseFeeID: old value to ValueChanged, then
      ' store, then an optional event.
      If _CaseFeeID = Value Then Return
      ValueChanged("CaseFeeID", _CaseFeeID, Value)
      _CaseFeeID = Value
      If (Not _bSuppressDirty) Then RaiseEvent CaseFeeIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""Percentage"" property changes."), Category("Field Change Events")> _
    Public Event PercentageChanged As EventHandler
  <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="Percentage of the related case fee amount for which this record is responsible", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="Percentage"), Category("Database Fields"), _
    Description("Percentage of the related case fee amount for which this record is responsible")> _
  Public Overridable Property Percentage() As Decimal
    Get
      Return _Percentage
    End Get
    Set(ByVal Value As Decimal)
      ' Decimal equality ignores scale, so assigning 12.50 when 12.5 is stored returns here and
      ' the stored 12.5 keeps its original scale.
      If _Percentage = Value Then Return
      ValueChanged("Percentage", _Percentage, Value)
      _Percentage = Value
      If (Not _bSuppressDirty) Then RaiseEvent PercentageChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""TotalAmount"" property changes."), Category("Field Change Events")> _
    Public Event TotalAmountChanged As EventHandler
  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount due for this item", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="TotalAmount"), Category("Database Fields"), _
    Description("The total amount due for this item")> _
  Public Overridable Property TotalAmount() As Decimal
    Get
      Return _TotalAmount
    End Get
    Set(ByVal Value As Decimal)
      ' Setting TotalAmount does not touch AmountPaid or AmountOutstanding. Each amount is stored
      ' independently by its own setter.
      If _TotalAmount = Value Then Return
      ValueChanged("TotalAmount", _TotalAmount, Value)
      _TotalAmount = Value
      If (Not _bSuppressDirty) Then RaiseEvent TotalAmountChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""AmountPaid"" property changes."), Category("Field Change Events")> _
    Public Event AmountPaidChanged As EventHandler
  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount paid towards this item", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AmountPaid"), Category("Database Fields"), _
    Description("The amount paid towards this item")> _
  Public Overridable Property AmountPaid() As Decimal
    Get
      Return _AmountPaid
    End Get
    Set(ByVal Value As Decimal)
      ' For example, with TotalAmount 100 and AmountOutstanding 100, setting AmountPaid to 40
      ' leaves AmountOutstanding at 100 until it is set separately.
      If _AmountPaid = Value Then Return
      ValueChanged("AmountPaid", _AmountPaid, Value)
      _AmountPaid = Value
      If (Not _bSuppressDirty) Then RaiseEvent AmountPaidChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""AmountOutstanding"" property changes."), Category("Field Change Events")> _
    Public Event AmountOutstandingChanged As EventHandler
  <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The remaining amount outstanding for this item", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AmountOutstanding"), Category("Database Fields"), _
    Description("The remaining amount outstanding for this item")> _
  Public Overridable Property AmountOutstanding() As Decimal
    Get
      Return _AmountOutstanding
    End Get
    Set(ByVal Value As Decimal)
      ' Only the stored value is compared. Nothing here checks that AmountOutstanding equals
      ' TotalAmount minus AmountPaid.
      If _AmountOutstanding = Value Then Return
      ValueChanged("AmountOutstanding", _AmountOutstanding, Value)
      _AmountOutstanding = Value
      If (Not _bSuppressDirty) Then RaiseEvent AmountOutstandingChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The datetime this item was created", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), _
    Description("The datetime this item was created")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime equality compares ticks only, so a value differing from the stored one only in
      ' Kind counts as unchanged and is not stored.
      If _CreateDate = Value Then Return
      ValueChanged("CreateDate", _CreateDate, Value)
      _CreateDate = Value
      If (Not _bSuppressDirty) Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this item", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), _
    Description("The user that created this item")> _
  Public Overridable Property CreateByUserID() As Int32
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Int32)
      ' Same setter pattern as the other columns: early return on an equal value, ValueChanged
      ' with old and new, store, then the event when not suppressed.
      If _CreateByUserID = Value Then Return
      ValueChanged("CreateByUserID", _CreateByUserID, Value)
      _CreateByUserID = Value
      If (Not _bSuppressDirty) Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last datetime this item was modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), _
    Description("The last datetime this item was modified")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      ' ModifyDate is not updated automatically by any of the other setters. It changes only when
      ' assigned here, and the same DateTime tick comparison applies.
      If _ModifyDate = Value Then Return
      ValueChanged("ModifyDate", _ModifyDate, Value)
      _ModifyDate = Value
      If (Not _bSuppressDirty) Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this item", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), _
    Description("The last user to modify this item")> _
  Public Overridable Property ModifyByUserID() As Int32
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Int32)
      If _ModifyByUserID = Value Then Return
      ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
      _ModifyByUserID = Value
      If (Not _bSuppressDirty) Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
    End Set
  End Property

  <Description("Event fired when the value in the ""PaymentPlanID"" property changes."), Category("Field Change Events")> _
    Public Event PaymentPlanIDChanged As EventHandler
  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to the associated payment plan record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanID"), Category("Database Fields"), _
    Description("Foreign key to the associated payment plan record")> _
  Public Overridable Property PaymentPlanID() As Int32
    Get
      Return _PaymentPlanID
    End Get
    Set(ByVal Value As Int32)
      ' Same pattern again for the foreign key. Assigning 0 to a nonzero PaymentPlanID counts as a
      ' change and is recorded like any other value.
      If _PaymentPlanID = Value Then Return
      ValueChanged("PaymentPlanID", _PaymentPlanID, Value)
      _PaymentPlanID = Value
      If (Not _bSuppressDirty) Then RaiseEvent PaymentPlanIDChanged(Me, EventArgs.Empty)
    End Set
  End Property
  ''' <summary>
  ''' The base disposal runs first and the global reference is cleared afterwards. After disposal,
  ''' GlobalClass returns GlobalsShared instead of the per-instance global.
  ''' </summary>
  Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
