' Defines the data-access base classes for the tblOverride table. A collection class fills itself
' from SQL queries, each filtered on one indexed column, and an item class holds one row's columns
' as change-tracked properties. Each LoadBy method builds a parameterised SELECT with the NOLOCK
' hint, hands the command to the inherited Load, then disposes it. Each GetBy method instead looks
' up an already-held item through GetItemByFieldValue. Both classes are built the same way: a
' cGlobal or database passed in is kept only when it differs from the shared one, and Init runs
' last. Item setters skip unchanged values, report the old and new values to ValueChanged, then
' raise a per-field event unless dirty tracking is suppressed.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Math
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

#Region "Public MustInherit Class cBaseOverrides : FENRIZABaseClassCollection(Of cOverride)"
''' <summary>
''' Abstract collection of cOverride items; the attribute names cOverrides as the concrete
''' collection class, which is the type ParentOverrides on the item casts to.
''' </summary>
<FENRIZATableInfo("tblOverride", _
 "Maintains historical data on Supervisor overrides", _
 FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, _
 SingleClassName:="cOverride", _
 CollectionClassName:="cOverrides", HasGlobalPointer:=True, _
 IsAdminClass:=True, IsSettingsClass:=False, _
 ExcludeAudit:=True, ExcludeModify:=True)> _
