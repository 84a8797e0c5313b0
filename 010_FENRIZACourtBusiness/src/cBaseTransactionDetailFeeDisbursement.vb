' Holds one row of the fee-disbursement amount table in memory: a key, two foreign-key IDs, a
' money amount and create and modify stamps, each kept in a protected field behind an overridable
' property. Every column setter follows the same path: compare with the stored value, pass the
' field name and the old and new values to ValueChanged, store the value, then raise that field's
' change event unless _bSuppressDirty is set. The constructor with arguments keeps a database and
' a global object only when they differ from the shared ones, and then calls Init. GlobalClass
' falls back to the shared global whenever none is held.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data
Imports FENRIZA.Constants

'''<summary>
''' Stores information regarding amounts paid to fee disbursements. Currently used for check transactions when generating payment plan payee checks.  - Individual Row Class for the tblTransactionDetailFeeDisbursement Table
'''</summary>
<Serializable(), FENRIZATableInfo("tblTransactionDetailFeeDisbursement", "Stores information regarding amounts paid to fee disbursements. Currently used for check transactions when generating payment plan payee checks. ", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, _
 ExcludeModify:=False, SingleClassName:="cTransactionDetailFeeDisbursement", CollectionClassName:="cTransactionDetailFeeDisbursements", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Stores information regarding amounts paid to fee disbursements. Currently used for check transactions when generating payment plan payee checks.  - Individual Row Class for the tblTransactionDetailFeeDisbursement Table")> _
Public MustInherit Class cBaseTransactionDetailFeeDisbursement
	Inherits SharedRemoting.FENRIZABaseClassItem
	' Member Variables for TransactionDetailFeeDisbursement
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Fields start at their type's default, which is zero for the integers and the amount and
   ''' DateTime.MinValue for both dates. So a new object that is given 0 or MinValue counts as
   ''' unchanged and triggers neither ValueChanged nor an event.
   ''' </summary>
   Protected _TransactionDetailFeeDisbursementID As Int32 = Nothing
   Protected _FeeDisbursementID As Int32 = Nothing
   Protected _Amount As Decimal = Nothing
   Protected _TransactionDetailID As Int32 = Nothing
   Protected _CreateDate As DateTime = Nothing
   Protected _CreateByUserID As Int32 = Nothing
   Protected _ModifyDate As DateTime = Nothing
   Protected _ModifyByUserID As Int32 = Nothing

   ''' <summary>
   ''' Returns the object's own global only when one was stored. Otherwise, including after Dispose,
   ''' it returns GlobalsShared, so both cases look the same to callers.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
     Get
       If _GlobalClass Is Nothing Then
         Return GlobalsShared
       Else
         Return _GlobalClass
       End If
     End Get
   End Property


   Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
     MyBase.New(pDB)
     ' Passing Nothing or the shared global leaves _GlobalClass empty, which GlobalClass treats
     ' the same as the shared one; only a distinct global is kept here.
     If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
     ' _DB_ is overwritten only for a database that is neither the shared one nor Nothing,
     ' although MyBase.New has already received pDB in every case.
     If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
     'This must go after the assignment of _DB_ and _DBName in particular
     Init()
   End Sub
   ''' <summary>
   ''' No database or global is taken, so _GlobalClass stays Nothing and GlobalClass resolves to the
   ''' shared global; only Init runs here beyond the implicit base constructor.
   ''' </summary>
   Public Sub New()
     'Used for System Collections
     'This must go last as a public parameterless constructor
     Init()
   End Sub

   ''' <summary>
   ''' The base Init runs first, so the _HasChildTable value assigned below is the last one written,
   ''' whatever the base sets.
   ''' </summary>
   Public Overrides Sub Init()
     MyBase.Init()
     _HasChildTable = False	  'Set to true for all Item Objects that have a Collection of Children
   End Sub

   <Description("Parent Type Collection, if Available")> _
   <Browsable(False)> _
   <ListBindable(False)> _
   <Bindable(False)> _
   Public Overridable ReadOnly Property ParentTransactionDetailFeeDisbursements() As cTransactionDetailFeeDisbursements
       Get
           ' CType yields Nothing when the item has no parent collection, and throws
           ' InvalidCastException if the parent is a collection of some other type.
           Return CType(ParentCollection, cTransactionDetailFeeDisbursements)
       End Get
   End Property

   ''' <summary>
   ''' Reads and writes the same key field as TransactionDetailFeeDisbursementID but skips that
   ''' property's setter. So setting ID calls no ValueChanged and raises no
   ''' TransactionDetailFeeDisbursementIDChanged event, even when the value changes.
   ''' </summary>
   Public Overrides Property ID() As Integer
       Get
           Return _TransactionDetailFeeDisbursementID
       End Get
       Set(ByVal value As Integer)
           _TransactionDetailFeeDisbursementID = value
       End Set
   End Property

