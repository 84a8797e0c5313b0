' Abstract base row class for tblRelatedFee, linking a fee or payment type to a service fee and a
' child fee. Each column value lives in a protected field behind a property tagged with DBColumn
' metadata. Every setter follows the same pattern: return early on an equal value, report the
' name, old value and new value to the inherited ValueChanged, store the value, then raise that
' column's Changed event unless _bSuppressDirty is set. The constructor keeps a global object and
' database only when they differ from the shared instances, so GlobalClass falls back to
' GlobalsShared. Dispose clears the global reference after the base class disposes.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The attribute arguments give the table name, the single and collection class names (cRelatedFee,
''' cRelatedFees) and the audit and modify flags. Because the class is MustInherit, rows are created
''' through a derived class.
''' </summary>
<FENRIZATableInfo("tblRelatedFee", "Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used.", FENRIZATableInfo.eClassType.FXfrStructureClass, FENRIZATableInfo.eCollectionOrItem.CollectionItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRelatedFee", CollectionClassName:="cRelatedFees", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Serializable()> _
<Category("Foreign Parents")> _
<Description("Table that relates Fees OR PaymentTypes to another fee which should be paid when the fee is payed or when the payment type is used. - Individual Row Class for the tblRelatedFee Table")> _
Public MustInherit Class cBaseRelatedFee
	Inherits FENRIZABaseClassItem

#Region "Storage Variables for Attributes"
	''' <summary>
	''' Stays Nothing unless the constructor receives a global object that is not GlobalsShared.
	''' While it is Nothing, GlobalClass returns GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backs both ID and RelatedFeeID. Writing through ID skips ValueChanged and the
	''' RelatedFeeIDChanged event.
	''' </summary>
	Protected _RelatedFeeID As Integer = 0
	Protected _FeeID As Integer = 0
	''' <summary>
	''' Starts at 0, which matches the ((0)) column default that FeeID, PaymentTypeID, ServiceFeeID
	''' and the two count columns declare.
	''' </summary>
	Protected _PaymentTypeID As Integer = 0
	Protected _ServiceFeeID As Integer = 0
	Protected _NumberPerCase As Integer = 0
	Protected _NumberPerReceipt As Integer = 0
	Protected _ChildFeeID As Integer = 0
	''' <summary>
	''' Declared Short so that it matches the smallint column, mapped as DbType.Int16 in its
	''' DBColumn attribute.
	''' </summary>
	Protected _ChildFeeCalcMethod As Short = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Starts at DateTime.MinValue. The column default getdate() is applied by the database, not by
	''' this field.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region
#Region "Constructor, Destructor, Dispose, Init"

	''' <summary>
	''' The base constructor receives pDB first, and then the global object and database are kept
	''' locally only when they are not the shared instances.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing Nothing or GlobalsShared itself leaves _GlobalClass as Nothing. For example,
		' New(db, GlobalsShared) still resolves GlobalClass through the shared fallback, not
		' through a stored copy.
		If (Not (pGlobal Is Nothing)) AndAlso (Not (pGlobal Is GlobalsShared)) Then _GlobalClass = pGlobal
		' _DB_ is assigned only for a non-Nothing database that is a different object from
		' DataBaseShared.
		If (Not (pDB Is DataBaseShared)) AndAlso (Not (pDB Is Nothing)) Then _DB_ = pDB
		' Init runs after the global object and database are settled.
		Init()
	End Sub
	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass resolves to GlobalsShared.
	''' </summary>
	Public Sub New()
		'just pass To the base...
		MyBase.New()
		Init()
	End Sub
	''' <summary>
	''' Calls the base Init first so that the _HasChildTable assignment below overrides whatever
	''' value the base class sets.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' Marks this row type as having no child table.
		_HasChildTable = False
	End Sub
	''' <summary>
	''' Shadows hides the base member of the same name, so the result depends on the static type of
	''' the reference. A reference typed as the base class does not reach this getter.
	''' </summary>
	Public Shadows ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not (_GlobalClass Is Nothing) Then Return _GlobalClass Else Return GlobalsShared
		End Get
	End Property

#End Region
#Region "Collection Reference"

	<Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentRelatedFees() As cRelatedFees
		Get
			' CType returns Nothing when ParentCollection is Nothing. It throws
			' InvalidCastException if the parent is some collection other than cRelatedFees.
			Return CType(Me.ParentCollection, cRelatedFees)
		End Get
	End Property