<Serializable()> _
<Description("Collection of cOverride objects for tblOverride Table - Maintains historical data on Supervisor overrides")> _
Public MustInherit Class cBaseOverrides : Inherits FENRIZABaseClassCollection(Of cOverride)

	''' <summary>
	''' Stays Nothing unless a constructor received a cGlobal other than GlobalsShared; Nothing
	''' means GlobalClass keeps returning the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	''' <summary>
	''' The base constructor receives pDB first, then the local overrides are stored, and Init runs
	''' only after both are in place. Passing Nothing or GlobalsShared for pGlobal leaves
	''' _GlobalClass unset, so GlobalClass falls back to GlobalsShared.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' The database is copied into _DB_ only when it is neither Nothing nor DataBaseShared;
		' otherwise whatever the base constructor set up is left unchanged.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub
	''' <summary>
	''' With no arguments, _GlobalClass stays Nothing, so GlobalClass always resolves to
	''' GlobalsShared.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	<IndexInfoItem("PK_tblOverride", "", True, True, True, "tblOverride", "OverrideID")> _
	 <Category("IndexBasedLoadBy"), _
	  Description("Load a collection based on the PK_tblOverride index on the OverrideID column (PRIMARY KEY)")> _
	Public Overridable Function LoadByOverrideID(ByVal pOverrideID As Integer) As Integer
	  ' The column list and the table name come from inherited methods, and only the key value is
	  ' bound as a parameter. NOLOCK lets SQL Server read without waiting on row locks, so
	  ' uncommitted rows can be returned.
	  Dim SQLstr As String = "SELECT " + GetCSVListofDBFields() + " " + _
	  "FROM " + GetTableName + " WITH (NOLOCK) WHERE OverrideID = @OverrideID"
	  Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLstr)
	  cmd.Parameters.Add(_DB.Param("@OverrideID", pOverrideID))
	  ' The function returns whatever Load returns for this command, assigned through the function
	  ' name rather than a Return statement.
	  LoadByOverrideID = Load(cmd)
	  cmd.Dispose()
	End Function
	''' <summary>
	''' Follows the same query-and-load pattern as LoadByOverrideID, filtering on SourceTableID, so
	''' the result may hold several rows.
	''' </summary>
	<IndexInfoItem("IX_tblOverride_SourceTableID", "", False, False, False, "tblOverride", "SourceTableID")> _
	 <Category("IndexBasedLoadBy"), _
	  Description("Load a collection based on the IX_tblOverride_SourceTableID index on the SourceTableID column")> _
	Public Overridable Function LoadBySourceTableID(ByVal pSourceTableID As Integer) As Integer
	  Dim SQLstr As String = "SELECT " + GetCSVListofDBFields() + " " + _
	  "FROM " + GetTableName + " WITH (NOLOCK) WHERE SourceTableID = @SourceTableID"
	  Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLstr)
	  cmd.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
	  LoadBySourceTableID = Load(cmd)
	  cmd.Dispose()
	End Function
	''' <summary>
	''' Follows the same pattern, filtering on the supervisor's user ID, so one call can gather
	''' every override row that user made.
	''' </summary>
	<IndexInfoItem("IX_tblOverride_OverrideByUserID", "", False, False, False, "tblOverride", "OverrideByUserID")> _
	 <Category("IndexBasedLoadBy"), _
	  Description("Load a collection based on the IX_tblOverride_OverrideByUserID index on the OverrideByUserID column")> _
	Public Overridable Function LoadByOverrideByUserID(ByVal pOverrideByUserID As Integer) As Integer
	  Dim SQLstr As String = "SELECT " + GetCSVListofDBFields() + " " + _
	  "FROM " + GetTableName + " WITH (NOLOCK) WHERE OverrideByUserID = @OverrideByUserID"
	  Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLstr)
	  cmd.Parameters.Add(_DB.Param("@OverrideByUserID", pOverrideByUserID))
	  LoadByOverrideByUserID = Load(cmd)
	  cmd.Dispose()
	End Function
	''' <summary>
	''' Follows the same pattern, filtering on LoginHistoryID.
	''' </summary>
	<IndexInfoItem("IX_tblOverride_LoginHistoryID", "", False, False, False, "tblOverride", "LoginHistoryID")> _
	 <Category("IndexBasedLoadBy"), _
	  Description("Load a collection based on the IX_tblOverride_LoginHistoryID index on the LoginHistoryID column")> _
	Public Overridable Function LoadByLoginHistoryID(ByVal pLoginHistoryID As Integer) As Integer
	  Dim SQLstr As String = "SELECT " + GetCSVListofDBFields() + " " + _
	  "FROM " + GetTableName + " WITH (NOLOCK) WHERE LoginHistoryID = @LoginHistoryID"
	  Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLstr)
	  cmd.Parameters.Add(_DB.Param("@LoginHistoryID", pLoginHistoryID))
	  LoadByLoginHistoryID = Load(cmd)
	  cmd.Dispose()
	End Function

	<Category("IndexBasedGetBy"), _
	 Description("Get an object in this collection based on the PK_tblOverride index on the OverrideID column (PRIMARY KEY)")> _
	Public Overridable Function GetByOverrideID(ByVal pOverrideID As Integer) As cOverride
		' No command is built here. The lookup is delegated to GetItemByFieldValue with the column
		' name as a string, so that name must match the property name exactly.
		Return DirectCast(GetItemByFieldValue("OverrideID", pOverrideID), cOverride)
	End Function
	<Category("IndexBasedGetBy"), _
	 Description("Get an object in this collection based on the IX_tblOverride_SourceTableID index on the SourceTableID column")> _
	Public Overridable Function GetBySourceTableID(ByVal pSourceTableID As Integer) As cOverride
		' Returns a single cOverride even though SourceTableID is not the primary key. When
		' several held items share the value, GetItemByFieldValue decides which one comes back.
		Return DirectCast(GetItemByFieldValue("SourceTableID", pSourceTableID), cOverride)
	End Function
	<Category("IndexBasedGetBy"), _
	 Description("Get an object in this collection based on the IX_tblOverride_OverrideByUserID index on the OverrideByUserID column")> _
	Public Overridable Function GetByOverrideByUserID(ByVal pOverrideByUserID As Integer) As cOverride
		Return DirectCast(GetItemByFieldValue("OverrideByUserID", pOverrideByUserID), cOverride)
	End Function
	<Category("IndexBasedGetBy"), _
	 Description("Get an object in this collection based on the IX_tblOverride_LoginHistoryID index on the LoginHistoryID column")> _
	Public Overridable Function GetByLoginHistoryID(ByVal pLoginHistoryID As Integer) As cOverride
		Return DirectCast(GetItemByFieldValue("LoginHistoryID", pLoginHistoryID), cOverride)
	End Function

	''' <summary>
	''' The base disposal runs first, and the global reference is cleared afterwards, so GlobalClass
	''' falls back to GlobalsShared from then on.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class
#End Region

