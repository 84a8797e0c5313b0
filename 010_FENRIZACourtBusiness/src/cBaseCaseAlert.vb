' Holds one row of tblCaseAlert in protected fields and exposes each column through an overridable
' property. Each property setter acts only when the new value differs from the stored one. It
' passes the field name, old value and new value to ValueChanged, stores the value, and then
' raises that field's change event unless _bSuppressDirty is set. The DBColumn attributes record
' each column's database type, length, key flag and default. A database handle and a cGlobal
' context supplied to the constructor are kept only when they differ from the shared instances,
' and GlobalClass falls back to GlobalsShared when no context was kept.
Imports FENRIZA.SharedRemoting.Attributes

Imports Newtonsoft.Json

#Region " cBaseCaseAlert Class "
'''<summary>
'''Base Class to hold a single row of the tblCaseAlert
'''</summary>
'''<remarks>DO NOT MODIFY THIS FILE! Modify the Class in the parent Directory, not this Base Folder</remarks>
<Serializable()> _
<FENRIZATableInfo("tblCaseAlert", "Stores alert information per case.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseAlert", CollectionClassName:="cCaseAlerts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Stores alert information per case. - Individual Row Class for the tblCaseAlert Table")> _
Public MustInherit Class cBaseCaseAlert
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	''' <summary>
	''' Stays Nothing unless the database constructor receives a context other than GlobalsShared,
	''' and Dispose sets it back to Nothing, so Nothing means the shared context applies.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	'Private Variables
	Protected _CaseAlertID As Integer = 0
	''' <summary>
	''' These initial values (empty string, 0, False, Date.MinValue) are what a newly constructed
	''' row reports until its properties are assigned.
	''' </summary>
	Protected _CaseAlertType As String = String.Empty
	Protected _CaseID As Integer = 0
	Protected _Active As Boolean = False
	Protected _DeactivationDate As Date = Date.MinValue
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
	Protected _ActivationDate As Date = Date.MinValue
	Protected _FollowUpDate As Date = Date.MinValue
	Protected _DeactivateByUserID As Integer = 0

	''' <summary>
	''' Callers get the per-instance context when one was stored and GlobalsShared otherwise, so
	''' code using this row does not have to choose between them itself.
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

	'    Constructor (Database)
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The base constructor receives pDB before this class decides below whether to keep its
		' own reference in _DB_.
		MyBase.New(pDB)
		' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so GlobalClass still
		' resolves to the shared context.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' The same rule applies to the database: _DB_ is assigned only for a non-null handle that
		' is not DataBaseShared.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs last, after the database and context references are settled.
		Me.Init()
	End Sub

	'    Constructor ()
	Public Sub New()
		' No database or context is stored here, so GlobalClass returns GlobalsShared for rows
		' built this way.
		Me.Init()
	End Sub

	'        Added for .Net 2.0 - Replacement for New() on every class.
	Public Overrides Sub Init()
		' Base initialisation runs first, and then this row type is flagged as having no child
		' table.
		MyBase.Init()
		Me._HasChildTable = False
	End Sub

	''' <summary>
	''' Hidden from data binding and property grids. DirectCast returns Nothing when
	''' ParentCollection is Nothing and throws InvalidCastException if it holds a collection of
	''' another type.
	''' </summary>
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCaseAlerts() As cCaseAlerts
		Get
			Return DirectCast(Me.ParentCollection, cCaseAlerts)
		End Get
	End Property

	''' <summary>
	''' ID reads and writes _CaseAlertID directly, bypassing the CaseAlertID setter, so assigning ID
	''' neither calls ValueChanged nor raises CaseAlertIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CaseAlertID
		End Get
		Set(ByVal Value As Integer)
			_CaseAlertID = Value
		End Set
	End Property

	'    Field Change Events
	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""CaseAlertID"" property changes.")> _
	Public Event CaseAlertIDChanged As System.EventHandler

	''' <summary>
	''' Each field event below is raised only from its own property setter, only after the new value
	''' is stored, and only while _bSuppressDirty is False.
	''' </summary>
	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""CaseAlertType"" property changes.")> _
	Public Event CaseAlertTypeChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
	Public Event CaseIDChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""Active"" property changes.")> _
	Public Event ActiveChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""DeactivationDate"" property changes.")> _
	Public Event DeactivationDateChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""ActivationDate"" property changes.")> _
	Public Event ActivationDateChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""FollowUpDate"" property changes.")> _
	Public Event FollowUpDateChanged As System.EventHandler

	<System.ComponentModel.Category("Field Change Events")> _
	<System.ComponentModel.Description("Event fired when the value in the ""DeactivateByUserID"" property changes.")> _
	Public Event DeactivateByUserIDChanged As System.EventHandler

	''' <summary>
	''' Primary key column; unlike every other column here, its first DBColumn argument is False.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for CaseAlerts", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseAlertID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary Key for CaseAlerts")> _
	Public Overridable Property CaseAlertID() As Integer
		Get
			Return _CaseAlertID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the value already held does nothing: no ValueChanged call and no event.
			If _CaseAlertID <> Value Then
				' ValueChanged is called before the field is overwritten so it receives the
				' previous value; the event fires afterwards so handlers read the new one.
				Me.ValueChanged("CaseAlertID", _CaseAlertID, Value)
				_CaseAlertID = Value
				' With _bSuppressDirty set, the field is still updated and ValueChanged still
				' runs; only the change event is skipped.
				If Not Me._bSuppressDirty Then
					RaiseEvent CaseAlertIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The 100-character limit enforced in the setter matches this column's MaxLength.
	''' </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Case Alert Type from Lookups", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseAlertType")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Case Alert Type from Lookups")> _
	Public Overridable Property CaseAlertType() As String
		Get
			Return _CaseAlertType
		End Get
		Set(ByVal Value As String)
			' VB string inequality treats Nothing and an empty string as equal, so assigning
			' Nothing while the field is empty does nothing.
			If _CaseAlertType <> Value Then
				' The length is checked before trimming, so a 101-character value with a trailing
				' space throws even though its trimmed form would fit. The reported member name is
				' the accessor's name, set_CaseAlertType, because GetCurrentMethod runs inside the
				' setter.
				If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				Me.ValueChanged("CaseAlertType", _CaseAlertType, Value)
				' The trimmed text is stored, but ValueChanged received the untrimmed value. For
				' example, assigning "Warrant " stores "Warrant", and assigning "Warrant " again
				' compares unequal to the stored value, so ValueChanged runs and the event fires
				' again.
				_CaseAlertType = Value.Trim
				If Not Me._bSuppressDirty Then
					RaiseEvent CaseAlertTypeChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Only the integer is stored; nothing here checks that a case with this ID exists.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the Case", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID of the Case")> _
	Public Overridable Property CaseID() As Integer
		Get
			Return _CaseID
		End Get
		Set(ByVal Value As Integer)
			If _CaseID <> Value Then
				Me.ValueChanged("CaseID", _CaseID, Value)
				_CaseID = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Changing Active does not touch DeactivationDate, DeactivateByUserID or ActivationDate; any
	''' caller that flips the flag has to set those fields itself.
	''' </summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="A boolean bit specifying if the alert entry is active for a case, and should be displayed.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("A boolean bit specifying if the alert entry is active for a case, and should be displayed.")> _
	Public Overridable Property Active() As Boolean
		Get
			Return _Active
		End Get
		Set(ByVal Value As Boolean)
			If _Active <> Value Then
				Me.ValueChanged("Active", _Active, Value)
				_Active = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Dates compare by exact value, so a date differing only in time of day still counts as a
	''' change and raises DeactivationDateChanged.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date that the CaseAlert had the Active bit set to False.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DeactivationDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date that the CaseAlert had the Active bit set to False.")> _
	Public Overridable Property DeactivationDate() As Date
		Get
			Return _DeactivationDate
		End Get
		Set(ByVal Value As Date)
			If _DeactivationDate <> Value Then
				Me.ValueChanged("DeactivationDate", _DeactivationDate, Value)
				_DeactivationDate = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent DeactivationDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' DefaultValue holds the database default expression as text ("((0))"); this class never
	''' applies it, and the field starts at 0 in memory.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID <> Value Then
				Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The "(getdate())" default is likewise only metadata; a new row's CreateDate stays
	''' Date.MinValue until it is assigned.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			If _CreateDate <> Value Then
				Me.ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID <> Value Then
				Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Nothing in this class stamps ModifyDate or ModifyByUserID when other properties change, so
	''' each is updated only by its own assignment.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			If _ModifyDate <> Value Then
				Me.ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' ActivationDate is independent of the Active flag; setting either one leaves the other
	''' unchanged.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date when this case alert became active.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ActivationDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date when this case alert became active.")> _
	Public Overridable Property ActivationDate() As Date
		Get
			Return _ActivationDate
		End Get
		Set(ByVal Value As Date)
			If _ActivationDate <> Value Then
				Me.ValueChanged("ActivationDate", _ActivationDate, Value)
				_ActivationDate = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent ActivationDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Date.MinValue remains the in-memory value until a follow-up date is assigned.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date to follow up on this issue.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FollowUpDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date to follow up on this issue.")> _
	Public Overridable Property FollowUpDate() As Date
		Get
			Return _FollowUpDate
		End Get
		Set(ByVal Value As Date)
			If _FollowUpDate <> Value Then
				Me.ValueChanged("FollowUpDate", _FollowUpDate, Value)
				_FollowUpDate = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent FollowUpDateChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' DeactivateByUserID is set independently of DeactivationDate and Active, so the three can
	''' disagree unless callers assign them together.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that deactivated this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DeactivateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that deactivated this record.")> _
	Public Overridable Property DeactivateByUserID() As Integer
		Get
			Return _DeactivateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _DeactivateByUserID <> Value Then
				Me.ValueChanged("DeactivateByUserID", _DeactivateByUserID, Value)
				_DeactivateByUserID = Value
				If Not Me._bSuppressDirty Then
					RaiseEvent DeactivateByUserIDChanged(Me, System.EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	'Public Functions
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first, and then the context reference is dropped; after that,
		' GlobalClass returns GlobalsShared.
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class

#End Region