#Region " Event Programming for field TransactionDetailFeeDisbursementID"
   ''' <summary>
   ''' Each of these events is raised only by its own property setter, after the new value is
   ''' stored, and only when the value really changed and _bSuppressDirty is False.
   ''' </summary>
   <Description("Event fired when the value in the ""TransactionDetailFeeDisbursementID"" property changes."), Category("Field Change Events")> _
   Public Event TransactionDetailFeeDisbursementIDChanged As EventHandler
#End Region

#Region " Event Programming for field FeeDisbursementID"
   <Description("Event fired when the value in the ""FeeDisbursementID"" property changes."), Category("Field Change Events")> _
   Public Event FeeDisbursementIDChanged As EventHandler
#End Region

#Region " Event Programming for field Amount"
   <Description("Event fired when the value in the ""Amount"" property changes."), Category("Field Change Events")> _
   Public Event AmountChanged As EventHandler
#End Region

#Region " Event Programming for field TransactionDetailID"
   <Description("Event fired when the value in the ""TransactionDetailID"" property changes."), Category("Field Change Events")> _
   Public Event TransactionDetailIDChanged As EventHandler
#End Region

#Region " Event Programming for field CreateDate"
   <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler
#End Region

#Region " Event Programming for field CreateByUserID"
   <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler
#End Region

#Region " Event Programming for field ModifyDate"
   <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler
#End Region

#Region " Event Programming for field ModifyByUserID"
   <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler
