' Abstract row class for one tblCitationTemplateField record: a named field on a citation
' template, its highlight rectangle (X, Y, height, width) and the create/modify audit columns.
' Every column setter follows one pattern: an unchanged value is ignored; otherwise ValueChanged
' gets the column name with the old and new values before the field is assigned, and then the
' matching per-column event is raised unless _bSuppressDirty is set. GlobalClass and the database
' handle fall back to the shared instances unless distinct ones are passed to the constructor.
' Dispose drops the private global reference.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The FENRIZATableInfo attribute ties this class to its table and names the concrete item and
''' collection classes. The DBColumn attributes on the properties below carry each column's name,
''' type, length, key flag and database default.
''' </summary>
<Serializable(), _
	 FENRIZATableInfo("tblCitationTemplateField", "(tblCitationTemplateField table has no MS_Description Extended Property)", _
	 FENRIZATableInfo.eClassType.SingleItemClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, _
	 SingleClassName:="cCitationTemplateField", CollectionClassName:="cCitationTemplateFields", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
	 Category("Foreign Parents"), _
	 Description("(tblCitationTemplateField table has no MS_Description Extended Property) - Individual Row Class for the tblCitationTemplateField Table")> _
Public MustInherit Class cBaseCitationTemplateField
	Inherits FENRIZABaseClassItem


		
#Region "Class Constructors"
	
	''' <summary>
	''' Keeps pGlobal and pDB only when they are non-null and differ from the shared instances, so a
	''' later read falls back to GlobalsShared rather than holding a second reference to the same
	''' object. The base constructor still receives pDB unchanged. Init runs last, after those
	''' fields are set.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
		If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
		Init()
	End Sub

	
	''' <summary>
	''' Leaves _GlobalClass as Nothing, so GlobalClass always resolves to GlobalsShared for
	''' instances built this way.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	
	''' <summary>
	''' Runs the base initialisation first, then clears the child-table flag. Both constructors call
	''' it, so every new instance starts with _HasChildTable = False.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False		'Set to true by derived class if child table is found
	End Sub
	
#End Region


