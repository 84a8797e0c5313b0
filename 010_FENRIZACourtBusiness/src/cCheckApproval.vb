' Defines the base row class for check approval records and the concrete row and collection
' classes built on it. Each mapped column has a protected backing field and a property setter. A
' setter ignores an unchanged value; otherwise it passes the old and new values to ValueChanged,
' stores the new value and raises the matching Changed event unless _bSuppressDirty is set. String
' setters turn Nothing into an empty string, enforce the column length and store a trimmed copy.
' Database and settings objects are kept per instance only when they differ from the shared ones,
' and GlobalClass falls back to the shared settings otherwise.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), _
FENRIZATableInfo("tblCheckApproval", "(tblCheckApproval table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.BusinessObject, FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckApproval", CollectionClassName:="cCheckApprovals", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("(tblCheckApproval table has no MS_Description Extended Property) - Individual Row Class for the tblCheckApproval Table")> _
Public MustInherit Class cBaseCheckApproval
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem
	''' <summary>
	''' Holds a per-instance settings object only when the constructor received one other than the
	''' shared instance; otherwise it stays Nothing and GlobalClass uses the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing fields start at their type defaults: 0 for integers, an empty string for text and
	''' the Date type's default for dates. A new row holds these until it is assigned or loaded.
	''' </summary>
	Protected _CheckApprovalID As Int32 = 0
	Protected _CheckID As Int32 = 0
	Protected _CheckAccountApprovalLevelID As Int32 = 0
	Protected _Status As String = String.Empty
	Protected _Comment As String = String.Empty
	Protected _CreateByUserID As Int32 = 0
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As Date = Nothing


#Region " Property Single Instance Loaders "
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The shared accessor is called on every read rather than cached, so a row without its
			' own settings follows whatever that accessor currently returns.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared() 'returns the shared instance
			Else
				Return _GlobalClass 'returns it's own instance
			End If
		End Get
	End Property


#End Region

	''' <summary>
	''' Both arguments are compared by reference with the shared instances. Passing Nothing or the
	''' shared object leaves the per-instance field empty, so the shared one is used. Init runs only
	''' after both have been resolved.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal 'only set it if not null and a different instance than the shared one.
		End If
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB 'only set it if not null and a different db than the shared one.

		Init()
	End Sub

	Public Sub New()
		' Keeps no database or settings object of its own, leaving both to the shared instances;
		' the derived classes mark this form Obsolete.
		MyBase.New()
		Init()
	End Sub

	Public Overrides Sub Init()
		' Base initialisation runs first, then the row is marked as having no child table; both
		' constructors end here.
		MyBase.Init()
		_HasChildTable = False
	End Sub


	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCheckApprovals() As cCheckApprovals
		Get
			' DirectCast yields Nothing when the row has no parent collection and throws
			' InvalidCastException if the parent collection is of another type.
			Return DirectCast(MyBase.ParentCollection, cCheckApprovals)
		End Get
	End Property

	''' <summary>
	''' the ID for this object
	''' </summary>
	''' <remarks>This is used to link the object and collections to special code and is used on the web</remarks> 
	Public Overrides Property ID() As Integer
		Get
			Return _CheckApprovalID
		End Get
		Set(Value As Integer)
			' Writes the key field directly, so unlike the CheckApprovalID setter it neither calls
			' ValueChanged nor raises CheckApprovalIDChanged.
			_CheckApprovalID = Value
		End Set
	End Property


	''' <summary>
	''' Each event is raised by its property setter after the new value has been stored, only when
	''' the value actually changed and only while _bSuppressDirty is False.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CheckApprovalID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CheckApprovalIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CheckID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CheckIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CheckAccountApprovalLevelID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CheckAccountApprovalLevelIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Status"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event StatusChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""Comment"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CommentChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CreateDateChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As EventHandler
	<System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ModifyDateChanged As EventHandler

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCheckApprovalLevel.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckApprovalID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary key/identity field for tblCheckApprovalLevel.")> _
	Public Overridable Property CheckApprovalID() As Int32
		Get
			Return _CheckApprovalID
		End Get
		Set(Value As Int32)
			' Assigning the current value does nothing. ValueChanged receives the old value as an
			' argument, so the call must come before the field is overwritten.
			If _CheckApprovalID <> Value Then
				ValueChanged("CheckApprovalID", _CheckApprovalID, Value)
				_CheckApprovalID = Value
				If Not _bSuppressDirty Then RaiseEvent CheckApprovalIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the tblCheck record whose print approval status was modified", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID of the tblCheck record whose print approval status was modified")> _
	Public Overridable Property CheckID() As Int32
		Get
			Return _CheckID
		End Get
		Set(Value As Int32)
			If _CheckID <> Value Then
				ValueChanged("CheckID", _CheckID, Value)
				_CheckID = Value
				If Not _bSuppressDirty Then RaiseEvent CheckIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the tblCheckAccountApproval record used by the system to determine the level of the check print status being set.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckAccountApprovalLevelID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("ID of the tblCheckAccountApproval record used by the system to determine the level of the check print status being set.")> _
	Public Overridable Property CheckAccountApprovalLevelID() As Int32
		Get
			Return _CheckAccountApprovalLevelID
		End Get
		Set(Value As Int32)
			If _CheckAccountApprovalLevelID <> Value Then
				ValueChanged("CheckAccountApprovalLevelID", _CheckAccountApprovalLevelID, Value)
				_CheckAccountApprovalLevelID = Value
				If Not _bSuppressDirty Then RaiseEvent CheckAccountApprovalLevelIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="The print check status set by the user at the specified level (i.e.:  Accepted/Rejected/Hold)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The print check status set by the user at the specified level (i.e.:  Accepted/Rejected/Hold)")> _
	Public Overridable Property Status() As String
		Get
			Return _Status
		End Get
		Set(Value As String)
			' Nothing is turned into an empty string, so the comparison, the length check and Trim
			' never run on a null reference.
			If Value Is Nothing Then Value = String.Empty
			' The comparison and the 50-character limit use the value as given, before trimming.
			' For example, a 52-character value ending in two spaces throws even though its
			' trimmed form would fit. Likewise " Hold " differs from a stored "Hold", so the
			' change is reported and the field ends up as "Hold".
			If _Status <> Value Then
				If Value.Length > 50 Then
					' The throw happens before ValueChanged and the assignment, so a rejected
					' value leaves the stored value unchanged and no change is reported.
					Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("Status", _Status, Value)
				_Status = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent StatusChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Additional comments entered by the user when setting the check print status.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Additional comments entered by the user when setting the check print status.")> _
	Public Overridable Property Comment() As String
		Get
			Return _Comment
		End Get
		Set(Value As String)
			If Value Is Nothing Then Value = String.Empty
			If _Comment <> Value Then
				' Follows the same rule as Status with a 500-character limit, measured on the
				' untrimmed value, so leading or trailing spaces count toward it.
				If Value.Length > 500 Then
					Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
				End If
				ValueChanged("Comment", _Comment, Value)
				_Comment = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent CommentChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(Value As Int32)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date and Time of Record Creation")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(Value As Date)
			' Date values compare by their full ticks, so a difference only in the time of day
			' also counts as a change and is reported.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that modified this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that modified this record")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(Value As Int32)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Modification", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Date and Time of Record Modification")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(Value As Date)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <summary>
	''' Base disposal runs first, then the settings reference is dropped so the row no longer holds
	''' a per-instance settings object.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class

''' <summary>
''' Concrete collection class; it adds only constructors, which pass the database and settings
''' objects through to its base.
''' </summary>
<System.ComponentModel.Description("Check accounts to CheckApproval Link - Collection of cCheckApproval objects for tblCheckApproval Table")> _
Public Class cCheckApprovals
	Inherits cBaseCheckApprovals

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' The Obsolete attribute makes the compiler warn at every call site of this parameterless
	''' form.
	''' </summary>
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

End Class


''' <summary>
''' Concrete row class over cBaseCheckApproval. It adds only the two constructors, so all field
''' handling, validation and change events come from the base.
''' </summary>
<System.ComponentModel.Description("Check accounts to CheckApproval Link - Individual Row Class for the tblCheckApproval Table")> _
Public Class cCheckApproval
	Inherits cBaseCheckApproval

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' As with the collection, Obsolete makes every direct use of the parameterless constructor
	''' produce a compiler warning.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		MyBase.New()
	End Sub

End Class
