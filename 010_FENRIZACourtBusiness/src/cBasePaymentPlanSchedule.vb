' Represents one row of tblPaymentPlanSchedule as an abstract base item class. Each column has a
' protected backing field and an overridable property. Each setter acts only when the value
' differs: it reports the old and new values through ValueChanged, stores the new value, then
' raises that field's changed event unless _bSuppressDirty is set. The constructors keep a
' database and cGlobal only when they are not the shared instances, then run Init. GlobalClass
' falls back to the shared globals whenever no private instance is held, and Dispose clears it.
Imports System.Data
Imports System.Reflection
Imports Microsoft.VisualBasic
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Declares the table and class metadata for this item: it is a row (item) class, its collection
''' type is cPaymentPlanSchedules, audit and modify are not excluded, and it has a global pointer.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblPaymentPlanSchedule", "(tblPaymentPlanSchedule table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.eTableClass,
              FENRIZATableInfo.eCollectionOrItem.eItemClass, ExcludeAudit:=False, ExcludeModify:=False,
              SingleClassName:="cPaymentPlanSchedule", CollectionClassName:="cPaymentPlanSchedules", IsAdminClass:=False,
              HasGlobalPointer:=True, IsSettingsClass:=False)>
<ComponentModel.Category("Foreign Parents")>
<ComponentModel.Description("(tblPaymentPlanSchedule table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanSchedule Table")>
Public MustInherit Class cBasePaymentPlanSchedule
	Inherits FENRIZABaseClassItem

#Region " Class Level Variable Declarations "

	''' <summary>
	''' Stays Nothing when the constructor received Nothing or the shared globals instance, so
	''' GlobalClass returns CourtDataLayer.GlobalsShared in those cases instead of a stored
	''' reference.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	'Database fields
	Protected _PaymentPlanScheduleID As Integer = 0
	Protected _PaymentPlanID As Integer = 0
	''' <summary>
	''' In VB, Nothing for a Date is Date.MinValue, not a null, so an unassigned date compares equal
	''' to MinValue in the setters below.
	''' </summary>
	Protected _BaseDueDate As Date = Nothing
	Protected _ExtendDays As Integer = 0
	Protected _PaymentDueDate As Date = Nothing
	''' <summary>
	''' Nothing for a Decimal is 0D, so on a new item the first assignment of 0 to AmountDue is
	''' treated as no change and raises no event.
	''' </summary>
	Protected _AmountDue As Decimal = Nothing
	Protected _PaidAmount As Decimal = Nothing
	Protected _InterestRate As Decimal = Nothing
	Protected _PerDiem As Decimal = Nothing
	''' <summary>
	''' Starts empty to match the TermType setter, which turns Nothing into String.Empty; assigning
	''' Nothing to a new item is therefore not a change.
	''' </summary>
	Protected _TermType As String = String.Empty
	Protected _TermAmount As Decimal = Nothing
	Protected _TransactionID As Integer = 0
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing

#End Region

#Region " Class Constructors / Destructors "

	''' <summary>
	''' pDB always goes to the base constructor. The database and globals are kept locally only when
	''' they are private (non-Nothing and not the shared instance). Init runs last, after both
	''' pointers are settled.
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing GlobalsShared or Nothing leaves _GlobalClass empty; the GlobalClass property
		' then supplies the shared instance on demand.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is reassigned only for a private database; with Nothing or DataBaseShared, whatever
		' the base constructor set is kept.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init() 'Set up all Object Variables
	End Sub

	''' <summary>
	''' No database or globals are stored, so GlobalClass resolves to the shared globals and the
	''' base class's default state is used for the database.
	''' </summary>
	Public Sub New()
		Init() 'Set up all Object Variables
	End Sub

	''' <summary>
	''' Because Init is called from the constructors, an override in a derived class runs before
	''' that class's own field initializers and constructor body. The base Init is called first, so
	''' the flag set after it is not overwritten.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' No child table is declared for this row class.
		_HasChildTable = False
	End Sub
#End Region

	'*****************************************************************************************************************************************

#Region " Parent Only Code "

	''' <summary>
	''' Hidden from data binding and property browsers. Returns the base ParentCollection, exposed
	''' under the collection type named in the class attribute.
	''' </summary>
	<ComponentModel.Bindable(False)> _
	<ComponentModel.ListBindable(False)> _
	<ComponentModel.Browsable(False)> _
	<ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentPaymentPlanSchedules() As cPaymentPlanSchedules
		Get
			Return ParentCollection
		End Get
	End Property

#End Region

#Region " ID / Key Fields Property "

	''' <summary>
	''' Reads and writes the primary-key field directly, bypassing the PaymentPlanScheduleID setter.
	''' Setting ID therefore calls no ValueChanged and raises no PaymentPlanScheduleIDChanged; for
	''' example, ID = 5 on a row holding 0 changes the key silently.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _PaymentPlanScheduleID
		End Get
		Set(value As Integer)
			_PaymentPlanScheduleID = value
		End Set
	End Property

#End Region

#Region " Field Changed EventHandlers "

	''' <summary>
	''' One event per column. Each is raised by its setter only after the new value is stored, only
	''' on an actual change, and only when _bSuppressDirty is False. EventArgs.Empty is passed, so
	''' handlers must read the new value from the sender.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""PaymentPlanScheduleID"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event PaymentPlanScheduleIDChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""PaymentPlanID"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event PaymentPlanIDChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""BaseDueDate"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event BaseDueDateChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""ExtendDays"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event ExtendDaysChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""PaymentDueDate"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event PaymentDueDateChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""AmountDue"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event AmountDueChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""PaidAmount"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event PaidAmountChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""InterestRate"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event InterestRateChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""PerDiem"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event PerDiemChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""TermType"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event TermTypeChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""TermAmount"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event TermAmountChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""TransactionID"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event TransactionIDChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As System.EventHandler

	<ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As System.EventHandler

#End Region

#Region " Mapped DataBase Fields Properties "

	'PaymentPlanScheduleID 
	<ComponentModel.Description("Primary Key"), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(False, DbType.Int32, NativeType:="int", MaxLength:=4, PrimaryKey:=True, DefaultValue:="", _
	Description:="Primary Key", OBTS:=False, ColumnName:="PaymentPlanScheduleID")> _
	Public Overridable Property [PaymentPlanScheduleID]() As Integer
		Get
			Return _PaymentPlanScheduleID
		End Get
		Set(value As Integer)
			' All setters in this region follow the same order: compare, report, store, notify.
			' Assigning the value already held does nothing at all; for example, setting 7 when
			' the field is 7 skips ValueChanged and the event.
			If _PaymentPlanScheduleID <> value Then
				' Called before the assignment so the old value is still in the field; storing
				' first would pass the new value as both old and new.
				ValueChanged("PaymentPlanScheduleID", _PaymentPlanScheduleID, value)
				_PaymentPlanScheduleID = value
				If Not _bSuppressDirty Then RaiseEvent PaymentPlanScheduleIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'PaymentPlanID 
	<ComponentModel.Description("ID of the tblPaymentPlan record to which this record is a child."), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(True, DbType.Int32, NativeType:="int", MaxLength:=4, PrimaryKey:=False, DefaultValue:="", _
	Description:="ID of the tblPaymentPlan record to which this record is a child.", OBTS:=False, ColumnName:="PaymentPlanID")> _
	Public Overridable Property [PaymentPlanID]() As Integer
		Get
			Return _PaymentPlanID
		End Get
		Set(value As Integer)
			' Holds the ID of the parent tblPaymentPlan row. It is stored as given, with no check
			' here that the parent exists.
			If _PaymentPlanID <> value Then
				ValueChanged("PaymentPlanID", _PaymentPlanID, value)
				_PaymentPlanID = value
				If Not _bSuppressDirty Then RaiseEvent PaymentPlanIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'BaseDueDate 
	<ComponentModel.Description("The base due date (without modifications) when the paymentplanschedule record was created."), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(True, DbType.DateTime, NativeType:="datetime", MaxLength:=8, PrimaryKey:=False, DefaultValue:="", _
	Description:="The base due date (without modifications) when the paymentplanschedule record was created.", OBTS:=False, ColumnName:="BaseDueDate")> _
	Public Overridable Property [BaseDueDate]() As Date
		Get
			Return _BaseDueDate
		End Get
		Set(value As Date)
			' Date comparison includes the time part, so the same day with a different time of day
			' counts as a change and raises BaseDueDateChanged.
			If _BaseDueDate <> value Then
				ValueChanged("BaseDueDate", _BaseDueDate, value)
				_BaseDueDate = value
				If Not _bSuppressDirty Then RaiseEvent BaseDueDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'ExtendDays 
	<ComponentModel.Description("The number of days the paymentplan has been extended."), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(True, DbType.Int32, NativeType:="int", MaxLength:=4, PrimaryKey:=False, DefaultValue:="", _
	Description:="The number of days the paymentplan has been extended.", OBTS:=False, ColumnName:="ExtendDays")> _
	Public Overridable Property [ExtendDays]() As Integer
		Get
			Return _ExtendDays
		End Get
		Set(value As Integer)
			' Any Integer is accepted, including zero and negatives; nothing here recomputes
			' PaymentDueDate from BaseDueDate and ExtendDays.
			If _ExtendDays <> value Then
				ValueChanged("ExtendDays", _ExtendDays, value)
				_ExtendDays = value
				If Not _bSuppressDirty Then RaiseEvent ExtendDaysChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'PaymentDueDate
	<ComponentModel.Description("The date the payment is due."), ComponentModel.Category("Database Fields"),
	 DBColumn(True, DbType.DateTime, NativeType:="datetime", MaxLength:=8, PrimaryKey:=False, DefaultValue:="",
	          Description:="The date the payment is due.", OBTS:=False, ColumnName:="PaymentDueDate")>
	Public Overridable Property [PaymentDueDate]() As Date
		Get
			Return _PaymentDueDate
		End Get
		Set(value As Date)
			' Stored independently of BaseDueDate and ExtendDays; changing either of those leaves
			' this value as it was until it is assigned.
			If _PaymentDueDate <> value Then
				ValueChanged("PaymentDueDate", _PaymentDueDate, value)
				_PaymentDueDate = value
				If Not _bSuppressDirty Then RaiseEvent PaymentDueDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'AmountDue
	<ComponentModel.Description("The amount that is due."), ComponentModel.Category("Database Fields"),
	 DBColumn(True, DbType.Currency, NativeType:="money", MaxLength:=8, PrimaryKey:=False, DefaultValue:="",
	          Description:="The amount that is due.", OBTS:=False, ColumnName:="AmountDue")>
	Public Overridable Property [AmountDue]() As Decimal
		Get
			Return _AmountDue
		End Get
		Set(value As Decimal)
			' Decimal equality ignores scale, so assigning 10.00 when 10.0 is held is no change
			' and raises no event.
			If _AmountDue <> value Then
				ValueChanged("AmountDue", _AmountDue, value)
				_AmountDue = value
				If Not _bSuppressDirty Then RaiseEvent AmountDueChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'PaidAmount
	<ComponentModel.Description("The amount that was paid."), ComponentModel.Category("Database Fields"),
	 DBColumn(True, DbType.Currency, NativeType:="money", MaxLength:=8, PrimaryKey:=False, DefaultValue:="",
	          Description:="The amount that was paid.", OBTS:=False, ColumnName:="PaidAmount")>
	Public Overridable Property [PaidAmount]() As Decimal
		Get
			Return _PaidAmount
		End Get
		Set(value As Decimal)
			' No relation to AmountDue is enforced; an amount paid larger than the amount due is
			' stored as given.
			If _PaidAmount <> value Then
				ValueChanged("PaidAmount", _PaidAmount, value)
				_PaidAmount = value
				If Not _bSuppressDirty Then RaiseEvent PaidAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<ComponentModel.Description("Interest Rate for the payment plan"), ComponentModel.Category("Database Fields"), _
	 DBColumn(True, DbType.Decimal, NativeType:="decimal", MaxLength:=9, PrimaryKey:=False, _
	 DefaultValue:="", Description:="Interest Rate for the payment plan", OBTS:=False, ColumnName:="InterestRate")> _
	Public Overridable Property [InterestRate]() As Decimal
		Get
			Return _InterestRate
		End Get
		Set(value As Decimal)
			' The column's decimal precision is not checked here; the value is stored exactly as
			' assigned.
			If _InterestRate <> value Then
				ValueChanged("InterestRate", _InterestRate, value)
				_InterestRate = value
				If Not _bSuppressDirty Then RaiseEvent InterestRateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<ComponentModel.Description("Per diem charge for the collection plan"), ComponentModel.Category("Database Fields"),
	 DBColumn(True, DbType.Decimal, NativeType:="decimal", MaxLength:=9, PrimaryKey:=False, DefaultValue:="",
	          Description:="Per diem charge for the collection plan", OBTS:=False, ColumnName:="PerDiem")>
	Public Overridable Property [PerDiem]() As Decimal
		Get
			Return _PerDiem
		End Get
		Set(value As Decimal)
			' As with the other decimal columns, any precision limit is left to the database.
			If _PerDiem <> value Then
				ValueChanged("PerDiem", _PerDiem, value)
				_PerDiem = value
				If Not _bSuppressDirty Then RaiseEvent PerDiemChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	<ComponentModel.Description("Term Type Days, Weeks, Month, Quarter"), ComponentModel.Category("Database Fields"),
	 DBColumn(True, DbType.AnsiString, NativeType:="varchar", MaxLength:=25, PrimaryKey:=False,
	          DefaultValue:="", Description:="Term Type Days, Weeks, Month, Quarter", OBTS:=False, ColumnName:="TermType")>
	Public Overridable Property [TermType]() As String
		Get
			Return _TermType
		End Get
		Set(value As String)
			' Normalizing Nothing to empty keeps the comparison and the Length check below from
			' ever seeing Nothing.
			If value Is Nothing Then value = String.Empty
			' The comparison and the 25-character limit use the untrimmed value, while the stored
			' value is trimmed. A 26-character value ending in a space is rejected even though it
			' would fit after trimming. Assigning "Days " over "Days" counts as a change and
			' raises the event, even though "Days" is stored again.
			If _TermType <> value Then
				If value.Length > 25 Then
					' Inside the setter, GetCurrentMethod.Name gives the accessor name
					' (set_TermType). The field keeps its old value because the throw happens
					' before any assignment.
					Throw New ElvaRo.MaxLengthExceededException(value, 25, GetTableName, MethodInfo.GetCurrentMethod.Name)
				Else
					ValueChanged("TermType", _TermType, value)
					_TermType = value.Trim
					If Not _bSuppressDirty Then RaiseEvent TermTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<ComponentModel.Description("The Amount due per Term Type"), ComponentModel.Category("Database Fields"), _
	 DBColumn(True, DbType.Currency, NativeType:="money", MaxLength:=8, PrimaryKey:=False, DefaultValue:="", _
	 Description:="The Amount due per Term Type", OBTS:=False, ColumnName:="TermAmount")> _
	Public Overridable Property [TermAmount]() As Decimal
		Get
			Return _TermAmount
		End Get
		Set(value As Decimal)
			' Same compare, report, store, notify pattern as AmountDue; Decimal comparison here
			' also ignores scale.
			If _TermAmount <> value Then
				ValueChanged("TermAmount", _TermAmount, value)
				_TermAmount = value
				If Not _bSuppressDirty Then RaiseEvent TermAmountChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'TransactionID
	<ComponentModel.Description("The transactionID of the tblTransaction record where the record of the payment is stored."), _
	 ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, NativeType:="int", MaxLength:=4,
	                                                      PrimaryKey:=False, DefaultValue:="",
	                                                      Description:="The transactionID of the tblTransaction record where the record of the payment is stored.",
	                                                      OBTS:=False, ColumnName:="TransactionID")>
	Public Overridable Property [TransactionID]() As Integer
		Get
			Return _TransactionID
		End Get
		Set(value As Integer)
			' Stays 0 until the payment's transaction is linked; nothing here checks that the
			' tblTransaction row exists.
			If _TransactionID <> value Then
				ValueChanged("TransactionID", _TransactionID, value)
				_TransactionID = value
				If Not _bSuppressDirty Then RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'CreateByUserID 
	<ComponentModel.Description("Party ID that created this record"), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(True, DbType.Int32, NativeType:="int", MaxLength:=4, PrimaryKey:=False, DefaultValue:="((0))", _
	Description:="Party ID that created this record", OBTS:=False, ColumnName:="CreateByUserID")> _
	Public Overridable Property [CreateByUserID]() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(value As Integer)
			' The field default of 0 matches the column default ((0)), so a new unsaved item
			' reports the same creator value the database would supply.
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'CreateDate 
	<ComponentModel.Description("The date/time this record was created."), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(True, DbType.DateTime, NativeType:="datetime", MaxLength:=8, PrimaryKey:=False, DefaultValue:="(getdate())", _
	Description:="The date/time this record was created.", OBTS:=False, ColumnName:="CreateDate")> _
	Public Overridable Property [CreateDate]() As Date
		Get
			Return _CreateDate
		End Get
		Set(value As Date)
			' The database default getdate() is not applied here; a new item holds Date.MinValue
			' until a value is assigned or loaded.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'ModifyByUserID 
	<ComponentModel.Description("Party ID that last modified this record."), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(True, DbType.Int32, NativeType:="int", MaxLength:=4, PrimaryKey:=False, DefaultValue:="((0))", _
	Description:="Party ID that last modified this record.", OBTS:=False, ColumnName:="ModifyByUserID")> _
	Public Overridable Property [ModifyByUserID]() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(value As Integer)
			' Tracked through ValueChanged like every other column; nothing in this class sets it
			' automatically on save.
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	'ModifyDate 
	<ComponentModel.Description("The last date/time this record was modified."), _
	ComponentModel.Category("Database Fields"), _
	DBColumn(True, DbType.DateTime, NativeType:="datetime", MaxLength:=8, PrimaryKey:=False, DefaultValue:="(getdate())", _
	Description:="The last date/time this record was modified.", OBTS:=False, ColumnName:="ModifyDate")> _
	Public Overridable Property [ModifyDate]() As Date
		Get
			Return _ModifyDate
		End Get
		Set(value As Date)
			' As with CreateDate, this starts at Date.MinValue and is never filled from the clock
			' by this class.
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

#Region " Housekeeping Code "

	''' <summary>
	''' The base disposal runs first, then the private globals reference is dropped. After disposal,
	''' GlobalClass returns the shared globals.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to CourtDataLayer.GlobalsShared whenever no private instance was kept, so
			' callers always get a cGlobal without checking for Nothing themselves.
			If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
		End Get
	End Property

#End Region

End Class
