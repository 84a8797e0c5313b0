' Holds one row of the payment type table as an abstract, serializable business object. Each
' column is kept in a protected field and exposed through an overridable property. Each setter
' acts only on a real change: it passes the old and new values to the base class's ValueChanged
' and then raises the matching change event unless _bSuppressDirty is set. Both constructors end
' with Init, which flags the item as owning a child table. That child is the set of payment type
' fee type rows keyed by PaymentTypeID; it is loaded on the first read of PaymentTypeFeeTypes and
' cached until PaymentTypeID changes, a load fails or the item is disposed. A per-instance global
' object can replace the shared one, and GlobalClass returns whichever is in effect.
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
''' <summary>
''' The table attribute ties this class to tblPaymentType and names cPaymentType and cPaymentTypes
''' as the concrete row and collection classes. The DirectCast in PaymentTypeFeeTypes throws
''' InvalidCastException for any instance that is not a cPaymentType.
''' </summary>
<Serializable()> <FENRIZATableInfo("tblPaymentType", "Stores payment type information.", ExcludeAudit:=false, ExcludeModify:=false, SingleClassName:="cPaymentType", CollectionClassName:="cPaymentTypes", IsAdminClass:=true, HasGlobalPointer:=true, IsSettingsClass:=false)> _
<CategoryAttribute("Foreign Parents"), DescriptionAttribute("Stores payment type information. - Individual Row Class for the tblPaymentType Table")> _
Public MustInherit Class cBasePaymentType
	Inherits SharedRemoting.FENRIZABaseClassItem
	''' <summary>
	''' Per-instance global object. It stays Nothing when the constructor receives Nothing or the
	''' shared instance itself, so GlobalClass then falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing 'GlobalsShared.	01/28/2014	
	''' <summary>
	''' Returns the instance global object when one is set, otherwise GlobalsShared, so this
	''' property never hands back the Nothing that _GlobalClass may hold.
	''' </summary>
	Public ReadOnly Property GlobalClass As cGlobal 'GlobalsShared.	01/28/2014	
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property			
	' internal member variables
	Protected _PaymentTypeID As Integer = 0
	''' <summary>
	''' The setter stores this value trimmed, so it can be shorter than the value that passed the
	''' length check.
	''' </summary>
	Protected _PaymentType As String = String.Empty		'****************************************************************************************************
	'*	string up to 50
	Protected _PaymentTypeDescription As String = String.Empty		'****************************************************************************************************
	'*	string up to 255
	Protected _PaymentCategory As String = String.Empty		'****************************************************************************************************
	'*	string up to 50
	Protected _RefundFeeID As Integer = 0
	''' <summary>
	''' ID of the check account used for refund checks. Unlike RefundFeeID and OverageFeeID, its
	''' column attribute declares no database default.
	''' </summary>
	Protected _RefundCheckAccountID As Integer = 0
	Protected _OverageFeeID As Integer = 0
	''' <summary>
	''' All these flags start False in memory. The column attributes give a database default of 0
	''' only for IncludeInCloseout and ForApplicationUseOnly; EnableNSF, ApplyNSFChargeToCase,
	''' CashierAlone and UseCashDrawer declare none.
	''' </summary>
	Protected _IncludeInCloseout As Boolean = False
	Protected _ForApplicationUseOnly As Boolean = False
	Protected _EnableNSF As Boolean = False
	Protected _ApplyNSFChargeToCase As Boolean = False
	''' <summary>
	''' Audit fields. In memory the user IDs start at 0 and the dates at Date.MinValue, while the
	''' column attributes give database defaults of 0 and getdate().
	''' </summary>
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	Protected _CloseoutPaymentCategory As String = String.Empty		'****************************************************************************************************
	'*	string up to 50
	Protected _CashierAlone As Boolean = False
	''' <summary>
	''' ID of the payment provider row; 0 until a value is assigned.
	''' </summary>
	Protected _PaymentProviderID As Integer = 0
	Protected _EFilePaymentType As String = String.Empty		'****************************************************************************************************
	'*	string up to 50
	Protected _UseCashDrawer As Boolean = False
	''' <summary>
	''' Court this row belongs to. Its column attribute marks it as a primary key column alongside
	''' PaymentTypeID.
	''' </summary>
	Protected _CourtID As Integer = 0

	'**	Constructor for a new Item.	Use this when a database connection is available
	Public Sub New( pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal 'GlobalsShared.	01/28/2014			
		If pDB IsNot DataBaseShared _
			AndAlso pDB IsNot Nothing Then 'GlobalsShared.	01/28/2014		
				_DB_ = pDB
		End If
		Init()
	End Sub

	'**	Constructor for a new Item.	Use this when NO database connection is available
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	'**	Name:	Init
	'**	Parameters:	None
	'**	Returns:	Nothing
	'**	Description:	Marks this item as having child tables
	Public Overrides Sub Init()
		MyBase.Init()
		Me._HasChildTable = True

	End Sub

	'**	Name:	ParentPaymentTypes
	'**	Parameters:	None
	'**	Returns:	The parent cPaymentTypes collection of which this cPaymentType is a member of.  Returns Nothing if not
	'**					a member of a cPaymentTypes collection
	'**	Description:	Overridden.  Used to get a reference to the parent cPaymentTypes collection
	<Bindable(False), ListBindable(False), Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentPaymentTypes() As cPaymentTypes
		Get
			' CType throws InvalidCastException if ParentCollection holds a collection of another
			' type; a Nothing parent passes through as Nothing.
			Return CType(Me.ParentCollection, cPaymentTypes)
		End Get
	End Property
	'**	Name:	ID
	'**	Parameters:	None
	'**	Return:	Value of the auto-incrment/identity primary key field
	'**	Description:	This property overrides the base class to provide the value of the primary
	'**					key field for the database table.
	Public Overrides Property ID() As Integer
		Get
			' Reads the same field that backs PaymentTypeID.
			Return _PaymentTypeID
		End Get
		Set
			' This writes the key field directly. It does not call ValueChanged, raise
			' PaymentTypeIDChanged or clear the cached PaymentTypeFeeTypes collection. A
			' collection already loaded keeps the old key's rows until PaymentTypeID itself is
			' changed or the item is disposed.
			_PaymentTypeID = Value
		End Set
	End Property
	'**	Name:	PaymentTypeID
	'**	Parameters:	None
	'**	Return:	Value of the auto-incrment/identity primary key field
	<System.ComponentModel.Description("Event fired when the value in the ""PaymentTypeID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event PaymentTypeIDChanged As EventHandler

	'**	Name:	PaymentType
	'**	Parameters:	None
	'**	Return:	User defined payment type code
	<System.ComponentModel.Description("Event fired when the value in the ""PaymentType"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event PaymentTypeChanged As EventHandler

	'**	Name:	PaymentTypeDescription
	'**	Parameters:	None
	'**	Return:	Payment type description
	<System.ComponentModel.Description("Event fired when the value in the ""PaymentTypeDescription"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event PaymentTypeDescriptionChanged As EventHandler

	'**	Name:	PaymentCategory
	'**	Parameters:	None
	'**	Return:	Used by application to determine how the payment should be categorized, i.e. CASH, CHECK, CREDIT, OTHER
	<System.ComponentModel.Description("Event fired when the value in the ""PaymentCategory"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event PaymentCategoryChanged As EventHandler

	'**	Name:	RefundFeeID
	'**	Parameters:	None
	'**	Return:	FeeID for the fee that should be paid if a payment of this type has a refund.
	<System.ComponentModel.Description("Event fired when the value in the ""RefundFeeID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event RefundFeeIDChanged As EventHandler

	'**	Name:	RefundCheckAccountID
	'**	Parameters:	None
	'**	Return:	The ID from tblCheck of the checkaccount to use to create refund checks.  The masterGLID of this checkaccount should be the offset masterglid of the disbursemenet for the refundfee.
	<System.ComponentModel.Description("Event fired when the value in the ""RefundCheckAccountID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event RefundCheckAccountIDChanged As EventHandler

	'**	Name:	OverageFeeID
	'**	Parameters:	None
	'**	Return:	FeeID for the fee that should be paid if a payment of this type has an overage.
	<System.ComponentModel.Description("Event fired when the value in the ""OverageFeeID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event OverageFeeIDChanged As EventHandler

	'**	Name:	IncludeInCloseout
	'**	Parameters:	None
	'**	Return:	Indicates if the payment needs to be reconciled in the closeout screen.
	<System.ComponentModel.Description("Event fired when the value in the ""IncludeInCloseout"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event IncludeInCloseoutChanged As EventHandler

	'**	Name:	ForApplicationUseOnly
	'**	Parameters:	None
	'**	Return:	Flag to indicate whether the paymenttype is for use only by the apllication.
	<System.ComponentModel.Description("Event fired when the value in the ""ForApplicationUseOnly"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ForApplicationUseOnlyChanged As EventHandler

	'**	Name:	EnableNSF
	'**	Parameters:	None
	'**	Return:	Flag to indicate if this paymenttype can be marked as NSF
	<System.ComponentModel.Description("Event fired when the value in the ""EnableNSF"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event EnableNSFChanged As EventHandler

	'**	Name:	ApplyNSFChargeToCase
	'**	Parameters:	None
	'**	Return:	Flag to indicate that the NSF Check charge should be applied to a case if possible.
	<System.ComponentModel.Description("Event fired when the value in the ""ApplyNSFChargeToCase"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ApplyNSFChargeToCaseChanged As EventHandler

	'**	Name:	CreateByUserID
	'**	Parameters:	None
	'**	Return:	Party ID that created this record.
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	'**	Name:	CreateDate
	'**	Parameters:	None
	'**	Return:	The date/time this record was created.
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	'**	Name:	ModifyByUserID
	'**	Parameters:	None
	'**	Return:	Party ID that last modified this record.
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	'**	Name:	ModifyDate
	'**	Parameters:	None
	'**	Return:	The last date/time this record was modified.
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	'**	Name:	CloseoutPaymentCategory
	'**	Parameters:	None
	'**	Return:	Uses tblLookup LookupGroup='CloseoutPaymentCategory' to group payment types for Crystal Closeout Reports
	<System.ComponentModel.Description("Event fired when the value in the ""CloseoutPaymentCategory"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CloseoutPaymentCategoryChanged As EventHandler

	'**	Name:	CashierAlone
	'**	Parameters:	None
	'**	Return:	Payments to be cashier alone.
	<System.ComponentModel.Description("Event fired when the value in the ""CashierAlone"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CashierAloneChanged As EventHandler

	'**	Name:	PaymentProviderID
	'**	Parameters:	None
	'**	Return:	ID from tblPaymentProvider of the payment provider to use for this payment type
	<System.ComponentModel.Description("Event fired when the value in the ""PaymentProviderID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event PaymentProviderIDChanged As EventHandler

	'**	Name:	EFilePaymentType
	'**	Parameters:	None
	'**	Return:	The payment type string that is received by eFile to match on.
	<System.ComponentModel.Description("Event fired when the value in the ""EFilePaymentType"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event EFilePaymentTypeChanged As EventHandler

	'**	Name:	UseCashDrawer
	'**	Parameters:	None
	'**	Return:	Control whether this payment type invokes the cash drawer.
	<System.ComponentModel.Description("Event fired when the value in the ""UseCashDrawer"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event UseCashDrawerChanged As EventHandler

	'**	Name:	CourtID
	'**	Parameters:	None
	'**	Return:	ID from tblCourt to which this record is related.
	<System.ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtIDChanged As EventHandler


	''' <summary>
	''' Cache for the lazily loaded child collection; Nothing means not loaded yet. It is cleared by
	''' the PaymentTypeID setter, by a failed load and by Dispose.
	''' </summary>
	Protected _FKT_PaymentTypeFeeTypes As cPaymentTypeFeeTypes = Nothing				

	''' <summary>
	''' Identity primary key column. The attribute's first argument is false here and on CourtID,
	''' and true on every other column of this class.
	''' </summary>
	<DBColumn(false, DbType.Int32, [PrimaryKey]:=true, Description:="Primary key/identity field for tblPaymentType.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="PaymentTypeID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Primary key/identity field for tblPaymentType.")> _
	Public Overridable Property PaymentTypeID() As Integer
		Get
			Return _PaymentTypeID
		End Get
		Set
			' Only a real change does anything, so assigning the current value leaves the cache,
			' the change tracking and the event untouched.
			If _PaymentTypeID <> Value Then
				' Dropping the cache makes the next PaymentTypeFeeTypes read query the rows for
				' the new key instead of returning rows loaded for the old one.
				_FKT_PaymentTypeFeeTypes = Nothing
				' ValueChanged is called before the field is assigned, so it receives both the old
				' value and the new one.
				Me.ValueChanged("PaymentTypeID", _PaymentTypeID, Value)
				_PaymentTypeID = Value
				' _bSuppressDirty silences only the event; ValueChanged has already run either
				' way.
				If Not _bSuppressDirty Then
					RaiseEvent PaymentTypeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.AnsiString, [PrimaryKey]:=false, Description:="User defined code to identify type of payment.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=false, ColumnName:="PaymentType")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("User defined code to identify type of payment.")> _
	Public Overridable Property PaymentType() As String
		Get
			Return _PaymentType
		End Get
		Set
			' The untrimmed new value is compared with the stored trimmed value. Setting "CASH "
			' while "CASH" is stored therefore counts as a change: ValueChanged and the event
			' fire, yet the field ends up holding "CASH" again. A Nothing value compares equal to
			' an empty stored string and is ignored; against a non-empty stored value, it reaches
			' value.Length below.
			If _PaymentType <> Value Then
				' The 50-character limit is checked before trimming. A value of 48 characters plus
				' 3 trailing spaces (51) throws, even though the stored result would be only 48
				' long.
				If value.Length > 50 Then
					' The exception carries the rejected value, the limit, the table name and the
					' name of the running accessor, which for a property setter is
					' set_PaymentType.
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
				End If
				 ' ValueChanged receives the untrimmed value, so the recorded new value can differ
				 ' from the stored one by surrounding spaces.
				 Me.ValueChanged("PaymentType", _PaymentType, Value)
				 _PaymentType = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent PaymentTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.AnsiString, [PrimaryKey]:=false, Description:="Payment type description.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=false, ColumnName:="PaymentTypeDescription")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Payment type description.")> _
	Public Overridable Property PaymentTypeDescription() As String
		Get
			Return _PaymentTypeDescription
		End Get
		Set
			' Same comparison, trimming and change-reporting rules as PaymentType, with the
			' 255-character limit checked on the untrimmed value.
			If _PaymentTypeDescription <> Value Then
				If value.Length > 255 Then
					Throw New MaxLengthExceededException(value, 255, GetTableName, MethodInfo.GetCurrentMethod().Name)
				End If
				 Me.ValueChanged("PaymentTypeDescription", _PaymentTypeDescription, Value)
				 _PaymentTypeDescription = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent PaymentTypeDescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.AnsiString, [PrimaryKey]:=false, Description:="Used by application to determine how the payment should be categorized, i.e. CASH, CHECK, CREDIT, OTHER", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=false, ColumnName:="PaymentCategory")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Used by application to determine how the payment should be categorized, i.e. CASH, CHECK, CREDIT, OTHER")> _
	Public Overridable Property PaymentCategory() As String
		Get
			Return _PaymentCategory
		End Get
		Set
			' Same pattern as PaymentType with a 50-character limit. The stored code is trimmed,
			' so readers of this property never see surrounding spaces.
			If _PaymentCategory <> Value Then
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
				End If
				 Me.ValueChanged("PaymentCategory", _PaymentCategory, Value)
				 _PaymentCategory = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent PaymentCategoryChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Int32, [PrimaryKey]:=false, Description:="FeeID for the fee that should be paid if a payment of this type has a refund.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="RefundFeeID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("FeeID for the fee that should be paid if a payment of this type has a refund.")> _
	Public Overridable Property RefundFeeID() As Integer
		Get
			Return _RefundFeeID
		End Get
		Set
			' Integer columns such as this one are tracked and signalled only when the value
			' differs. No range check is made, so 0 or negative IDs are accepted.
			If _RefundFeeID <> Value Then
				Me.ValueChanged("RefundFeeID", _RefundFeeID, Value)
				_RefundFeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent RefundFeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Int32, [PrimaryKey]:=false, Description:="The ID from tblCheck of the checkaccount to use to create refund checks.  The masterGLID of this checkaccount should be the offset masterglid of the disbursemenet for the refundfee.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="RefundCheckAccountID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("The ID from tblCheck of the checkaccount to use to create refund checks.  The masterGLID of this checkaccount should be the offset masterglid of the disbursemenet for the refundfee.")> _
	Public Overridable Property RefundCheckAccountID() As Integer
		Get
			Return _RefundCheckAccountID
		End Get
		Set
			' The setter stores the ID as given and does not check that the check account exists.
			If _RefundCheckAccountID <> Value Then
				Me.ValueChanged("RefundCheckAccountID", _RefundCheckAccountID, Value)
				_RefundCheckAccountID = Value
				If Not _bSuppressDirty Then
					RaiseEvent RefundCheckAccountIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Int32, [PrimaryKey]:=false, Description:="FeeID for the fee that should be paid if a payment of this type has an overage.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="OverageFeeID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("FeeID for the fee that should be paid if a payment of this type has an overage.")> _
	Public Overridable Property OverageFeeID() As Integer
		Get
			Return _OverageFeeID
		End Get
		Set
			' Same change-only pattern as RefundFeeID. Nothing in this class ties the overage fee
			' to the refund fee; each is set independently.
			If _OverageFeeID <> Value Then
				Me.ValueChanged("OverageFeeID", _OverageFeeID, Value)
				_OverageFeeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent OverageFeeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Boolean, [PrimaryKey]:=false, Description:="Indicates if the payment needs to be reconciled in the closeout screen.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=false, ColumnName:="IncludeInCloseout")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Indicates if the payment needs to be reconciled in the closeout screen.")> _
	Public Overridable Property IncludeInCloseout() As Boolean
		Get
			Return _IncludeInCloseout
		End Get
		Set
			' A Boolean setter fires only on an actual flip. For example, setting True twice in a
			' row raises IncludeInCloseoutChanged once.
			If _IncludeInCloseout <> Value Then
				Me.ValueChanged("IncludeInCloseout", _IncludeInCloseout, Value)
				_IncludeInCloseout = Value
				If Not _bSuppressDirty Then
					RaiseEvent IncludeInCloseoutChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Boolean, [PrimaryKey]:=false, Description:="Flag to indicate whether the paymenttype is for use only by the apllication.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=false, ColumnName:="ForApplicationUseOnly")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Flag to indicate whether the paymenttype is for use only by the apllication.")> _
	Public Overridable Property ForApplicationUseOnly() As Boolean
		Get
			Return _ForApplicationUseOnly
		End Get
		Set
			' Same change-only pattern; nothing in this class restricts which code may set the
			' flag.
			If _ForApplicationUseOnly <> Value Then
				Me.ValueChanged("ForApplicationUseOnly", _ForApplicationUseOnly, Value)
				_ForApplicationUseOnly = Value
				If Not _bSuppressDirty Then
					RaiseEvent ForApplicationUseOnlyChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Boolean, [PrimaryKey]:=false, Description:="Flag to indicate if this paymenttype can be marked as NSF", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=false, ColumnName:="EnableNSF")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Flag to indicate if this paymenttype can be marked as NSF")> _
	Public Overridable Property EnableNSF() As Boolean
		Get
			Return _EnableNSF
		End Get
		Set
			' Turning this off does not reset ApplyNSFChargeToCase; the two flags are stored
			' independently.
			If _EnableNSF <> Value Then
				Me.ValueChanged("EnableNSF", _EnableNSF, Value)
				_EnableNSF = Value
				If Not _bSuppressDirty Then
					RaiseEvent EnableNSFChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Boolean, [PrimaryKey]:=false, Description:="Flag to indicate that the NSF Check charge should be applied to a case if possible.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=false, ColumnName:="ApplyNSFChargeToCase")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Flag to indicate that the NSF Check charge should be applied to a case if possible.")> _
	Public Overridable Property ApplyNSFChargeToCase() As Boolean
		Get
			Return _ApplyNSFChargeToCase
		End Get
		Set
			' The setter accepts True even while EnableNSF is False, because this class makes no
			' check between the two flags.
			If _ApplyNSFChargeToCase <> Value Then
				Me.ValueChanged("ApplyNSFChargeToCase", _ApplyNSFChargeToCase, Value)
				_ApplyNSFChargeToCase = Value
				If Not _bSuppressDirty Then
					RaiseEvent ApplyNSFChargeToCaseChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Int32, [PrimaryKey]:=false, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="CreateByUserID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set
			' Audit fields go through the same setter logic as any other column, so assigning them
			' also calls ValueChanged and raises the event unless suppressed.
			If _CreateByUserID <> Value Then
				Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.DateTime, [PrimaryKey]:=false, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=false, ColumnName:="CreateDate")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set
			' Date comparison includes the time of day, so a value differing only by seconds
			' counts as a change.
			If _CreateDate <> Value Then
				Me.ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Int32, [PrimaryKey]:=false, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=false, ColumnName:="ModifyByUserID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set
			' Same change-only handling as CreateByUserID.
			If _ModifyByUserID <> Value Then
				Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.DateTime, [PrimaryKey]:=false, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=false, ColumnName:="ModifyDate")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set
			' Same handling as CreateDate, including the time-of-day comparison.
			If _ModifyDate <> Value Then
				Me.ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.AnsiString, [PrimaryKey]:=false, Description:="Uses tblLookup LookupGroup='CloseoutPaymentCategory' to group payment types for Crystal Closeout Reports", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=false, ColumnName:="CloseoutPaymentCategory")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Uses tblLookup LookupGroup='CloseoutPaymentCategory' to group payment types for Crystal Closeout Reports")> _
	Public Overridable Property CloseoutPaymentCategory() As String
		Get
			Return _CloseoutPaymentCategory
		End Get
		Set
			' Same trimming and 50-character rules as PaymentCategory. The two category columns
			' are separate, and nothing here keeps them in step.
			If _CloseoutPaymentCategory <> Value Then
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
				End If
				 Me.ValueChanged("CloseoutPaymentCategory", _CloseoutPaymentCategory, Value)
				 _CloseoutPaymentCategory = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent CloseoutPaymentCategoryChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Boolean, [PrimaryKey]:=false, Description:="Payments to be cashier alone.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=false, ColumnName:="CashierAlone")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Payments to be cashier alone.")> _
	Public Overridable Property CashierAlone() As Boolean
		Get
			Return _CashierAlone
		End Get
		Set
			' Same change-only pattern as the other flags.
			If _CashierAlone <> Value Then
				Me.ValueChanged("CashierAlone", _CashierAlone, Value)
				_CashierAlone = Value
				If Not _bSuppressDirty Then
					RaiseEvent CashierAloneChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Int32, [PrimaryKey]:=false, Description:="ID from tblPaymentProvider of the payment provider to use for this payment type", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="PaymentProviderID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("ID from tblPaymentProvider of the payment provider to use for this payment type")> _
	Public Overridable Property PaymentProviderID() As Integer
		Get
			Return _PaymentProviderID
		End Get
		Set
			' The provider ID is stored as given, with no lookup or range check.
			If _PaymentProviderID <> Value Then
				Me.ValueChanged("PaymentProviderID", _PaymentProviderID, Value)
				_PaymentProviderID = Value
				If Not _bSuppressDirty Then
					RaiseEvent PaymentProviderIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.AnsiString, [PrimaryKey]:=false, Description:="The payment type string that is received by eFile to match on.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=false, ColumnName:="EFilePaymentType")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("The payment type string that is received by eFile to match on.")> _
	Public Overridable Property EFilePaymentType() As String
		Get
			Return _EFilePaymentType
		End Get
		Set
			' Same comparison, trimming and 50-character rules as PaymentType; a value set with
			' surrounding spaces is stored without them.
			If _EFilePaymentType <> Value Then
				If value.Length > 50 Then
					Throw New MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
				End If
				 Me.ValueChanged("EFilePaymentType", _EFilePaymentType, Value)
				 _EFilePaymentType = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent EFilePaymentTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	<DBColumn(true, DbType.Boolean, [PrimaryKey]:=false, Description:="Control whether this payment type invokes the cash drawer.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=false, ColumnName:="UseCashDrawer")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("Control whether this payment type invokes the cash drawer.")> _
	Public Overridable Property UseCashDrawer() As Boolean
		Get
			Return _UseCashDrawer
		End Get
		Set
			' Same change-only pattern as the other flags.
			If _UseCashDrawer <> Value Then
				Me.ValueChanged("UseCashDrawer", _UseCashDrawer, Value)
				_UseCashDrawer = Value
				If Not _bSuppressDirty Then
					RaiseEvent UseCashDrawerChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Marked as a primary key column together with PaymentTypeID. Its setter, unlike
	''' PaymentTypeID's, leaves the cached fee type collection in place, because that child query
	''' filters only on PaymentTypeID.
	''' </summary>
	<DBColumn(false, DbType.Int32, [PrimaryKey]:=true, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=false, ColumnName:="CourtID")> _
	<CategoryAttribute("Database Fields")> _
	<System.ComponentModel.Description("ID from tblCourt to which this record is related.")> _
	Public Overridable Property CourtID() As Integer
		Get
			Return _CourtID
		End Get
		Set
			If _CourtID <> Value Then
				Me.ValueChanged("CourtID", _CourtID, Value)
				_CourtID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The attribute links tblPaymentTypeFeeType.PaymentTypeID to this table's PaymentTypeID and
	''' sets CascadeSave; the getter below performs the load itself.
	''' </summary>
	<ForeignKeyTable("tblPaymentTypeFeeType", "PaymentTypeID", "tblPaymentType", "PaymentTypeID", CascadeSave:=true), _
		CategoryAttribute("ForeignKeyChildProperty"), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblPaymentType (Stores payment type information.) based on values of PaymentTypeID ")> _
	Public Overridable ReadOnly Property PaymentTypeFeeTypes() As cPaymentTypeFeeTypes
		Get
			' The collection is built and loaded once; every later read returns the cached
			' instance until the cache is cleared.
			If _FKT_PaymentTypeFeeTypes Is Nothing Then
				' The collection is created with the _GlobalClass field, which may be Nothing,
				' rather than with the resolved GlobalClass value.
				_FKT_PaymentTypeFeeTypes = New cPaymentTypeFeeTypes(_DB_,_GlobalClass)
				' An ID of 0, the default for a new item, skips the query. The new payment type
				' then gets an empty collection that is still parented and initialized below.
				If ID > 0 Then
				' The column list and table name come from the child collection itself, and the
				' key is bound as a parameter rather than concatenated. NOLOCK reads without
				' waiting on locks, so rows another transaction has not yet committed can be
				' returned.
				Dim sql As String = "SELECT " & Me._FKT_PaymentTypeFeeTypes.GetCSVListofDBFields() & " FROM " & _FKT_PaymentTypeFeeTypes.GetTableName & " WITH (NOLOCK) WHERE PaymentTypeID = @PaymentTypeID"
				Dim cmd As Common.DbCommand = Me._DB.GetCommand(sql)
				cmd.Parameters.Add(Me._DB.Param("@PaymentTypeID", Me.PaymentTypeID))
				Try
					' The collection fills itself from the command's result rows.
					_FKT_PaymentTypeFeeTypes.Load(cmd)
				Catch
					' On failure the partly built collection is discarded before the exception is
					' rethrown. The next read then starts over instead of returning partial rows.
					_FKT_PaymentTypeFeeTypes = Nothing
					Throw
				Finally
					' The command is disposed whether the load succeeds or throws.
					cmd.Dispose()
				End Try
				End If
				' Both parent links are set on every newly created collection, whether or not it
				' was loaded, so its rows can reach this item.
				_FKT_PaymentTypeFeeTypes.ParentItem = Me
				' DirectCast succeeds only when the runtime object is a cPaymentType or a subclass
				' of it.
				_FKT_PaymentTypeFeeTypes.ParentPaymentType = DirectCast(Me,cPaymentType)
				' Runs once per created collection, after the parent links are in place.
				InitChildClass(_FKT_PaymentTypeFeeTypes)
			End If
			' Returns the cached collection, which is never Nothing here once the getter completes
			' without an exception.
			Return _FKT_PaymentTypeFeeTypes
		End Get
	End Property		

	''' <summary>
	''' The base class disposes first. The child cache and the instance global reference are then
	''' dropped, after which GlobalClass returns GlobalsShared and a new read of PaymentTypeFeeTypes
	''' would build a fresh collection.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKT_PaymentTypeFeeTypes = Nothing		
		_GlobalClass = Nothing 'GlobalsShared.	01/28/2014					
	End Sub		
End Class
