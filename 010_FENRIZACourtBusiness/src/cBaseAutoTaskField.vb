' Represents one row of tblAutoTaskField, which links a court type, case type, watched table and
' field, a string of conditions and a task type with an add mode. Each column lives in a protected
' field and is exposed through a property whose DBColumn attribute carries its type, length and
' column name. Every setter follows the same order: skip an unchanged value, report the old and
' new value through ValueChanged, store it, then raise that column's changed event unless
' _bSuppressDirty is set. The constructor keeps a global or database context only when it differs
' from the shared one, and GlobalClass falls back to CourtDataLayer.GlobalsShared when none is
' kept.
#If TARGET_DB = "INFORMIX" Then
Imports IBM.Data.Informix
#End If


Imports FENRIZA.SharedRemoting
Imports System.Data
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports System.ComponentModel
Imports ElvaRo.ExtensionMethods
Imports ElvaRo

''' <summary>
''' The table-info attribute names cAutoTaskField as the item class and cAutoTaskFields as the
''' collection class; ParentAutoTaskFields casts to that collection type. The class is MustInherit,
''' so only a derived class can be created.
''' </summary>
<Serializable(), FENRIZATableInfo("tblAutoTaskField", "Contains information related to auto generating tasks.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Item, SingleClassName:="cAutoTaskField", CollectionClassName:="cAutoTaskFields", IsAdminClass:=True, HasGlobalPointer:=True), CategoryAttribute("Foreign Parents"), DescriptionAttribute("Contains information related to auto generating tasks. - Individual Row Class for the tblAutoTaskField Table")> _
Public MustInherit Class cBaseAutoTaskField
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Foreign Globals "



#End Region

#Region " Class Constructors "

	''' <summary>
	''' MyBase.New(pDB) runs first, then Init last, so _HasChildTable is set after the base class is
	''' built. A pGlobal that is Nothing or is the shared instance is not stored; GlobalClass then
	''' returns CourtDataLayer.GlobalsShared. _DB_ is assigned only for a non-null pDB that is not
	''' the shared database.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
			Me._GlobalClass = pGlobal
		End If
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub

	''' <summary>
	''' No global or database is stored here, so GlobalClass returns the shared instance until
	''' something sets _GlobalClass.
	''' </summary>
	Public Sub New()
		Init()
	End Sub


	''' <summary>
	''' MyBase.Init runs before _HasChildTable is set, so the False written here is the value left
	''' in place for this class.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()

		_HasChildTable = False
	End Sub
#End Region

#Region " Protected Variables "

   ''' <summary>
   ''' Nothing means "use the shared globals"; the constructor leaves it unset for the shared
   ''' instance and Dispose sets it back to Nothing.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Backs both the ID and AutoTaskFieldID properties; 0 is the value before a row is loaded or
   ''' assigned.
   ''' </summary>
   Protected _AutoTaskFieldID As Integer = 0
   Protected _CourtTypeID As Integer = 0
   Protected _CaseTypeID As Integer = 0
   Protected _FieldTableName As String = String.Empty
   Protected _FieldName As String = String.Empty
   Protected _ConditionalCompares As String = String.Empty
   Protected _TaskTypeID As Integer = 0
   ''' <summary>
   ''' Int16 matches the smallint column declared on AddType.
   ''' </summary>
   Protected _AddType As Int16 = 0
   Protected _CreateByUserID As Integer = 0
   ''' <summary>
   ''' DateTime.MinValue stands for a date that has not been set; CreateDate and ModifyDate start
   ''' from it.
   ''' </summary>
   Protected _CreateDate As DateTime = DateTime.MinValue
   Protected _ModifyByUserID As Integer = 0
   Protected _ModifyDate As DateTime = DateTime.MinValue

#End Region

#Region " Properties "

	''' <summary>
	''' MyBase.ParentCollection is returned as Nothing when there is no parent. A parent collection
	''' of any type other than cAutoTaskFields makes DirectCast throw InvalidCastException.
	''' </summary>
	<Bindable(False), ListBindable(False), Browsable(False), DescriptionAttribute("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentAutoTaskFields() As cAutoTaskFields
		Get
			Return DirectCast(MyBase.ParentCollection, cAutoTaskFields)
		End Get
	End Property


	''' <summary>
	''' Shares _AutoTaskFieldID with AutoTaskFieldID, but this setter skips ValueChanged and the
	''' AutoTaskFieldIDChanged event. A key written through ID is therefore neither recorded as a
	''' change nor announced.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return Me._AutoTaskFieldID
		End Get
		Set(ByVal Value As Integer)
			Me._AutoTaskFieldID = Value
		End Set
	End Property

#End Region

#Region " Field Change Events "

	''' <summary>
	''' Each event passes EventArgs.Empty, so handlers must read the property to get the new value.
	''' The setters raise an event only when the value really changed and _bSuppressDirty is False.
	''' </summary>
	<DescriptionAttribute("Event fired when the value in the ""AutoTaskFieldID"" property changes."), CategoryAttribute("Field Change Events")> Public Event AutoTaskFieldIDChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""CourtTypeID"" property changes."), CategoryAttribute("Field Change Events")> Public Event CourtTypeIDChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""CaseTypeID"" property changes."), CategoryAttribute("Field Change Events")> Public Event CaseTypeIDChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""FieldTableName"" property changes."), CategoryAttribute("Field Change Events")> Public Event FieldTableNameChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""FieldName"" property changes."), CategoryAttribute("Field Change Events")> Public Event FieldNameChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""ConditionalCompares"" property changes."), CategoryAttribute("Field Change Events")> Public Event ConditionalComparesChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""TaskTypeID"" property changes."), CategoryAttribute("Field Change Events")> Public Event TaskTypeIDChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""AddType"" property changes."), CategoryAttribute("Field Change Events")> Public Event AddTypeChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes."), CategoryAttribute("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes."), CategoryAttribute("Field Change Events")> Public Event CreateDateChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes."), CategoryAttribute("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
	<DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes."), CategoryAttribute("Field Change Events")> Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Database Fields "

	''' <summary>
	''' The primary key uses the same setter pattern as the other columns, unlike ID.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AutoTaskFieldID"), Category("Database Fields"), DescriptionAttribute("Primary Key")> Public Overridable Property AutoTaskFieldID() As Integer
		Get
			Return Me._AutoTaskFieldID
		End Get
		Set(ByVal Value As Integer)
			' An equal value leaves the property at once: no ValueChanged call and no event.
			If Me._AutoTaskFieldID = Value Then Exit Property
			' Called before the field is overwritten, so ValueChanged still receives the old value
			' next to the new one.
			ValueChanged("AutoTaskFieldID", Me._AutoTaskFieldID, Value)
			Me._AutoTaskFieldID = Value
			' Raised after the store, so handlers that read the property see the new value.
			If Not _bSuppressDirty Then RaiseEvent AutoTaskFieldIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), Category("Database Fields"), DescriptionAttribute("CourtTypeID for which this record is applicable.")> Public Overridable Property CourtTypeID() As Integer
		Get
			Return Me._CourtTypeID
		End Get
		Set(ByVal Value As Integer)
			If Me._CourtTypeID = Value Then Exit Property
			ValueChanged("CourtTypeID", Me._CourtTypeID, Value)
			Me._CourtTypeID = Value
			If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseTypeID for which this record is applicable.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeID"), Category("Database Fields"), DescriptionAttribute("CaseTypeID for which this record is applicable.")> Public Overridable Property CaseTypeID() As Integer
		Get
			Return Me._CaseTypeID
		End Get
		Set(ByVal Value As Integer)
			If Me._CaseTypeID = Value Then Exit Property
			ValueChanged("CaseTypeID", Me._CaseTypeID, Value)
			Me._CaseTypeID = Value
			If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Database Table Name that the Auto Tasking system should watch, set FieldName also", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldTableName"), Category("Database Fields"), DescriptionAttribute("Database Table Name that the Auto Tasking system should watch, set FieldName also")> Public Overridable Property FieldTableName() As String
		Get
			Return Me._FieldTableName
		End Get
		Set(ByVal Value As String)
			' The comparison and length check use the untrimmed Value, but the stored value is
			' trimmed. With "abc" stored, setting "abc " is not equal, so ValueChanged and the
			' event run even though "abc" is stored again. A Nothing value equals a stored empty
			' string and exits here. Against a non-empty stored value it reaches Value.Length,
			' which throws NullReferenceException.
			If Me._FieldTableName = Value Then Exit Property
			' The limit of 50 matches MaxLength in the attribute and is checked before trimming. A
			' 48-character name with three trailing spaces (51 characters) throws even though it
			' would store as 48. The exception receives the value, the limit, the table name and
			' the setter's method name (set_FieldTableName).
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
			ValueChanged("FieldTableName", Me._FieldTableName, Value)
			Me._FieldTableName = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent FieldTableNameChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Field name to monitor for AutoTasking, set along with FieldTableName", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldName"), Category("Database Fields"), DescriptionAttribute("Field name to monitor for AutoTasking, set along with FieldTableName")> Public Overridable Property FieldName() As String
		Get
			Return Me._FieldName
		End Get
		Set(ByVal Value As String)
			If Me._FieldName = Value Then Exit Property
			' Same check as FieldTableName with the 500-character limit from the attribute, also
			' applied before trimming.
			If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
			ValueChanged("FieldName", Me._FieldName, Value)
			Me._FieldName = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent FieldNameChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the autotask object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ConditionalCompares"), Category("Database Fields"), DescriptionAttribute("] delimited string of compares that need to return true in order for the autodocket to be created. A Compare is a | delimited string of FieldName|FieldType|FieldCompareType|CompareValue." & vbCrLf & "FieldName is the fieldname on the autotask object OR ParentCase.FieldName.  FieldType is integer, string, decimal, datetime, date, boolean.  FieldCompareType is <, <=, >, >= , =, <>.  FieldValue is a value...Globals can be used  for the FieldValue in the following manner...Global.CollectionName(ID).FieldName where ID is an integer.  You can substitute ParentCase.FieldName or Item.FieldName for the ID. You may join your compares with logic Conjunctions (AND or OR) and group your clauses with ().")> Public Overridable Property ConditionalCompares() As String
		Get
			Return Me._ConditionalCompares
		End Get
		Set(ByVal Value As String)
			' MaxLength is -1 for this column, so there is no length check. As with the other
			' strings, the equality test uses the untrimmed value.
			If Me._ConditionalCompares = Value Then Exit Property
			ValueChanged("ConditionalCompares", Me._ConditionalCompares, Value)
			' Only outer whitespace is removed. The ] and | separators inside the string are
			' stored unchanged for whatever code parses them.
			Me._ConditionalCompares = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent ConditionalComparesChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblTaskType to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TaskTypeID"), Category("Database Fields"), DescriptionAttribute("ID from tblTaskType to which this record is related.")> Public Overridable Property TaskTypeID() As Integer
		Get
			Return Me._TaskTypeID
		End Get
		Set(ByVal Value As Integer)
			If Me._TaskTypeID = Value Then Exit Property
			ValueChanged("TaskTypeID", Me._TaskTypeID, Value)
			Me._TaskTypeID = Value
			If Not _bSuppressDirty Then RaiseEvent TaskTypeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="AddType"), Category("Database Fields"), DescriptionAttribute("Enumeration 0 = AlwaysAdd; 1 = AddIfNoIncompleteRecordExists; 2 = AddIfNotExists")> Public Overridable Property AddType() As Int16
		Get
			Return Me._AddType
		End Get
		Set(ByVal Value As Int16)
			' Any Int16 is accepted here; nothing in this setter limits the value to the three
			' codes listed in the description.
			If Me._AddType = Value Then Exit Property
			ValueChanged("AddType", Me._AddType, Value)
			Me._AddType = Value
			If Not _bSuppressDirty Then RaiseEvent AddTypeChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), DescriptionAttribute("Party ID that created this record")> Public Overridable Property CreateByUserID() As Integer
		Get
			Return Me._CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If Me._CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", Me._CreateByUserID, Value)
			Me._CreateByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), DescriptionAttribute("The date/time this record was created.")> Public Overridable Property CreateDate() As DateTime
		Get
			Return Me._CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime equality compares ticks exactly, so two times that differ by a fraction of
			' a second count as a change.
			If Me._CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", Me._CreateDate, Value)
			Me._CreateDate = Value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), DescriptionAttribute("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
		Get
			Return Me._ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If Me._ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", Me._ModifyByUserID, Value)
			Me._ModifyByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), DescriptionAttribute("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As DateTime
		Get
			Return Me._ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			' Same exact-tick comparison as CreateDate. Setting the value through this property
			' does not touch CreateDate or any user ID.
			If Me._ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", Me._ModifyDate, Value)
			Me._ModifyDate = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

#End Region

#Region " Exists Functions "

#End Region

#Region " Methods "
	''' <summary>
	''' The base class is disposed first, then the stored globals reference is dropped. After this,
	''' GlobalClass returns CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

	''' <summary>
	''' Returns the context given to the constructor when one was kept; otherwise it returns the
	''' shared globals, so callers never need to test for Nothing themselves.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return Me._GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
       End If
     End Get
   End Property

#End Region

#Region " Interfaces "

#End Region

 End Class