#End Region
#Region "ID"

	''' <summary>
	''' Maps the generic base ID onto the primary key field. The setter writes the field directly,
	''' with no equality check, no ValueChanged call and no event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return Me._RelatedFeeID
		End Get
		Set(ByVal Value As Integer)
			Me._RelatedFeeID = Value
		End Set
	End Property
#End Region
#Region "Field Changed Events"
	''' <summary>
	''' Each Changed event is raised only by its property setter, after the field has changed. Equal
	''' values and suppressed dirty tracking raise nothing.
	''' </summary>
	<Description("Event fired when the value in the ""RelatedFeeID"" property changes."), Category("Field Change Events")> Public Event RelatedFeeIDChanged As EventHandler
	<Description("Event fired when the value in the ""FeeID"" property changes."), Category("Field Change Events")> Public Event FeeIDChanged As EventHandler
	<Description("Event fired when the value in the ""PaymentTypeID"" property changes."), Category("Field Change Events")> Public Event PaymentTypeIDChanged As EventHandler
	<Description("Event fired when the value in the ""ServiceFeeID"" property changes."), Category("Field Change Events")> Public Event ServiceFeeIDChanged As EventHandler
	<Description("Event fired when the value in the ""NumberPerCase"" property changes."), Category("Field Change Events")> Public Event NumberPerCaseChanged As EventHandler
	<Description("Event fired when the value in the ""NumberPerReceipt"" property changes."), Category("Field Change Events")> Public Event NumberPerReceiptChanged As EventHandler
	<Description("Event fired when the value in the ""ChildFeeID"" property changes."), Category("Field Change Events")> Public Event ChildFeeIDChanged As EventHandler
	<Description("Event fired when the value in the ""ChildFeeCalcMethod"" property changes."), Category("Field Change Events")> Public Event ChildFeeCalcMethodChanged As EventHandler
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler

#End Region
#Region "Property Access Methods"
	#Region "RelatedFeeID"
	''' <summary>
	''' This is the only column in the class marked PrimaryKey:=True. Its empty DefaultValue
	''' contrasts with the ((0)) of most other columns.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Identity for tblRelatedFee", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RelatedFeeID")> _
	<Category("Database Fields")> _
	<Description("Identity for tblRelatedFee")> _
	Public Overridable Property RelatedFeeID() As Integer
		Get
			'no conversion required
			Return Me._RelatedFeeID
		End Get
		Set(ByVal Value As Integer)
			' The early exit makes repeated equal assignments silent. For example, setting 5 over
			' 5 calls neither ValueChanged nor the event, while setting 7 over 5 calls
			' ValueChanged("RelatedFeeID", 5, 7).
			If Me._RelatedFeeID = Value Then Exit Property
			' ValueChanged runs before the field is overwritten, so anything it reads from this
			' object still sees the old value.
			Me.ValueChanged("RelatedFeeID", Me._RelatedFeeID, Value)
			Me._RelatedFeeID = Value
			' When _bSuppressDirty is True, ValueChanged has already run but the event is skipped.
			' The same pattern repeats in every setter below.
			If Me._bSuppressDirty = False Then
			  RaiseEvent RelatedFeeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "FeeID"
	''' <summary>
	''' Per its description, FeeID is the fee whose payment incurs ServiceFeeID. PaymentTypeID is
	''' the alternative trigger.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeID from tblFee of the fee that incurs the Service Fee when paid.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeID")> _
	<Category("Database Fields")> _
	<Description("FeeID from tblFee of the fee that incurs the Service Fee when paid.")> _
	Public Overridable Property FeeID() As Integer
		Get
			'no conversion required
			Return Me._FeeID
		End Get
		Set(ByVal Value As Integer)
			If Me._FeeID = Value Then Exit Property
			Me.ValueChanged("FeeID", Me._FeeID, Value)
			Me._FeeID = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "PaymentTypeID"
	''' <summary>
	''' Shares the 0 default with FeeID. The class itself does not check which of the two is set.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PaymentTypeID from tblPaymentType of the payment type that incurs the service fee when used as a payment.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PaymentTypeID")> _
	<Category("Database Fields")> _
	<Description("PaymentTypeID from tblPaymentType of the payment type that incurs the service fee when used as a payment.")> _
	Public Overridable Property PaymentTypeID() As Integer
		Get
			'no conversion required
			Return Me._PaymentTypeID
		End Get
		Set(ByVal Value As Integer)
			If Me._PaymentTypeID = Value Then Exit Property
			Me.ValueChanged("PaymentTypeID", Me._PaymentTypeID, Value)
			Me._PaymentTypeID = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent PaymentTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "ServiceFeeID"
	''' <summary>
	''' The fee added when the FeeID fee is paid or when the PaymentTypeID payment type is used.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeID from tblFee of the service that is added when a fee with FeeID is payed  --OR-- when a payment of PaymentTypeID is used.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ServiceFeeID")> _
	<Category("Database Fields")> _
	<Description("FeeID from tblFee of the service that is added when a fee with FeeID is payed  --OR-- when a payment of PaymentTypeID is used.")> _
	Public Overridable Property ServiceFeeID() As Integer
		Get
			'no conversion required
			Return Me._ServiceFeeID
		End Get
		Set(ByVal Value As Integer)
			If Me._ServiceFeeID = Value Then Exit Property
			Me.ValueChanged("ServiceFeeID", Me._ServiceFeeID, Value)
			Me._ServiceFeeID = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent ServiceFeeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "NumberPerCase"
	''' <summary>
	''' The description gives 0 as unlimited. The setter stores any Integer it receives, including
	''' negatives, so callers must keep the value at 0 or above.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:=">= 0.The number of this fee allowed per case.  0 indicates unlimited. Negative numbers should not be used.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="NumberPerCase")> _
	<Category("Database Fields")> _
	<Description(">= 0.The number of this fee allowed per case.  0 indicates unlimited. Negative numbers should not be used.")> _
	Public Overridable Property NumberPerCase() As Integer
		Get
			'no conversion required
			Return Me._NumberPerCase
		End Get
		Set(ByVal Value As Integer)
			If Me._NumberPerCase = Value Then Exit Property
			Me.ValueChanged("NumberPerCase", Me._NumberPerCase, Value)
			Me._NumberPerCase = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent NumberPerCaseChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "NumberPerReceipt"
	''' <summary>
	''' Same rule as NumberPerCase, applied per receipt: 0 means unlimited, and the setter does no
	''' range check.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:=">= 0.The number of this fee allowed per receipt. 0 indicates unlimited. Negative numbers should not be used..", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="NumberPerReceipt")> _
	<Category("Database Fields")> _
	<Description(">= 0.The number of this fee allowed per receipt. 0 indicates unlimited. Negative numbers should not be used..")> _
	Public Overridable Property NumberPerReceipt() As Integer
		Get
			'no conversion required
			Return Me._NumberPerReceipt
		End Get
		Set(ByVal Value As Integer)
			If Me._NumberPerReceipt = Value Then Exit Property
			Me.ValueChanged("NumberPerReceipt", Me._NumberPerReceipt, Value)
			Me._NumberPerReceipt = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent NumberPerReceiptChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "ChildFeeID"
	''' <summary>
	''' Unlike FeeID, this column declares an empty DefaultValue, but the field still starts at 0.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeID from tblFee of the child tblCaseFee entry that is added to a tblCase entry when a fee with FeeID is created.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChildFeeID")> _
	<Category("Database Fields")> _
	<Description("FeeID from tblFee of the child tblCaseFee entry that is added to a tblCase entry when a fee with FeeID is created.")> _
	Public Overridable Property ChildFeeID() As Integer
		Get
			'no conversion required
			Return Me._ChildFeeID
		End Get
		Set(ByVal Value As Integer)
			If Me._ChildFeeID = Value Then Exit Property
			Me.ValueChanged("ChildFeeID", Me._ChildFeeID, Value)
			Me._ChildFeeID = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent ChildFeeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "ChildFeeCalcMethod"
	''' <summary>
	''' Compared and stored as Short. The numeric codes are not interpreted anywhere in this class.
	''' </summary>
	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Specifies which type of calculation method the code should use to assign the payment amount from the parent fee.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="ChildFeeCalcMethod")> _
	<Category("Database Fields")> _
	<Description("Specifies which type of calculation method the code should use to assign the payment amount from the parent fee.")> _
	Public Overridable Property ChildFeeCalcMethod() As Short
		Get
			'no conversion required
			Return Me._ChildFeeCalcMethod
		End Get
		Set(ByVal Value As Short)
			If Me._ChildFeeCalcMethod = Value Then Exit Property
			Me.ValueChanged("ChildFeeCalcMethod", Me._ChildFeeCalcMethod, Value)
			Me._ChildFeeCalcMethod = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent ChildFeeCalcMethodChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "CreateByUserID"
	''' <summary>
	''' Starts at 0, matching the ((0)) column default.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			'no conversion required
			Return Me._CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If Me._CreateByUserID = Value Then Exit Property
			Me.ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
			Me._CreateByUserID = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "CreateDate"
	''' <summary>
	''' Defaults to getdate() in the database.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			'no conversion required
			Return Me._CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime equality compares ticks only, so a value that differs only in Kind counts
			' as unchanged and raises nothing.
			If (Me._CreateDate = Value) Then Exit Property
			Me.ValueChanged("CreateDate", Me._CreateDate, Value)
			Me._CreateDate = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "ModifyByUserID"
	''' <summary>
	''' Starts at 0, matching the ((0)) column default.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			'no conversion required
			Return Me._ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If Me._ModifyByUserID = Value Then Exit Property
			Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
			Me._ModifyByUserID = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
	#Region "ModifyDate"
	''' <summary>
	''' Like CreateDate, defaults to getdate() in the database and starts at DateTime.MinValue in
	''' memory.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			'no conversion required
			Return Me._ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			' Tick-only comparison, as in CreateDate: a value differing only in Kind leaves the
			' field and events untouched.
			If (Me._ModifyDate = Value) Then Exit Property
			Me.ValueChanged("ModifyDate", Me._ModifyDate, Value)
			Me._ModifyDate = Value
			If Me._bSuppressDirty = False Then
			  RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	#End Region
#End Region
	''' <summary>
	''' Releases the global reference only after base disposal completes. Afterwards GlobalClass
	''' returns GlobalsShared rather than the disposed row's own global object.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class
