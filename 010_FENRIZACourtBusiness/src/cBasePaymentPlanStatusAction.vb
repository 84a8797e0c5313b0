Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Base for one row of tblPaymentPlanStatusAction, pairing a plan status with an action. It
''' says whether the action and its undo are allowed there and which status each one leads to.
''' The attribute names cPaymentPlanStatusAction as the single class and
''' cPaymentPlanStatusActions as the collection.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlanStatusAction", "payment plan statuses and what actions can be performed ", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.ItemClass, _
  ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanStatusAction", CollectionClassName:="cPaymentPlanStatusActions", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("payment plan statuses and what actions can be performed  - Individual Row Class for the tblPaymentPlanStatusAction Table")> _
Public MustInherit Class cBasePaymentPlanStatusAction
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Fields "

	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Primary key; both ID and PaymentPlanStatusActionID read and write this field.
	''' </summary>
	Protected _PaymentPlanStatusActionID As Int32 = 0

	''' <summary> ID from tblPaymentPlanStatus to which this record is related
	''' </summary>
	Protected _PaymentPlanStatusID As Int32 = 0
	''' <summary> ID from tblPaymentPlanAction to which this record is related
	''' </summary>
	Protected _PaymentplanActionID As Int32 = 0
	''' <summary> Flag to indicate if the forward action is allowed
	''' </summary>
	Protected _AllowAction As Boolean = False
	''' <summary> the resulting PaymentPlanStatusID when the forward action is performed.
	''' </summary>
	Protected _ResultPaymentPlanStatusID As Int32 = 0
	''' <summary> Flag to indicate if the undo action is allowed
	''' </summary>
	Protected _AllowUndoAction As Boolean = False
	''' <summary> the resulting PaymentPlanStatusID when the undo action is performed.
	''' </summary>
	Protected _ResultUndoPaymentPlanStatusID As Int32 = 0

	''' <summary> Party ID that created this record.
	''' </summary>
	Protected _CreateByUserID As Int32 = 0
	''' <summary> The date/time this record was created.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	''' <summary> Party ID that last modified this record.
	''' </summary>
	Protected _ModifyByUserID As Int32 = 0
	''' <summary> The last date/time this record was modified.
	''' </summary>
	Protected _ModifyDate As DateTime = DateTime.MinValue


#End Region

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' With no separate global of its own, the record uses the shared one. This
			' includes records built with the parameterless constructor and records that have
			' been disposed.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

#Region "   Constructors "
	''' <summary>
	''' Either argument may be Nothing or the shared instance, and then the shared one is used.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New()
		' The instance keeps its own global only when it differs from the shared one.
		' Otherwise _GlobalClass stays Nothing and GlobalClass reads GlobalsShared at each
		' call, so it follows whatever GlobalsShared holds at that time.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is replaced only by a database that is neither Nothing nor the shared one;
		' otherwise it keeps whatever the base class gave it.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs after the global and database are stored so that Init, and any override of
		' it, sees them.
		Me.Init()
	End Sub

	''' <summary>
	''' Uses only the shared global and database.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.Init()
	End Sub
#End Region

#Region "   Base Overrides "

#Region "   Init "
	Public Overrides Sub Init()
		MyBase.Init()

		' Set after MyBase.Init so this value holds whatever the base Init assigns; these rows
		' have no child table.
		_HasChildTable = False

	End Sub
#End Region

#Region "   Ancestor property "
	''' <summary> Parent Type Collection, if Available
	''' </summary>
	<Bindable(False)> _
	<ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentPaymentPlanStatusActions() As cPaymentPlanStatusActions
		Get
			' Gives Nothing when the record has no parent collection. CType throws if the
			' parent collection is some other type.
			Return CType(ParentCollection, cPaymentPlanStatusActions)
		End Get
	End Property
#End Region

#End Region

#Region "cBasePaymentPlanStatusAction Properties"

#Region "    Primary Key Properties"

	''' <summary>
	''' Sets the same field as PaymentPlanStatusActionID but skips ValueChanged and the changed
	''' event, so a key assigned through ID is neither reported as a change nor announced to
	''' listeners.
	''' </summary>
	Public Overrides Property ID As Integer
		Get
			Return _PaymentPlanStatusActionID
		End Get
		Set(ByVal value As Integer)
			_PaymentPlanStatusActionID = value
		End Set
	End Property