#End Region


   <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this TransactionDetailFeeDisbursement", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionDetailFeeDisbursementID")> _
   <Description("The primary key for this TransactionDetailFeeDisbursement"), Category("Database Fields")> _
   Public Overridable Property TransactionDetailFeeDisbursementID() As Int32
       Get
           Return _TransactionDetailFeeDisbursementID
       End Get
       Set(ByVal value As Int32)
           ' A same-value assignment ends here with no side effect; for example, setting 42 when
           ' the key already is 42 neither calls ValueChanged nor fires the event.
           If Not _TransactionDetailFeeDisbursementID = value Then
               ' ValueChanged gets the old value before the field is overwritten and is called
               ' whatever _bSuppressDirty holds, so the flag only decides whether the event below
               ' is raised.
               ValueChanged("TransactionDetailFeeDisbursementID", _TransactionDetailFeeDisbursementID, value)
               _TransactionDetailFeeDisbursementID = value
               If Not _bSuppressDirty Then RaiseEvent TransactionDetailFeeDisbursementIDChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID field for a FeeDisbursement relationship", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeDisbursementID")> _
   <Description("The ID field for a FeeDisbursement relationship"), Category("Database Fields")> _
   Public Overridable Property FeeDisbursementID() As Int32
       Get
           Return _FeeDisbursementID
       End Get
       Set(ByVal value As Int32)
           ' Only the ID is stored; this setter loads and checks no related fee disbursement, so
           ' any integer, including 0, is accepted.
           If Not _FeeDisbursementID = value Then
               ValueChanged("FeeDisbursementID", _FeeDisbursementID, value)
               _FeeDisbursementID = value
               If Not _bSuppressDirty Then RaiseEvent FeeDisbursementIDChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property

   <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount paid to the FeeDisbursement from the TransactionDetail", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Amount")> _
   <Description("The amount paid to the FeeDisbursement from the TransactionDetail"), Category("Database Fields")> _
   Public Overridable Property Amount() As Decimal
       Get
           Return _Amount
       End Get
       Set(ByVal value As Decimal)
           ' Decimal equality ignores scale, so changing 10.5 to 10.50 counts as no change and is
           ' neither passed to ValueChanged nor reported by AmountChanged.
           If Not _Amount = value Then
               ValueChanged("Amount", _Amount, value)
               _Amount = value
               If Not _bSuppressDirty Then RaiseEvent AmountChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID field for a TransactionDetail relationship", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionDetailID")> _
   <Description("The ID field for a TransactionDetail relationship"), Category("Database Fields")> _
   Public Overridable Property TransactionDetailID() As Int32
       Get
           Return _TransactionDetailID
       End Get
       Set(ByVal value As Int32)
           ' This setter changes only the stored ID and does not update any collection's
           ' ParentTransactionDetail pointer.
           If Not _TransactionDetailID = value Then
               ValueChanged("TransactionDetailID", _TransactionDetailID, value)
               _TransactionDetailID = value
               If Not _bSuppressDirty Then RaiseEvent TransactionDetailIDChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this TransactionDetailFeeDisbursement was created", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
   <Description("The date/time this TransactionDetailFeeDisbursement was created"), Category("Database Fields")> _
   Public Overridable Property CreateDate() As DateTime
       Get
           Return _CreateDate
       End Get
       Set(ByVal value As DateTime)
           ' DateTime equality compares ticks only, so a value with the same ticks but marked Utc
           ' instead of Local is treated as unchanged.
           If Not _CreateDate = value Then
               ValueChanged("CreateDate", _CreateDate, value)
               _CreateDate = value
               If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user ID that created this TransactionDetailFeeDisbursement", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
   <Description("The user ID that created this TransactionDetailFeeDisbursement"), Category("Database Fields")> _
   Public Overridable Property CreateByUserID() As Int32
       Get
           Return _CreateByUserID
       End Get
       Set(ByVal value As Int32)
           If Not _CreateByUserID = value Then
               ValueChanged("CreateByUserID", _CreateByUserID, value)
               _CreateByUserID = value
               If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this TransactionDetailFeeDisbursement was modified", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
   <Description("The last date/time this TransactionDetailFeeDisbursement was modified"), Category("Database Fields")> _
   Public Overridable Property ModifyDate() As DateTime
       Get
           Return _ModifyDate
       End Get
       Set(ByVal value As DateTime)
           ' ModifyDate and ModifyByUserID are ordinary setters; nothing in this class fills them
           ' when other fields change.
           If Not _ModifyDate = value Then
               ValueChanged("ModifyDate", _ModifyDate, value)
               _ModifyDate = value
               If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user ID to modify this TransactionDetailFeeDisbursement", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
   <Description("The last user ID to modify this TransactionDetailFeeDisbursement"), Category("Database Fields")> _
   Public Overridable Property ModifyByUserID() As Int32
       Get
           Return _ModifyByUserID
       End Get
       Set(ByVal value As Int32)
           If Not _ModifyByUserID = value Then
               ValueChanged("ModifyByUserID", _ModifyByUserID, value)
               _ModifyByUserID = value
               If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
           End If
       End Set
   End Property


   ''' <summary>
   ''' Base disposal runs first. Clearing _GlobalClass afterwards makes GlobalClass return the
   ''' shared global for any later read.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
       MyBase.Dispose(disposing)
       _GlobalClass = Nothing
   End Sub
 End Class
