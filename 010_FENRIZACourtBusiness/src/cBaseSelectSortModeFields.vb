' Maps rows of tblSelectSortModeField to two abstract base classes: a collection of
' cSelectSortModeField items and a single-row item. The collection builds a parameterised key
' query and passes it to the inherited Load. It finds loaded items by column value and holds a
' parent link that is set from outside. Each item keeps its column values in protected fields.
' Every setter ignores an unchanged value, checks the length of string columns, passes the old and
' new values to ValueChanged, stores the value and raises a change event unless _bSuppressDirty is
' set. Both classes keep their own global and database references only when these differ from the
' shared ones, and both constructors call Init only after setting them.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' Collection of cSelectSortModeField objects for tblSelectSortModeField Table - holds the fields to select/sort when using a cSelectSortMode.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblSelectSortModeField", "holds the fields to select/sort when using a cSelectSortMode.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSelectSortModeField", CollectionClassName:="cSelectSortModeFields", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cSelectSortModeField objects for tblSelectSortModeField Table - holds the fields to select/sort when using a cSelectSortMode.")> _
Public MustInherit Class cBaseSelectSortModeFields
	Inherits FENRIZABaseClassCollection(Of cSelectSortModeField)

	''' <summary>
	''' Stays Nothing when the constructor got Nothing or the shared global object, so GlobalClass
	''' then falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Backing field for ParentSelectSortMode; nothing in this class loads it, and Dispose clears
	''' it.
	''' </summary>
	Protected _FKP_SelectSortMode As cSelectSortMode = Nothing

	''' <summary>
	''' Return the global object that this object is using.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The fallback means callers always get a global object, including after the
			' parameterless constructor.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
		End Get
	End Property
	''' <summary>
	''' Creates a <see cref="cSelectSortModeFields">cSelectSortModeFields</see> object.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Only a distinct, non-null global object is stored, so in the usual case the field stays
		' Nothing and GlobalClass follows whatever GlobalsShared currently is.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' A null database or the shared database leaves _DB_ as the base constructor left it; only
		' a distinct instance replaces it.
		If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last so that it, and any override of it, sees the global and database
		' references already set.
		Init()
	End Sub
	''' <summary>
	''' Creates a <see cref="cSelectSortModeFields">cSelectSortModeFields</see> object using the shared database and global objects.
	''' </summary>
	Public Sub New()
		' No global or database is stored here, so this instance works through GlobalsShared and
		' whatever database the base class defaults to.
		Init()
	End Sub


	''' <summary>
	''' Loads the collection by the primary key of tblSelectSortModeField.
	''' </summary>
	''' <returns>Number of Items Loaded</returns>
	''' <remarks>Load a collection based on the PK_tblSelectModeField index on the SelectSortModeFieldID column (PRIMARY KEY)</remarks>
	<Description("Load a collection based on the PK_tblSelectModeField index on the SelectSortModeFieldID column (PRIMARY KEY)"), Category("IndexBasedLoadBy"), _
	 IndexInfoItem("PK_tblSelectModeField", "", True, True, True, "tblSelectSortModeField", "SelectSortModeFieldID")> _
	Public Overridable Function LoadBySelectSortModeFieldID(ByVal pSelectSortModeFieldID As Integer) As Integer

		' The column list and table name come from the base class, so the SELECT matches the
		' mapped columns. WITH (NOLOCK) is a SQL Server hint that reads without shared locks, so
		' uncommitted rows may be returned. The key is passed as a parameter and not concatenated
		' into the text.
		Dim QRY As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
				 "WHERE SelectSortModeFieldID = @SelectSortModeFieldID"

		Dim cmd As Common.DbCommand = _DB.GetCommand(QRY)

		' The parameter name must match the @SelectSortModeFieldID placeholder in QRY exactly, or
		' the query fails at execution.
		cmd.Parameters.Add(_DB.Param("@SelectSortModeFieldID", pSelectSortModeFieldID))

		Try
			' Assigning to the function name sets its return value, the number of items loaded.
			' Because the filter is the primary key, the result should be 0 or 1.
			LoadBySelectSortModeFieldID = Load(cmd)
		Finally
			' The command is disposed once Load returns or throws.
			cmd.Dispose()
		End Try

	End Function
	''' <summary>
	''' Gets an item of this collection by the primary key of tblSelectSortModeField.
	''' </summary>
	''' <returns><see cref="cSelectSortModeField">cSelectSortModeField</see> object from collection</returns>
	''' <remarks>Get an object in this collection based on the PK_tblSelectModeField index on the SelectSortModeFieldID column (PRIMARY KEY)</remarks>
	<Description("Get an object in this collection based on the PK_tblSelectModeField index on the SelectSortModeFieldID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySelectSortModeFieldID(ByVal pSelectSortModeFieldID As Integer) As cSelectSortModeField
		' This searches only items already in memory, by column name; it runs no query. Call a
		' LoadBy method first or it finds nothing loaded.
		Return GetItemByFieldValue("SelectSortModeFieldID", pSelectSortModeFieldID)
	End Function


	''' <summary>
	''' The getter does no loading and only returns the stored reference, so it is Nothing unless
	''' whoever loaded this collection as a child assigned it.
	''' </summary>
	<ComponentModel.Description("Returns a Single cSelectSortMode Item from tblSelectSortMode (Holds the select and sort modes for In Court Processing) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblSelectSortModeField", "SelectSortModeID", "tblSelectSortModeField", "SelectSortModeID", ParentLink:=True, CascadeSave:=True), _
	  ComponentModel.Browsable(False), ComponentModel.ListBindable(False), ComponentModel.Bindable(False), Category("ForeignKeyParent")> _
 Public Overridable Property ParentSelectSortMode() As cSelectSortMode
		Get
			Return _FKP_SelectSortMode
		End Get
		Set(ByVal value As cSelectSortMode)
			_FKP_SelectSortMode = value
		End Set
	End Property
	''' <summary>
	''' The base disposal runs first, then the parent and global references are dropped so this
	''' collection no longer keeps those objects alive.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_SelectSortMode = Nothing
		_GlobalClass = Nothing
	End Sub

End Class

''' <summary>
''' Individual Row Class for the tblSelectSortModeField Table
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblSelectSortModeField", "holds the fields to select/sort when using a cSelectSortMode.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSelectSortModeField", CollectionClassName:="cSelectSortModeFields", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Description("holds the fields to select/sort when using a cSelectSortMode. - Individual Row Class for the tblSelectSortModeField Table"), ComponentModel.Category("Foreign Parents")> _
 Public MustInherit Class cBaseSelectSortModeField
	Inherits FENRIZABaseClassItem

	''' <summary>
	''' Same rule as in the collection: set only for a distinct, non-null global object, otherwise
	''' GlobalClass returns GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Return the global object that this object is using.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
		End Get
	End Property

	''' <summary>
	''' Mirrors the collection constructor: the base gets the database first, then distinct global
	''' and database references are stored, then Init runs.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub

	''' <summary>
	''' Sets no global or database, so the item relies on GlobalsShared and the base default
	''' database.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	''' <summary>
	''' The base Init runs first, so the flag set below overrides any value it assigned.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()

		' Marks this row type as having no child table.
		_HasChildTable = False
	End Sub

	<ComponentModel.Browsable(False), ComponentModel.ListBindable(False), ComponentModel.Bindable(False)> _
	<ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentSelectSortModeFields() As cSelectSortModeFields
		Get
			' Returns the collection that holds this item, if there is one; for a stand-alone item
			' this depends on what ParentCollection returns.
			Return ParentCollection
		End Get
	End Property
#Region "Primary Key Property Controls"
	''' <summary>
	''' Shares its backing field with SelectSortModeFieldID, but this setter skips the equality
	''' check, ValueChanged and the change event. Assigning ID therefore changes the key without
	''' going through change tracking.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _SelectSortModeFieldID
		End Get
		Set(ByVal Value As Integer)
			_SelectSortModeFieldID = Value
		End Set
	End Property


	''' <summary>
	''' Backing field for both ID and SelectSortModeFieldID; 0 until a key is assigned or loaded.
	''' </summary>
	Protected _SelectSortModeFieldID As Integer = 0

#End Region
	''' <summary>
	''' Event fired when the value in the "SelectSortModeFieldID" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""SelectSortModeFieldID"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event SelectSortModeFieldIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "SelectSortModeID" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""SelectSortModeID"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event SelectSortModeIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "MatchType" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""MatchType"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event MatchTypeChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ValueText" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""ValueText"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event ValueTextChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "PropertyName" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""PropertyName"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event PropertyNameChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "Sequence" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""Sequence"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event SequenceChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event CreateByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event CreateDateChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event ModifyByUserIDChanged As EventHandler

	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	<ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), ComponentModel.Category("Field Change Events")> _
 Public Event ModifyDateChanged As EventHandler

	<DBColumn(False, DbType.Int32, PrimaryKey:=True, NativeType:="int", Description:="Primary Key for tblSelectSortModeField", DefaultValue:="", MaxLength:=4, OBTS:=False, ColumnName:="SelectSortModeFieldID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Primary Key for tblSelectSortModeField")> _
	 Public Overridable Property SelectSortModeFieldID() As Integer
		Get
			Return _SelectSortModeFieldID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the current value exits at once, so no ValueChanged call and no event
			' happen.
			If _SelectSortModeFieldID = Value Then Exit Property
			' ValueChanged gets the old value because it runs before the field is overwritten.
			ValueChanged("SelectSortModeFieldID", _SelectSortModeFieldID, Value)
			_SelectSortModeFieldID = Value
			' _bSuppressDirty suppresses only the event; ValueChanged has already run by this
			' point.
			If Not _bSuppressDirty Then RaiseEvent SelectSortModeFieldIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", Description:="ID from tblSelectSortMode to which this record is related.", DefaultValue:="", MaxLength:=4, OBTS:=False, ColumnName:="SelectSortModeID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("ID from tblSelectSortMode to which this record is related.")> _
	 Public Overridable Property SelectSortModeID() As Integer
		Get
			Return _SelectSortModeID
		End Get
		Set(ByVal Value As Integer)
			If _SelectSortModeID = Value Then Exit Property
			ValueChanged("SelectSortModeID", _SelectSortModeID, Value)
			_SelectSortModeID = Value
			If Not _bSuppressDirty Then RaiseEvent SelectSortModeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", Description:="How to match the property.  'MATCH' means that the next object's property value will be used to determine matches.  ""VALUE"" means that the text in the Value field will be used to determine matches.", DefaultValue:="", MaxLength:=50, OBTS:=False, ColumnName:="MatchType"), ComponentModel.Category("Database Fields"), ComponentModel.Description("How to match the property.  'MATCH' means that the next object's property value will be used to determine matches.  ""VALUE"" means that the text in the Value field will be used to determine matches.")> _
	 Public Overridable Property MatchType() As String
		Get
			Return _MatchType
		End Get
		Set(ByVal Value As String)
			' The comparison uses the untrimmed value. If the field holds "ABC" and "ABC " is
			' assigned, the check fails, ValueChanged runs, "ABC" is stored again and the event
			' fires. VB string equality treats Nothing as "", so assigning Nothing to an empty
			' field exits here.
			If _MatchType = Value Then Exit Property
			' Length is checked before trimming: 48 characters plus 3 trailing spaces is 51 and
			' throws, although the trimmed value would fit. A Nothing value that gets past the
			' equality check fails here on .Length.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
			ValueChanged("MatchType", _MatchType, Value)
			' The stored value is trimmed, while ValueChanged got the untrimmed value.
			_MatchType = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent MatchTypeChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", Description:="If match type = 'Value', then the value to match will be stored here.", DefaultValue:="", MaxLength:=50, OBTS:=False, ColumnName:="ValueText"), ComponentModel.Category("Database Fields"), ComponentModel.Description("If match type = 'Value', then the value to match will be stored here.")> _
	 Public Overridable Property ValueText() As String
		Get
			Return _ValueText
		End Get
		Set(ByVal Value As String)
			' Same flow as MatchType: untrimmed comparison, length check against 50 before
			' trimming, then the trimmed value is stored.
			If _ValueText = Value Then Exit Property
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
			ValueChanged("ValueText", _ValueText, Value)
			_ValueText = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent ValueTextChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, NativeType:="varchar", Description:="The property to sort by.", DefaultValue:="", MaxLength:=100, OBTS:=False, ColumnName:="PropertyName"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The property to sort by.")> _
	 Public Overridable Property PropertyName() As String
		Get
			Return _PropertyName
		End Get
		Set(ByVal Value As String)
			If _PropertyName = Value Then Exit Property
			' The limit here is 100 characters, matching the MaxLength in the DBColumn attribute;
			' it is still checked before trimming.
			If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
			ValueChanged("PropertyName", _PropertyName, Value)
			_PropertyName = Value.Trim
			If Not _bSuppressDirty Then RaiseEvent PropertyNameChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", Description:="The priority of the sort.", DefaultValue:="", MaxLength:=4, OBTS:=False, ColumnName:="Sequence"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The priority of the sort.")> _
	 Public Overridable Property Sequence() As Integer
		Get
			Return _Sequence
		End Get
		Set(ByVal Value As Integer)
			' Sequence is an integer with no range check, so any value, including 0 or a negative
			' one, is accepted.
			If _Sequence = Value Then Exit Property
			ValueChanged("Sequence", _Sequence, Value)
			_Sequence = Value
			If Not _bSuppressDirty Then RaiseEvent SequenceChanged(Me, EventArgs.Empty)
		End Set
	End Property
	''' <summary>
	''' The database default ((0)) applies only on the database side; in this object the field
	''' starts at 0 through its initialiser.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", Description:="Party ID that created this record.", DefaultValue:="((0))", MaxLength:=4, OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that created this record.")> _
	 Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	''' <summary>
	''' The database default getdate() is not applied here; a new object holds DateTime.MinValue
	''' until a value is loaded or set.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", Description:="The date/time this record was created.", DefaultValue:="(getdate())", MaxLength:=8, OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The date/time this record was created.")> _
	 Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime equality compares ticks, so a value that differs only by a fraction of a
			' second still counts as a change.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, NativeType:="int", Description:="Party ID that last modified this record.", DefaultValue:="((0))", MaxLength:=4, OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("Party ID that last modified this record.")> _
	 Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			If _ModifyByUserID = Value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
			_ModifyByUserID = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, NativeType:="datetime", Description:="The last date/time this record was modified.", DefaultValue:="(getdate())", MaxLength:=8, OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The last date/time this record was modified.")> _
	 Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate = Value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, Value)
			_ModifyDate = Value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Backing fields for the mapped columns; setters write them after ValueChanged, and their
	''' initialisers define the state of a new, unloaded row.
	''' </summary>
	Protected _SelectSortModeID As Integer = 0
	''' <summary>
	''' String fields start as String.Empty, not Nothing, so the equality checks and .Length calls
	''' in the setters work on a new object.
	''' </summary>
	Protected _MatchType As String = String.Empty
	Protected _ValueText As String = String.Empty
	Protected _PropertyName As String = String.Empty
	Protected _Sequence As Integer = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' DateTime.MinValue marks a date that has not been loaded or set.
	''' </summary>
	Protected _CreateDate As DateTime = System.DateTime.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As DateTime = System.DateTime.MinValue

	''' <summary>
	''' Only the global reference is cleared here, after the base disposal; the item holds no parent
	''' field of its own.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