#End Region

#Region "Event Handlers"

	''' <summary>Event fired when the value in the "PaymentPlanStatusActionID" property changes.</summary>
	<Description("Event fired when the value in the ""PaymentPlanStatusActionID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event PaymentPlanStatusActionIDChanged As EventHandler

	''' <summary>Event fired when the value in the "PaymentPlanStatusID" property changes.</summary>
	<Description("Event fired when the value in the ""PaymentPlanStatusID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event PaymentPlanStatusIDChanged As EventHandler

	''' <summary>Event fired when the value in the "PaymentplanActionID" property changes.</summary>
	<Description("Event fired when the value in the ""PaymentplanActionID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event PaymentplanActionIDChanged As EventHandler

	''' <summary>Event fired when the value in the "AllowAction" property changes.</summary>
	<Description("Event fired when the value in the ""AllowAction"" property changes."), _
	 Category("Field Change Events")> _
	Public Event AllowActionChanged As EventHandler

	''' <summary>Event fired when the value in the "ResultPaymentPlanStatusID" property changes.</summary>
	<Description("Event fired when the value in the ""ResultPaymentPlanStatusID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ResultPaymentPlanStatusIDChanged As EventHandler

	''' <summary>Event fired when the value in the "AllowUndoAction" property changes.</summary>
	<Description("Event fired when the value in the ""AllowUndoAction"" property changes."), _
	 Category("Field Change Events")> _
	Public Event AllowUndoActionChanged As EventHandler

	''' <summary>Event fired when the value in the "ResultUndoPaymentPlanStatusID" property changes.</summary>
	<Description("Event fired when the value in the ""ResultUndoPaymentPlanStatusID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ResultUndoPaymentPlanStatusIDChanged As EventHandler

	''' <summary>Event fired when the value in the "CreateByUserID" property changes.</summary>
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
	  Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary>Event fired when the value in the "CreateDate" property changes.</summary>
	<Description("Event fired when the value in the ""CreateDate"" property changes."), _
	  Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary>Event fired when the value in the "ModifyByUserID" property changes.</summary>
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>Event fired when the value in the "ModifyDate" property changes.</summary>
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), _
	 Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler


#End Region

