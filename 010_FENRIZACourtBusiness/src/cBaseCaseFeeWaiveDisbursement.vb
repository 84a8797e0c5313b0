' Defines the abstract row type for tblCaseFeeWaiveDisbursement, which holds one waived amount per
' pairing of a case fee waive and a case fee disbursement. It also holds a second amount kept for
' Article 5 reporting and the create and modify audit fields. Each field setter follows the same
' sequence: it compares the new value with the stored one, passes the old and new values to
' ValueChanged, stores the new value, and raises a per-field change event unless _bSuppressDirty
' is set. The constructors keep a per-instance database and globals object only when these differ
' from the CourtDataLayer shared ones. GlobalClass and the base data access otherwise fall back to
' those shared objects.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The attributes bind the class to its table as a child item with a global pointer and name its
''' single and collection classes. Because the class is MustInherit, items can only be created
''' through a derived class.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseFeeWaiveDisbursement", "Stores the amount of the disbursement that has been waived when a casefee is waived.", FENRIZATableInfo.eClassType.Child, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeWaiveDisbursement", CollectionClassName:="cCaseFeeWaiveDisbursements", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Description("Stores the amount of the disbursement that has been waived when a casefee is waived. - Individual Row Class for the tblCaseFeeWaiveDisbursement Table"), Category("Foreign Parents")> _
Public MustInherit Class cBaseCaseFeeWaiveDisbursement
	Inherits FENRIZABaseClassItem

#Region " Global Class reference "

	''' <summary>
	''' Stays Nothing when the caller passes Nothing or the shared globals, so only a non-shared
	''' globals object is held per item.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Resolves the globals lazily on each read, so an item built without its own globals always
	''' follows whatever CourtDataLayer.GlobalsShared currently returns.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			End If

			' Reached for items made by the parameterless constructor, items given the shared
			' globals, and items that have been disposed.
			Return CourtDataLayer.GlobalsShared ' return the static one.
		End Get
	End Property

#End Region

	#Region " ParentCollection "

	#End Region

	#Region " Constructor "

	''' <summary>
	''' For example, New(CourtDataLayer.DataBaseShared, CourtDataLayer.GlobalsShared) stores neither
	''' argument, and the item behaves like one made with New(). Passing a different database and
	''' globals pins both to this item.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' The identity check (Is) compares references, not contents. A separate globals object
		' with equal settings is still stored.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		' A Nothing database is treated the same way as the shared one, and _DB_ is left as the
		' base constructor set it.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
			' If it is the static Database property then we will assign nothing to this items' DB property,
			' otherwise, assign it to _DB_ property.
			Me._DB_ = pDB
		End If

		' Init runs last so that it sees the database and globals already assigned. Because Init
		' is overridable, a derived override runs here before the derived constructor body.
		Init()
	End Sub

	''' <summary>
	''' Assigns no database or globals, leaving the item on the shared CourtDataLayer objects.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	''' <summary>
	''' MyBase.Init runs first, so the False written afterwards overrides any value the base class
	''' sets for _HasChildTable.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False

	End Sub

	#End Region

	#Region " Properties "

	<Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
	Overridable Public ReadOnly Property ParentCaseFeeWaiveDisbursements() As cCaseFeeWaiveDisbursements
		Get
			' Returns the base ParentCollection viewed as the strongly typed collection for this
			' table. No check is made here that the item belongs to one.
			Return ParentCollection
		End Get
	End Property

	''' <summary>
	''' Reads and writes the same field as CaseFeeWaiveDisbursementID. This setter assigns directly,
	''' however, so it neither calls ValueChanged nor raises CaseFeeWaiveDisbursementIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseFeeWaiveDisbursementID
		End Get  
		Set(ByVal Value As Integer)
			_CaseFeeWaiveDisbursementID = Value
		End Set
	End Property

