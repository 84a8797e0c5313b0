Option Explicit On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Individual Row Class for the "tblSentencingTemplate" Table
'''	Stores sentencing templates by judge and statute.
''' </summary>
''' <remarks>
''' This class contains data fields that are mapped to the table in the database.
''' This class also has other properties that are used for linking and finding
''' data in the database. </remarks>
<SerializableAttribute(), FENRIZATableInfo("tblSentencingTemplate", "Stores sentencing templates by judge and statute.", FENRIZATableInfo.eClassType.DataTable, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSentencingTemplate", CollectionClassName:="cSentencingTemplates", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents")>
<System.ComponentModel.Description("Stores sentencing templates by judge and statute. - Individual Row Class for the tblSentencingTemplate Table")>
Public MustInherit Class cBaseSentencingTemplate

	Inherits FENRIZABaseClassItem 'Court version of the base class.

#Region "Private Variables, no getters or setters."

	''' <summary> Holds a reference to the global class instance </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary> Primary Key for tblSentencingTemplate </summary>
	Protected _SentencingTemplateID As Integer = 0
	''' <summary> User Code </summary>
	Protected _Code As String = String.Empty
	''' <summary> ID from tblParty of the judge to which this template relates. </summary>
	Protected _JudgeID As Integer = 0
	''' <summary> ID from tblStatute to which this template relates </summary>
	Protected _StatuteID As Integer = 0
	''' <summary> ID from tblSentencingPresentation to which this record is related. </summary>
	Protected _SentencingPresentationID As Integer = 0
	''' <summary> cSentencingInfo serialized into XML. </summary>
	Protected _Template As String = String.Empty
	''' <summary> Party ID that created this record. </summary>
	Protected _CreateByUserID As Integer = 0
	''' <summary> The date/time this record was created. </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	''' <summary> Party ID that last modified this record. </summary>
	Protected _ModifyByUserID As Integer = 0
	''' <summary> The last date/time this record was modified. </summary>
	Protected _ModifyDate As DateTime = DateTime.MinValue

#End Region

#Region "Constructors and Init() "

	''' <summary> Every object has a hook to the Global class.  It is used in code, not serialized </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' There is no private global after Dispose, or when none was given, so this falls
			' back to the shared instance rather than returning Nothing.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' Custom constructor for the object that accepts an already instantiated db and global objects
	''' </summary>
	''' <param name="pDB">A valid and open database object or nothing.</param>
	''' <param name="pGlobal">A valid global object or nothing.</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' The global is kept only when it is a distinct instance. Passing Nothing or the
		' shared instance leaves _GlobalClass Nothing, and GlobalClass then resolves to the
		' shared one.
		If Not pGlobal Is Nothing _
		AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' The database object is stored only when it is a distinct, non-Nothing instance.
		' Otherwise _DB_ keeps whatever MyBase.New left there.
		If Not pDB Is DataBaseShared _
		AndAlso Not pDB Is Nothing Then _DB_ = pDB

		' Runs after the overrides above are assigned, and both constructors end here, so Init
		' sees the same state whichever constructor was used.
		Init() 'call the local init function
	End Sub

	''' <summary> Empty constructor function </summary>
	Public Sub New()
		MyBase.New()
		'do not initiailze anything here
		' init global to nothing and the DB property will init to the GlobalsShared.DataBaseShared
		' object when it is queried for.

		Init() 'call the local init function
	End Sub

	''' <summary> Init the object </summary>
	''' <remarks> called from all constructors </remarks>
	Public Overrides Sub Init()
		MyBase.Init() 'initialize the base class that we are inheriting from

		' Set after MyBase.Init so this value wins over anything the base initialisation
		' assigns.
		_HasChildTable = False

	End Sub

	''' <summary>
	''' Returns the Parent Type Object Collection of this object, if available.
	''' </summary>
	<Bindable(False), ListBindable(False), _
	  Browsable(False), _
	  Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentSentencingTemplates() As cSentencingTemplates
		Get
			' CType lets a Nothing parent pass through as Nothing. A parent collection of any
			' other type throws InvalidCastException.
			Return CType(ParentCollection, cSentencingTemplates)
		End Get
	End Property

