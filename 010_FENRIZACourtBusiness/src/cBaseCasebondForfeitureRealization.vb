' Abstract base for one row of the bond forfeiture realization table: each column value lives in a
' protected field and is exposed through an overridable property that callers and derived classes
' read and write. Every column setter follows one path: compare the new value with the stored one,
' pass the column name, old value and new value to ValueChanged, store the value, then raise that
' column's Changed event unless _bSuppressDirty is set. Each instance can keep its own cGlobal and
' database object, and falls back to GlobalsShared when it has no cGlobal of its own. Both
' constructors end by calling Init, and Dispose drops the instance's cGlobal reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblCasebondForfeitureRealization", "Holds information about bond forfeiture realizations.", FENRIZATableInfo.eClassType.Database, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasebondForfeitureRealization", CollectionClassName:="cCasebondForfeitureRealizations", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Holds information about bond forfeiture realizations. - Individual Row Class for the tblCasebondForfeitureRealization Table")> _
Public MustInherit Class cBaseCasebondForfeitureRealization
	Inherits FENRIZABaseClassItem

	#Region "Local variables to hold property values"

	''' <summary>
	''' Left Nothing unless the first constructor receives a cGlobal that is not GlobalsShared
	''' itself, so the shared instance is never stored here; GlobalClass returns GlobalsShared for
	''' as long as this field is Nothing.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backs both ID and CaseBondForfeitureRealizationID, so a write through either property is
	''' seen by the other.
	''' </summary>
	Protected _CaseBondForfeitureRealizationID As Integer = 0
	''' <summary>
	''' Assigning Nothing to a value-type field gives that type's default, so every integer column
	''' here starts at 0, the same as the key above; code that reads them before they are set sees
	''' 0, not an absent value.
	''' </summary>
	Protected _CaseBondID As Integer = Nothing
	Protected _BondTypeForfeitureRealizationScheduleID As Integer = Nothing
	Protected _Sequence As Integer = Nothing
	''' <summary>
	''' Nothing gives Date's minimum value here, not the current time, so every date field holds
	''' that minimum until it is assigned.
	''' </summary>
	Protected _RealizationDate As Date = Nothing
	''' <summary>
	''' The decimal fields start at 0 by the same Nothing-to-default rule.
	''' </summary>
	Protected _RealizationAmount As Decimal = Nothing
	Protected _ScheduledAmount As Decimal = Nothing
	Protected _ActualAmount As Decimal = Nothing
	Protected _ActualDate As Date = Nothing
	Protected _TransactionID As Integer = Nothing
	Protected _CreateByUserID As Integer = Nothing
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = Nothing
	Protected _ModifyDate As Date = Nothing

	#End Region

	#Region "Constructors"

	''' <summary>
	''' MyBase.New receives pDB first. Afterwards pGlobal and pDB are kept locally only when they
	''' are non-null and are not the very same reference as GlobalsShared or DataBaseShared. Init
	''' runs last, after those assignments.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		If (pGlobal Is Nothing = False) AndAlso (pGlobal Is GlobalsShared = False) Then _GlobalClass = pGlobal
		' The test is reference identity (Is), so a database object distinct from DataBaseShared
		' is stored in _DB_ even if it points at the same data.
		If (pDB Is DataBaseShared = False) AndAlso (pDB Is Nothing = False) Then _DB_ = pDB

		Init()
	End Sub

	''' <summary>
	''' The base parameterless constructor runs implicitly and _GlobalClass stays Nothing, so
	''' GlobalClass resolves to GlobalsShared; Init still runs, so both construction paths end with
	''' the same initial flags.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	''' <summary>
	''' The base Init runs first, so the False set here is the value left in place even if the base
	''' assigns _HasChildTable; a derived override that skips MyBase.Init also skips this line.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

	#End Region

	#Region "Events"

	''' <summary>
	''' Each Changed event below is raised only from its own property setter, with EventArgs.Empty,
	''' after the new value has been stored and only while _bSuppressDirty is False, so a handler
	''' can read the new value from the sender.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CaseBondForfeitureRealizationID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseBondForfeitureRealizationIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CaseBondID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CaseBondIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""BondTypeForfeitureRealizationScheduleID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event BondTypeForfeitureRealizationScheduleIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event SequenceChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""RealizationDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event RealizationDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""RealizationAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event RealizationAmountChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ScheduledAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ScheduledAmountChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ActualAmount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ActualAmountChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ActualDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ActualDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""TransactionID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event TransactionIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	#End Region

	#Region "Property Section"

	''' <summary>
	''' Returns the instance's own cGlobal when one was kept, otherwise GlobalsShared; after Dispose
	''' clears _GlobalClass, this property falls back to the shared one.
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

	<System.ComponentModel.Browsable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Bindable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCasebondForfeitureRealizations() As cCaseBondForfeitureRealizations
		Get
			' Reads the base ParentCollection on every call rather than caching it, so it reflects
			' whatever collection the base currently records for this row.
			ParentCasebondForfeitureRealizations = Me.ParentCollection
		End Get
	End Property

	''' <summary>
	''' This setter writes the key field directly, without the comparison, the ValueChanged call or
	''' the CaseBondForfeitureRealizationIDChanged event that the named key property performs; use
	''' the named property when those side effects are wanted.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseBondForfeitureRealizationID
		End Get

		Set(ByVal Value As Integer)
			_CaseBondForfeitureRealizationID = Value
		End Set
	End Property

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseBondForfeitureRealization", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondForfeitureRealizationID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key for tblCaseBondForfeitureRealization")> _
	Public Overridable Property CaseBondForfeitureRealizationID() As Integer
		Get
			Return _CaseBondForfeitureRealizationID
		End Get

		Set(ByVal Value As Integer)
			' Equal values skip the whole block, so reassigning the current key neither calls
			' ValueChanged nor raises the event.
			If _CaseBondForfeitureRealizationID <> Value Then
				' ValueChanged runs before the field is overwritten, so at that moment the field
				' and the old-value argument still agree.
				ValueChanged("CaseBondForfeitureRealizationID", _CaseBondForfeitureRealizationID, Value)
				_CaseBondForfeitureRealizationID = Value
				' _bSuppressDirty gates only the event; the ValueChanged call and the stored value
				' above happen either way.
				If Not _bSuppressDirty Then RaiseEvent CaseBondForfeitureRealizationIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseBond to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblCaseBond to which this record is related.")> _
	Public Overridable Property CaseBondID() As Integer
		Get
			Return _CaseBondID
		End Get

		Set(ByVal Value As Integer)
			' Same compare, record, store, notify order as the key property. For example, changing
			' CaseBondID from 0 to 42 calls ValueChanged("CaseBondID", 0, 42), stores 42 and then
			' raises CaseBondIDChanged unless suppressed, while a second assignment of 42 does
			' nothing.
			If _CaseBondID <> Value Then
				ValueChanged("CaseBondID", _CaseBondID, Value)
				_CaseBondID = Value
				If Not _bSuppressDirty Then RaiseEvent CaseBondIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblBondTypeforfeitureRealizationSchedule to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BondTypeForfeitureRealizationScheduleID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblBondTypeforfeitureRealizationSchedule to which this record is related.")> _
	Public Overridable Property BondTypeForfeitureRealizationScheduleID() As Integer
		Get
			Return _BondTypeForfeitureRealizationScheduleID
		End Get

		Set(ByVal Value As Integer)
			If _BondTypeForfeitureRealizationScheduleID <> Value Then
				ValueChanged("BondTypeForfeitureRealizationScheduleID", _BondTypeForfeitureRealizationScheduleID, Value)
				_BondTypeForfeitureRealizationScheduleID = Value
				If Not _bSuppressDirty Then RaiseEvent BondTypeForfeitureRealizationScheduleIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Sequence", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Sequence")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Sequence")> _
	Public Overridable Property Sequence() As Integer
		Get
			Return _Sequence
		End Get

		Set(ByVal Value As Integer)
			' No range or uniqueness rule is applied here: any integer, including 0 or a value
			' another row already uses, is stored as given.
			If _Sequence <> Value Then
				ValueChanged("Sequence", _Sequence, Value)
				_Sequence = Value
				If Not _bSuppressDirty Then RaiseEvent SequenceChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Scheduled date to realize this amount.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RealizationDate")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Scheduled date to realize this amount.")> _
	Public Overridable Property RealizationDate() As Date
		Get
			Return _RealizationDate
		End Get

		Set(ByVal Value As Date)
			' Date inequality compares the full value including the time of day, so the same
			' calendar day at a different time still counts as a change.
			If _RealizationDate <> Value Then
				ValueChanged("RealizationDate", _RealizationDate, Value)
				_RealizationDate = Value
				If Not _bSuppressDirty Then RaiseEvent RealizationDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The calculated amount to realize.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="RealizationAmount")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The calculated amount to realize.")> _
	Public Overridable Property RealizationAmount() As Decimal
		Get
			Return _RealizationAmount
		End Get

		Set(ByVal Value As Decimal)
			' Decimal comparison ignores scale: if 150.0 is stored, assigning 150.00 compares
			' equal and is skipped, so neither ValueChanged nor the event follows.
			If _RealizationAmount <> Value Then
				ValueChanged("RealizationAmount", _RealizationAmount, Value)
				_RealizationAmount = Value
				If Not _bSuppressDirty Then RaiseEvent RealizationAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount that is scheduled (may be different from realization amount due to Motion To Set Aside)", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ScheduledAmount")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The amount that is scheduled (may be different from realization amount due to Motion To Set Aside)")> _
	Public Overridable Property ScheduledAmount() As Decimal
		Get
			Return _ScheduledAmount
		End Get

		Set(ByVal Value As Decimal)
			' Nothing here ties ScheduledAmount to RealizationAmount; each is compared and stored
			' on its own, and either can change without the other.
			If _ScheduledAmount <> Value Then
				ValueChanged("ScheduledAmount", _ScheduledAmount, Value)
				_ScheduledAmount = Value
				If Not _bSuppressDirty Then RaiseEvent ScheduledAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount actually realized (past  tense).", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ActualAmount")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The amount actually realized (past  tense).")> _
	Public Overridable Property ActualAmount() As Decimal
		Get
			Return _ActualAmount
		End Get

		Set(ByVal Value As Decimal)
			' Zero or negative amounts are stored as given; this class applies no range rule to
			' money values.
			If _ActualAmount <> Value Then
				ValueChanged("ActualAmount", _ActualAmount, Value)
				_ActualAmount = Value
				If Not _bSuppressDirty Then RaiseEvent ActualAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The actual date this realization occurred.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActualDate")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The actual date this realization occurred.")> _
	Public Overridable Property ActualDate() As Date
		Get
			Return _ActualDate
		End Get

		Set(ByVal Value As Date)
			' Clearing ActualDate means assigning Date's default value; when a real date was
			' stored, that counts as a change and goes through ValueChanged and the event like any
			' other.
			If _ActualDate <> Value Then
				ValueChanged("ActualDate", _ActualDate, Value)
				_ActualDate = Value
				If Not _bSuppressDirty Then RaiseEvent ActualDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblTransaction to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransactionID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblTransaction to which this record is related.")> _
	Public Overridable Property TransactionID() As Integer
		Get
			Return _TransactionID
		End Get

		Set(ByVal Value As Integer)
			' A TransactionID of 0 is stored like any other value; nothing here checks that the
			' referenced transaction row exists.
			If _TransactionID <> Value Then
				ValueChanged("TransactionID", _TransactionID, Value)
				_TransactionID = Value
				If Not _bSuppressDirty Then RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get

		Set(ByVal Value As Integer)
			' The ((0)) default in the column attribute is only text carried on the attribute; the
			' field starts at 0 because of its own declaration.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get

		Set(ByVal Value As Date)
			' The (getdate()) default in the attribute is not applied by this class: the in-memory
			' CreateDate stays at Date's minimum value until it is assigned.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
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

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get

		Set(ByVal Value As Date)
			' Stamping ModifyDate goes through the same path as every other column, so each
			' assignment of a new time also calls ValueChanged and can raise ModifyDateChanged.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	#End Region

	''' <summary>
	''' Base cleanup runs first, then the cGlobal reference is dropped, after which GlobalClass
	''' returns GlobalsShared; the column fields and _DB_ are not touched here.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