#Region " CaseFeeWaiveDisbursementID "

	''' <summary>
	''' Starts at 0 until the key is set, either by loading a row or through the ID or
	''' CaseFeeWaiveDisbursementID setter.
	''' </summary>
	Protected _CaseFeeWaiveDisbursementID As Integer = 0

	''' <summary>
	''' Primary Key ID Identity field for tblCaseFeeWaiveDisbursement
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID Identity field for tblCaseFeeWaiveDisbursement", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeWaiveDisbursementID"), _
	Description("Primary Key ID Identity field for tblCaseFeeWaiveDisbursement"), Category("Database Fields")> _
	Overridable Public Property CaseFeeWaiveDisbursementID() As Integer
		Get
			Return _CaseFeeWaiveDisbursementID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the value already held does nothing. For example, setting 12 when the
			' field is 12 produces no ValueChanged call and no event.
			If _CaseFeeWaiveDisbursementID <> Value Then
				' ValueChanged must run before the assignment, because afterwards the old value
				' would be lost.
				ValueChanged("CaseFeeWaiveDisbursementID", _CaseFeeWaiveDisbursementID, Value)
				_CaseFeeWaiveDisbursementID = Value
				' _bSuppressDirty only silences the event. ValueChanged has already been called,
				' and the field has already been updated.
				If Not _bSuppressDirty Then
					RaiseEvent CaseFeeWaiveDisbursementIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "CaseFeeWaiveDisbursementID" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeWaiveDisbursementID"" property changes.")> _
	Public Event CaseFeeWaiveDisbursementIDChanged As EventHandler
#End Region