#End Region

#Region "Public Properties - Local hooks to the underlying data fields. "

	'NOTE: these next two regions are a mess.  this is a rare case to not use the property summary region
	'and the wording in them is really confusing...better off to just find the field below

	''' <summary> Maps to the ID column for the table this object refers to, if there is one.  I 
	'''		should be a 1 to 1 reference to a field with a "PK_" sql index on the table.  </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _SentencingTemplateID
		End Get
		Set(ByVal Value As Integer)
			' Writes the key field directly, so going through ID skips ValueChanged and
			' SentencingTemplateIDChanged. Use SentencingTemplateID when the change has to be
			' tracked.
			_SentencingTemplateID = Value
		End Set
	End Property

#Region "Field Property region - All the public properties go into this region. "

	''' <summary> Event fired when the value in the "SentencingTemplateID" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""SentencingTemplateID"" property changes.")> _
	Public Event SentencingTemplateIDChanged As EventHandler

	''' <summary> Event fired when the value in the "Code" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Code"" property changes.")> _
	Public Event CodeChanged As EventHandler

	''' <summary> Event fired when the value in the "JudgeID" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""JudgeID"" property changes.")> _
	Public Event JudgeIDChanged As EventHandler

	''' <summary> Event fired when the value in the "StatuteID" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""StatuteID"" property changes.")> _
	Public Event StatuteIDChanged As EventHandler

	''' <summary> Event fired when the value in the "SentencingPresentationID" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""SentencingPresentationID"" property changes.")> _
	Public Event SentencingPresentationIDChanged As EventHandler

	''' <summary> Event fired when the value in the "Template" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""Template"" property changes.")> _
	Public Event TemplateChanged As EventHandler

	''' <summary> Event fired when the value in the "CreateByUserID" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler

	''' <summary> Event fired when the value in the "CreateDate" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler

	''' <summary> Event fired when the value in the "ModifyByUserID" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler

	''' <summary> Event fired when the value in the "ModifyDate" property changes. </summary>
	<Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler

	''' <summary> Primary Key for tblSentencingTemplate </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for tblSentencingTemplate", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentencingTemplateID")> _
	<Category("Database Fields"), Description("Primary Key for tblSentencingTemplate")> _
	Public Overridable Property SentencingTemplateID() As Integer
		Get
			Return _SentencingTemplateID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the current value does nothing: no ValueChanged call and no event.
			If _SentencingTemplateID <> Value Then
				' Called before the field is overwritten, so the field still holds the old
				' value while ValueChanged runs. Keep this order in every setter.
				ValueChanged("SentencingTemplateID", _SentencingTemplateID, Value)
				_SentencingTemplateID = Value
				' _bSuppressDirty only silences the event. The field has already changed and
				' ValueChanged has already been called.
				If Not _bSuppressDirty Then RaiseEvent SentencingTemplateIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary> User Code </summary>
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User Code", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Code")> _
	<Category("Database Fields"), Description("User Code")> _
	Public Overridable Property Code() As String
		Get
			Return _Code
		End Get
		Set(ByVal Value As String)
			If _Code <> Value Then
				' The length check runs on the untrimmed value, so a 98-character code with
				' three trailing spaces (101 characters) throws even though the trimmed 98
				' would fit. A Nothing value is treated as an empty string by the comparison
				' above, so it is skipped when the stored code is empty; against a non-empty
				' code it reaches Value.Length and throws NullReferenceException.
				If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
				ValueChanged("Code", _Code, Value)
				' Only the trimmed text is stored, but ValueChanged above got the untrimmed
				' value. The comparison is against this trimmed copy, so setting "ABC " over
				' "ABC" counts as a change: ValueChanged runs, "ABC" is stored again and
				' CodeChanged is raised.
				_Code = Value.Trim
				If Not _bSuppressDirty Then RaiseEvent CodeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary> ID from tblParty of the judge to which this template relates. </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblParty of the judge to which this template relates.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JudgeID")> _
	<Category("Database Fields"), Description("ID from tblParty of the judge to which this template relates.")> _
	Public Overridable Property JudgeID() As Integer
		Get
			Return _JudgeID
		End Get
		Set(ByVal Value As Integer)
			If _JudgeID <> Value Then
				ValueChanged("JudgeID", _JudgeID, Value)
				_JudgeID = Value
				If Not _bSuppressDirty Then RaiseEvent JudgeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary> ID from tblStatute to which this template relates </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblStatute to which this template relates", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StatuteID")> _
	<Category("Database Fields"), Description("ID from tblStatute to which this template relates")> _
	Public Overridable Property StatuteID() As Integer
		Get
			Return _StatuteID
		End Get
		Set(ByVal Value As Integer)
			If _StatuteID <> Value Then
				ValueChanged("StatuteID", _StatuteID, Value)
				_StatuteID = Value
				If Not _bSuppressDirty Then RaiseEvent StatuteIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary> ID from tblSentencingPresentation to which this record is related. </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblSentencingPresentation to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentencingPresentationID")> _
	<Category("Database Fields"), Description("ID from tblSentencingPresentation to which this record is related.")> _
	Public Overridable Property SentencingPresentationID() As Integer
		Get
			Return _SentencingPresentationID
		End Get
		Set(ByVal Value As Integer)
			If _SentencingPresentationID <> Value Then
				ValueChanged("SentencingPresentationID", _SentencingPresentationID, Value)
				_SentencingPresentationID = Value
				If Not _bSuppressDirty Then RaiseEvent SentencingPresentationIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary> cSentencingInfo serialized into XML. </summary>
	<DBColumn(True, DbType.Xml, PrimaryKey:=False, Description:="cSentencingInfo serialized into XML.", _
	  MaxLength:=-1, DefaultValue:="", NativeType:="xml", OBTS:=False, ColumnName:="Template")> _
	<Category("Database Fields"), Description("cSentencingInfo serialized into XML.")> _
	Public Overridable Property Template() As String
		Get
			Return _Template
		End Get
		Set(ByVal Value As String)
			' Unlike Code, the XML is neither length-checked nor trimmed (MaxLength -1). It is
			' stored exactly as given, so whitespace-only differences count as a change.
			If _Template <> Value Then
				ValueChanged("Template", _Template, Value)
				_Template = Value
				If Not _bSuppressDirty Then RaiseEvent TemplateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary> Party ID that created this record. </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields"), Description("Party ID that created this record.")> _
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

	''' <summary> The date/time this record was created. </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields"), Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime inequality compares ticks only. A value that differs only in Kind
			' (Local against Utc) counts as no change, and no event is raised.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary> Party ID that last modified this record. </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields"), Description("Party ID that last modified this record.")> _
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

	''' <summary> The last date/time this record was modified. </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields"), Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			' Same tick-only comparison as CreateDate. Changing only the Kind leaves the old
			' value and raises nothing.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

#End Region

#End Region

#Region " Dispose(Boolean)"

	''' <summary> 
	''' Nulls out references on this object. If there are unsaved changes, the object will 
	''' change state to Deleted and all references are removed in the final save call.
	''' else if no changes, all references are nulled.
	''' </summary>
	'''<param name="disposing">Boolean flag indicating if this object should clean up all references</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		'NOTE: THERE ARE NO CUSTOM CLASSES TO EVERY CALL ADDREMOVETOCLEANLIST FOR! DO NOT BE FOOLED!

		'call the base class dispose sub
		MyBase.Dispose(disposing)

		'Set the global variable to Nothing.. do not Dispose it.
		_GlobalClass = Nothing

	End Sub

#End Region

End Class 'end of the class definition