#Region "Table Fields as Properties"


	''' <summary>
	''' Primary key for tblPaymentPlanStatusAction
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblPaymentPlanStatusAction", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanStatusActionID"), _
	 Category("Database Fields"), _
	 Description("Primary key for tblPaymentPlanStatusAction")> _
	Public Overridable Property PaymentPlanStatusActionID() As Int32
		Get
			Return _PaymentPlanStatusActionID
		End Get
		Set(ByVal Value As Int32)
			If _PaymentPlanStatusActionID <> Value Then
				' ValueChanged runs before the assignment so it gets the old and new values in
				' that order; going from 5 to 7 reports ("PaymentPlanStatusActionID", 5, 7).
				' Assigning a value equal to the current one does nothing at all.
				ValueChanged("PaymentPlanStatusActionID", _PaymentPlanStatusActionID, Value)
				_PaymentPlanStatusActionID = Value
				' _bSuppressDirty only holds back the event; ValueChanged above has already
				' run, so the change is still reported while events are suppressed.
				If Not _bSuppressDirty Then RaiseEvent PaymentPlanStatusActionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblPaymentPlanStatus to which this record is related
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPaymentPlanStatus to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanStatusID"), _
	 Category("Database Fields"), _
	 Description("ID from tblPaymentPlanStatus to which this record is related")> _
	Public Overridable Property PaymentPlanStatusID() As Int32
		Get
			Return _PaymentPlanStatusID
		End Get
		Set(ByVal Value As Int32)
			If _PaymentPlanStatusID <> Value Then
				' Moving a row to another status, for example 3 to 4, reports
				' ("PaymentPlanStatusID", 3, 4) and then raises PaymentPlanStatusIDChanged
				' unless suppressed.
				ValueChanged("PaymentPlanStatusID", _PaymentPlanStatusID, Value)
				_PaymentPlanStatusID = Value
				If Not _bSuppressDirty Then RaiseEvent PaymentPlanStatusIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' ID from tblPaymentPlanAction to which this record is related
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPaymentPlanAction to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentplanActionID"), _
	 Category("Database Fields"), _
	 Description("ID from tblPaymentPlanAction to which this record is related")> _
	Public Overridable Property PaymentplanActionID() As Int32
		Get
			Return _PaymentplanActionID
		End Get
		Set(ByVal Value As Int32)
			If _PaymentplanActionID <> Value Then
				ValueChanged("PaymentplanActionID", _PaymentplanActionID, Value)
				_PaymentplanActionID = Value
				If Not _bSuppressDirty Then RaiseEvent PaymentplanActionIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Flag to indicate if the forward action is allowed
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if the forward action is allowed", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowAction"), _
	 Category("Database Fields"), _
	 Description("Flag to indicate if the forward action is allowed")> _
	Public Overridable Property AllowAction() As Boolean
		Get
			Return _AllowAction
		End Get
		Set(ByVal Value As Boolean)
			' Flags follow the same rule: setting AllowAction to True when it is already True
			' reports nothing and raises no event.
			If _AllowAction <> Value Then
				ValueChanged("AllowAction", _AllowAction, Value)
				_AllowAction = Value
				If Not _bSuppressDirty Then RaiseEvent AllowActionChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' the resulting PaymentPlanStatusID when the forward action is performed.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="the resulting PaymentPlanStatusID when the forward action is performed.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ResultPaymentPlanStatusID"), _
	 Category("Database Fields"), _
	 Description("the resulting PaymentPlanStatusID when the forward action is performed.")> _
	Public Overridable Property ResultPaymentPlanStatusID() As Int32
		Get
			Return _ResultPaymentPlanStatusID
		End Get
		Set(ByVal Value As Int32)
			' The forward result status only has an effect when AllowAction is True for this
			' status and action pair.
			If _ResultPaymentPlanStatusID <> Value Then
				ValueChanged("ResultPaymentPlanStatusID", _ResultPaymentPlanStatusID, Value)
				_ResultPaymentPlanStatusID = Value
				If Not _bSuppressDirty Then RaiseEvent ResultPaymentPlanStatusIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Flag to indicate if the undo action is allowed
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if the undo action is allowed", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowUndoAction"), _
	 Category("Database Fields"), _
	 Description("Flag to indicate if the undo action is allowed")> _
	Public Overridable Property AllowUndoAction() As Boolean
		Get
			Return _AllowUndoAction
		End Get
		Set(ByVal Value As Boolean)
			If _AllowUndoAction <> Value Then
				ValueChanged("AllowUndoAction", _AllowUndoAction, Value)
				_AllowUndoAction = Value
				If Not _bSuppressDirty Then RaiseEvent AllowUndoActionChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' the resulting PaymentPlanStatusID when the undo action is performed.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="the resulting PaymentPlanStatusID when the undo action is performed.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ResultUndoPaymentPlanStatusID"), _
	 Category("Database Fields"), _
	 Description("the resulting PaymentPlanStatusID when the undo action is performed.")> _
	Public Overridable Property ResultUndoPaymentPlanStatusID() As Int32
		Get
			Return _ResultUndoPaymentPlanStatusID
		End Get
		Set(ByVal Value As Int32)
			' The undo result status only has an effect when AllowUndoAction is True.
			If _ResultUndoPaymentPlanStatusID <> Value Then
				ValueChanged("ResultUndoPaymentPlanStatusID", _ResultUndoPaymentPlanStatusID, Value)
				_ResultUndoPaymentPlanStatusID = Value
				If Not _bSuppressDirty Then RaiseEvent ResultUndoPaymentPlanStatusIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that created this record.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	 Category("Database Fields"), _
	 Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			' The column defaults to 0 when the insert leaves it out.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	 Category("Database Fields"), _
	 Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' The field starts at DateTime.MinValue, which lies below the range of the SQL
			' datetime type. The column default (getdate()) only applies when the insert
			' leaves the column out.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Party ID that last modified this record.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
	 Category("Database Fields"), _
	 Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
	 Category("Database Fields"), _
	 Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


#End Region

#Region "    Dispose"
	''' <summary>
	''' The base is disposed first, then the instance global is dropped; after this GlobalClass
	''' falls back to GlobalsShared.
	''' </summary>
	Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

#End Region

#End Region

End Class