#Region "Declarations"
	
	''' <summary>
	''' Nothing means "use GlobalsShared"; it is set only by the two-argument constructor and
	''' cleared again in Dispose.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	
	''' <summary>
	''' Primary key backing field, shared by CitationTemplateFieldID and the ID override; 0 until a
	''' key is assigned or loaded.
	''' </summary>
	Protected _CitationTemplateFieldID As Integer = 0
	Protected _CitationTemplateID As Integer = 0
	''' <summary>
	''' Starts empty rather than Nothing. In VB an empty string compares equal to Nothing, so a
	''' first assignment of Nothing is skipped by the FieldName setter's change test.
	''' </summary>
	Protected _FieldName As String = String.Empty
	Protected _FieldLocationX As Integer = 0
	Protected _FieldLocationY As Integer = 0
	Protected _FieldLocationH As Integer = 0
	Protected _FieldLocationW As Integer = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' Date.MinValue marks "not set" in memory. The "(getdate())" default in the DBColumn attribute
	''' is the column's database default and is not applied here.
	''' </summary>
	Protected _CreateDate As DateTime = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = Date.MinValue
		
	
#End Region


#Region "Constructors"
#End Region


#Region "Functions"
	
#End Region


#Region "Properties"
	
	''' <summary>
	''' Returns the instance-specific globals when present; otherwise returns the shared
	''' GlobalsShared.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	
	''' <summary>
	''' Exposes the base ParentCollection under the concrete collection type; it is hidden from
	''' designers and data binding.
	''' </summary>
	<Browsable(False), ListBindable(False), Bindable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCitationTemplateFields() As cCitationTemplateFields
		Get
			Return ParentCollection
		End Get
	End Property

	
	''' <summary>
	''' Reads and writes the same key field as CitationTemplateFieldID, but the setter assigns
	''' directly: it does not call ValueChanged or raise CitationTemplateFieldIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CitationTemplateFieldID
		End Get
		Set(ByVal Value As Integer)
			_CitationTemplateFieldID = Value
		End Set
	End Property

	
#End Region


#Region "Events"
	
	''' <summary>
	''' Each *Changed event below is raised only from its property setter, after the new value is
	''' stored and only when the value actually differed. Handlers therefore see the new value.
	''' </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CitationTemplateFieldID"" property changes.")> _
	Public Event CitationTemplateFieldIDChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""CitationTemplateID"" property changes.")> _
	Public Event CitationTemplateIDChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""FieldName"" property changes.")> _
	Public Event FieldNameChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""FieldLocationX"" property changes.")> _
	Public Event FieldLocationXChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""FieldLocationY"" property changes.")> _
	Public Event FieldLocationYChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""FieldLocationH"" property changes.")> _
	Public Event FieldLocationHChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""FieldLocationW"" property changes.")> _
	Public Event FieldLocationWChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
	
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler
	
#End Region


#Region "Primitive Properties"
	
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key/Identity value of tblCitationTemplateField", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CitationTemplateFieldID"), Category("Database Fields"), Description("Primary Key/Identity value of tblCitationTemplateField")> _
	Public Overridable Property CitationTemplateFieldID() As Integer
		Get
			Return _CitationTemplateFieldID
		End Get
		Set(ByVal Value As Integer)
			' Equal values return early, so re-assigning the current key neither records a change
			' nor raises the event.
			If _CitationTemplateFieldID <> Value Then
				' Called before the assignment so both the old and the new value are available to
				' the base class's change tracking.
				ValueChanged("CitationTemplateFieldID", _CitationTemplateFieldID, Value)
				_CitationTemplateFieldID = Value
				' _bSuppressDirty silences only the event; the change has already gone through
				' ValueChanged above.
				If Not _bSuppressDirty Then RaiseEvent CitationTemplateFieldIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	<DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CitationTemplateID from tblCitationTemplate", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CitationTemplateID"), Category("Database Fields"), Description("CitationTemplateID from tblCitationTemplate")> _
	Public Overridable Property CitationTemplateID() As Integer
		Get
			Return _CitationTemplateID
		End Get
		Set(ByVal Value As Integer)
			If _CitationTemplateID <> Value Then
				ValueChanged("CitationTemplateID", _CitationTemplateID, Value)
				_CitationTemplateID = Value
				If Not _bSuppressDirty Then RaiseEvent CitationTemplateIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FieldName of the field to highlight", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), Category("Database Fields"), Description("FieldName of the field to highlight")> _
	Public Overridable Property FieldName() As String
		Get
			Return _FieldName
		End Get
		Set(ByVal Value As String)
			' The comparison uses the raw value but the field stores the trimmed value. Setting "
			' A " stores "A", and setting " A " again compares "A" with " A " and counts as a
			' change once more. A Nothing value passes this test when the current name is
			' non-empty, and then Value.Length raises a NullReferenceException.
			If _FieldName <> Value Then
				' The 50-character limit matches the varchar(50) column. It is checked before
				' trimming, so 49 letters plus two trailing spaces (51 characters) is rejected
				' even though the trimmed text would fit. The exception carries the value, the
				' limit, the table name and the current method name.
				If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
				' Receives the untrimmed Value, which can differ from what is actually stored on
				' the next line.
				ValueChanged("FieldName", _FieldName, Value)
				_FieldName = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Left edge of the highlight rectangle. Like the other three location values, any Int32 is
	''' accepted, including negative or zero, and no bounds are checked against the template.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="X coordinate of top left corner of highlight rectangle", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FieldLocationX"), Category("Database Fields"), Description("X coordinate of top left corner of highlight rectangle")> _
	Public Overridable Property FieldLocationX() As Integer
		Get
			Return _FieldLocationX
		End Get
		Set(ByVal Value As Integer)
			If _FieldLocationX <> Value Then
				ValueChanged("FieldLocationX", _FieldLocationX, Value)
				_FieldLocationX = Value
				If Not _bSuppressDirty Then RaiseEvent FieldLocationXChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Y coordinate of top left corner of highlight rectangle", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FieldLocationY"), Category("Database Fields"), Description("Y coordinate of top left corner of highlight rectangle")> _
	Public Overridable Property FieldLocationY() As Integer
		Get
			Return _FieldLocationY
		End Get
		Set(ByVal Value As Integer)
			If _FieldLocationY <> Value Then
				ValueChanged("FieldLocationY", _FieldLocationY, Value)
				_FieldLocationY = Value
				If Not _bSuppressDirty Then RaiseEvent FieldLocationYChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Height of the highlight rectangle; with Y it gives the bottom edge. For example, Y = 100 and
	''' H = 20 span 100 to 120.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Height of highlight rectangle", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FieldLocationH"), Category("Database Fields"), Description("Height of highlight rectangle")> _
	Public Overridable Property FieldLocationH() As Integer
		Get
			Return _FieldLocationH
		End Get
		Set(ByVal Value As Integer)
			If _FieldLocationH <> Value Then
				ValueChanged("FieldLocationH", _FieldLocationH, Value)
				_FieldLocationH = Value
				If Not _bSuppressDirty Then RaiseEvent FieldLocationHChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Width of the highlight rectangle; with X it gives the right edge. For example, X = 40 and W
	''' = 60 span 40 to 100.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Width of highlight rectangle", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FieldLocationW"), Category("Database Fields"), Description("Width of highlight rectangle")> _
	Public Overridable Property FieldLocationW() As Integer
		Get
			Return _FieldLocationW
		End Get
		Set(ByVal Value As Integer)
			If _FieldLocationW <> Value Then
				ValueChanged("FieldLocationW", _FieldLocationW, Value)
				_FieldLocationW = Value
				If Not _bSuppressDirty Then RaiseEvent FieldLocationWChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	''' <summary>
	''' Holds a party ID despite the "UserID" in the name, per the column description; 0 until set.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime inequality compares the full value down to ticks, so the same date at a
			' different time counts as a change.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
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

	
	''' <summary>
	''' The database default "(getdate())" applies only on the server side; in memory the value
	''' remains Date.MinValue until it is assigned or loaded.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property


#End Region


#Region "Default Parent Property"

	''' <summary>
	''' Base disposal runs first, then the private global reference is cleared, so any later
	''' GlobalClass read falls back to GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

#End Region

	
End Class
   