#Region " CaseFeeWaiveID "

	''' <summary>
	''' Links this row to its parent waive. It is 0 until assigned.
	''' </summary>
	Protected _CaseFeeWaiveID As Integer = 0

	''' <summary>
	''' ID from tblCaseFeeWaive to which this record is related.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseFeeWaive to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeWaiveID"), _
	Description("ID from tblCaseFeeWaive to which this record is related."), Category("Database Fields")> _
	Overridable Public Property CaseFeeWaiveID() As Integer
		Get
			Return _CaseFeeWaiveID
		End Get
		Set(ByVal Value As Integer)
			If _CaseFeeWaiveID <> Value Then
				ValueChanged("CaseFeeWaiveID", _CaseFeeWaiveID, Value)
				_CaseFeeWaiveID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseFeeWaiveIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "CaseFeeWaiveID" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeWaiveID"" property changes.")> _
	Public Event CaseFeeWaiveIDChanged As EventHandler
#End Region

#Region " CaseFeeDisbursementID "

	''' <summary>
	''' Identifies which disbursement of the case fee this waived amount applies to. It is 0 until
	''' assigned.
	''' </summary>
	Protected _CaseFeeDisbursementID As Integer = 0

	''' <summary>
	''' ID from tblCaseFeeDisbursement to which this record is related.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseFeeDisbursement to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseFeeDisbursementID"), _
	Description("ID from tblCaseFeeDisbursement to which this record is related."), Category("Database Fields")> _
	Overridable Public Property CaseFeeDisbursementID() As Integer
		Get
			Return _CaseFeeDisbursementID
		End Get
		Set(ByVal Value As Integer)
			If _CaseFeeDisbursementID <> Value Then
				ValueChanged("CaseFeeDisbursementID", _CaseFeeDisbursementID, Value)
				_CaseFeeDisbursementID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseFeeDisbursementIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "CaseFeeDisbursementID" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CaseFeeDisbursementID"" property changes.")> _
	Public Event CaseFeeDisbursementIDChanged As EventHandler
#End Region

#Region " AmountWaived "

	''' <summary>
	''' Held as Decimal to match the money column. It starts at 0, so a new row reports nothing
	''' waived until set.
	''' </summary>
	Protected _AmountWaived As Decimal = 0

	''' <summary>
	''' The total amount waived on this casefeedisbursement.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount waived on this casefeedisbursement.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AmountWaived"), _
	Description("The total amount waived on this casefeedisbursement."), Category("Database Fields")> _
	Overridable Public Property AmountWaived() As Decimal
		Get
			Return _AmountWaived
		End Get
		Set(ByVal Value As Decimal)
			' Decimal equality ignores trailing zeros. Setting 10.50 when the field holds 10.5
			' counts as no change, so nothing is recorded or raised.
			If _AmountWaived <> Value Then
				ValueChanged("AmountWaived", _AmountWaived, Value)
				_AmountWaived = Value
				If Not _bSuppressDirty Then
					RaiseEvent AmountWaivedChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "AmountWaived" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""AmountWaived"" property changes.")> _
	Public Event AmountWaivedChanged As EventHandler
#End Region

#Region " AmountWaived_Article5 "

	''' <summary>
	''' Stored independently of AmountWaived. Nothing in this class keeps the two amounts equal or
	''' ordered relative to each other.
	''' </summary>
	Protected _AmountWaived_Article5 As Decimal = 0

	''' <summary>
	''' The total amount waived on this casefeedisbursement for purposes of Article 5 reporting.
	''' </summary>
	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The total amount waived on this casefeedisbursement for purposes of Article 5 reporting.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AmountWaived_Article5"), _
	Description("The total amount waived on this casefeedisbursement for purposes of Article 5 reporting."), Category("Database Fields")> _
	Overridable Public Property AmountWaived_Article5() As Decimal
		Get
			Return _AmountWaived_Article5
		End Get
		Set(ByVal Value As Decimal)
			If _AmountWaived_Article5 <> Value Then
				ValueChanged("AmountWaived_Article5", _AmountWaived_Article5, Value)
				_AmountWaived_Article5 = Value
				If Not _bSuppressDirty Then
					RaiseEvent AmountWaived_Article5Changed(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property
	''' <summary>
	''' Event fired when the value in the "AmountWaived_Article5" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""AmountWaived_Article5"" property changes.")> _
	Public Event AmountWaived_Article5Changed As EventHandler
#End Region

#Region " CreateByUserID "

	''' <summary>
	''' The initial 0 matches the column default ((0)), so an unset creator and the database default
	''' look the same.
	''' </summary>
	Protected _CreateByUserID As Integer = 0

	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	Description("Party ID that created this record."), Category("Database Fields")> _
	Overridable Public Property CreateByUserID() As Integer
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
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
#End Region

#Region " CreateDate "

	''' <summary>
	''' Nothing for a DateTime is DateTime.MinValue, not a null value. A new item therefore reads
	''' MinValue until a date is assigned or loaded.
	''' </summary>
	Protected _CreateDate As DateTime = Nothing

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	Description("The date/time this record was created."), Category("Database Fields")> _
	Overridable Public Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime comparison compares ticks. Assigning a value that differs only in
			' milliseconds is still a change, while assigning MinValue to a fresh item is not.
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
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler
#End Region

#Region " ModifyByUserID "

	''' <summary>
	''' Like CreateByUserID, it starts at 0, matching the column default ((0)).
	''' </summary>
	Protected _ModifyByUserID As Integer = 0

	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	Description("Party ID that last modified this record."), Category("Database Fields")> _
	Overridable Public Property ModifyByUserID() As Integer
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
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
#End Region

#Region " ModifyDate "

	''' <summary>
	''' Starts as DateTime.MinValue in memory. The getdate() default belongs to the database column,
	''' not to this field.
	''' </summary>
	Protected _ModifyDate As DateTime = Nothing

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	Description("The last date/time this record was modified."), Category("Database Fields")> _
	Overridable Public Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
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
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler
#End Region


	#End Region

	#Region " Methods "

	#End Region

	''' <summary>
	''' The base disposal runs before the globals reference is cleared. After disposal, GlobalClass
	''' returns CourtDataLayer.GlobalsShared instead of the per-item globals.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub


End Class