#Region "Public MustInherit Class cBaseOverride : FENRIZABaseClassItem"
''' <summary>
''' Abstract row class for one tblOverride record; each database column is exposed as an overridable
''' property that carries DBColumn metadata and its own change event.
''' </summary>
<FENRIZATableInfo("tblOverride", _
 "Maintains historical data on Supervisor overrides", _
 FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, _
 SingleClassName:="cOverride", _
 CollectionClassName:="cOverrides", HasGlobalPointer:=True, _
 IsAdminClass:=True, IsSettingsClass:=False, _
 ExcludeAudit:=True, ExcludeModify:=True), _
 Serializable(), Category("Foreign Parents"), _
 Description("Maintains historical data on Supervisor overrides - Individual Row Class for the tblOverride Table")> _
Public MustInherit Class cBaseOverride : Inherits FENRIZABaseClassItem

	''' <summary>
	''' Defaults: integers start at 0, strings at String.Empty, and CreateDate at DateTime.MinValue,
	''' until a value is assigned.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _OverrideID As Integer = 0
	Protected _SourceTableName As String = String.Empty
	Protected _SourceTableID As Integer = 0
	Protected _OverrideType As String = String.Empty
	Protected _OverrideReason As String = String.Empty
	Protected _OverrideByUserID As Integer = 0
	Protected _LoginHistoryID As Integer = 0
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As DateTime = DateTime.MinValue
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
	''' <summary>
	''' Calls the base Init first and then marks the row as having no child table, so the base setup
	''' cannot overwrite that flag.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False
	End Sub

	<Bindable(False), _
	 ListBindable(False), _
	 Browsable(False), _
	 Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentOverrides() As cOverrides
		Get
			' DirectCast passes Nothing through when there is no parent. It throws
			' InvalidCastException if the parent collection is some type other than cOverrides.
			Return DirectCast(ParentCollection, cOverrides)
		End Get
	End Property

	''' <summary>
	''' Shares _OverrideID with the OverrideID property, but writes the field directly, bypassing
	''' ValueChanged and OverrideIDChanged.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _OverrideID
		End Get
		Set(ByVal Value As Integer)
			_OverrideID = Value
		End Set
	End Property
	''' <summary>
	''' Each event fires only from its own property setter, after the field has been updated, and
	''' only while _bSuppressDirty is False.
	''' </summary>
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""OverrideID"" property changes.")> _
	Public Event OverrideIDChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""SourceTableName"" property changes.")> _
	Public Event SourceTableNameChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""SourceTableID"" property changes.")> _
	Public Event SourceTableIDChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""OverrideType"" property changes.")> _
	Public Event OverrideTypeChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""OverrideReason"" property changes.")> _
	Public Event OverrideReasonChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""OverrideByUserID"" property changes.")> _
	Public Event OverrideByUserIDChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""LoginHistoryID"" property changes.")> _
	Public Event LoginHistoryIDChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	<Category("Field Change Events"), _
	 Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler

	<DBColumn(False, DbType.Int32, _
	 PrimaryKey:=True, _
	 Description:="Primary Key ID for tblOverride", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="OverrideID"), _
	  Category("Database Fields"), _
	  Description("Primary Key ID for tblOverride")> _
	Public Overridable Property OverrideID() As Integer
		Get
			Return _OverrideID
		End Get
		Set(ByVal Value As Integer)
			' Assigning the current value returns early, so neither ValueChanged nor the event
			' runs.
			If _OverrideID = Value Then Exit Property
			' ValueChanged is called before the field is overwritten, so it still receives the old
			' value alongside the new one.
			ValueChanged("OverrideID", _OverrideID, Value)
			_OverrideID = Value
			' ValueChanged has already run whether or not dirty tracking is suppressed;
			' suppression withholds only the change event.
			If Not _bSuppressDirty Then
				RaiseEvent OverrideIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="Source Table Name for the Override", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SourceTableName"), _
	  Category("Database Fields"), _
	  Description("Source Table Name for the Override")> _
	Public Overridable Property SourceTableName() As String
		Get
			Return _SourceTableName
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty. Assigning Nothing while
			' the field is empty exits here; assigning Nothing otherwise reaches Value.Length and
			' throws a NullReferenceException.
			If _SourceTableName = Value Then Exit Property
			' The length is checked before trimming. A 48-character name with four trailing spaces
			' is 52 characters long and throws, even though the trimmed value would fit within 50.
			If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("SourceTableName", _SourceTableName, Value)
			' The stored value is trimmed, but the early-exit check compares against the untrimmed
			' input. Setting "abc " while "abc" is stored therefore passes the check, calls
			' ValueChanged, raises the event, and stores "abc" again.
			_SourceTableName = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent SourceTableNameChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="Source able ID for the override", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SourceTableID"), _
	  Category("Database Fields"), _
	  Description("Source able ID for the override")> _
	Public Overridable Property SourceTableID() As Integer
		Get
			Return _SourceTableID
		End Get
		Set(ByVal Value As Integer)
			If _SourceTableID = Value Then Exit Property
			ValueChanged("SourceTableID", _SourceTableID, Value)
			_SourceTableID = Value
			If Not _bSuppressDirty Then
				RaiseEvent SourceTableIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="Type type of Override, filled in by the App", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OverrideType"), _
	  Category("Database Fields"), _
	  Description("Type type of Override, filled in by the App")> _
	Public Overridable Property OverrideType() As String
		Get
			Return _OverrideType
		End Get
		Set(ByVal Value As String)
			If _OverrideType = Value Then Exit Property
			' Same order as SourceTableName, with a 500-character limit checked against the
			' untrimmed input.
			If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("OverrideType", _OverrideType, Value)
			_OverrideType = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent OverrideTypeChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.AnsiString, _
	 PrimaryKey:=False, _
	 Description:="Contains informaiton about why something was overridden, as entered by whomever added the override.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OverrideReason"), _
	  Category("Database Fields"), _
	  Description("Contains informaiton about why something was overridden, as entered by whomever added the override.")> _
	Public Overridable Property OverrideReason() As String
		Get
			Return _OverrideReason
		End Get
		Set(ByVal Value As String)
			' This setter has no length check, matching MaxLength:=-1 in its column attribute; the
			' value is still trimmed before it is stored.
			If _OverrideReason = Value Then Exit Property
			ValueChanged("OverrideReason", _OverrideReason, Value)
			_OverrideReason = Value.Trim
			If Not _bSuppressDirty Then
				RaiseEvent OverrideReasonChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="Party ID associated with the Supervisor who overrode this request", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="OverrideByUserID"), _
	  Category("Database Fields"), _
	  Description("Party ID associated with the Supervisor who overrode this request")> _
	Public Overridable Property OverrideByUserID() As Integer
		Get
			Return _OverrideByUserID
		End Get
		Set(ByVal Value As Integer)
			If _OverrideByUserID = Value Then Exit Property
			ValueChanged("OverrideByUserID", _OverrideByUserID, Value)
			_OverrideByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent OverrideByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="Link to the Login History ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="LoginHistoryID"), _
	  Category("Database Fields"), _
	  Description("Link to the Login History ID that created this record")> _
	Public Overridable Property LoginHistoryID() As Integer
		Get
			Return _LoginHistoryID
		End Get
		Set(ByVal Value As Integer)
			If _LoginHistoryID = Value Then Exit Property
			ValueChanged("LoginHistoryID", _LoginHistoryID, Value)
			_LoginHistoryID = Value
			If Not _bSuppressDirty Then
				RaiseEvent LoginHistoryIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	''' <summary>
	''' Separate from OverrideByUserID. This holds the user recorded as creating the row, while that
	''' property holds the supervisor who performed the override.
	''' </summary>
	<DBColumn(True, DbType.Int32, _
	 PrimaryKey:=False, _
	 Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
	  Category("Database Fields"), _
	  Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			If _CreateByUserID = Value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, Value)
			_CreateByUserID = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	<DBColumn(True, DbType.DateTime, _
	 PrimaryKey:=False, _
	 Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
	  Category("Database Fields"), _
	  Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			' DateTime equality compares ticks only, so two values that differ only in Kind count
			' as unchanged and exit here.
			If _CreateDate = Value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, Value)
			_CreateDate = Value
			If Not _bSuppressDirty Then
				RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' As in the collection, the base disposal runs before the global reference is dropped.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
End Class
#End Region
