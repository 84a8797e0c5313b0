' Defines two abstract bases for tblAppealCase rows, which link appeals to the cases they appeal:
' a collection class and a class for a single row. The collection loads rows by a parameterized
' SELECT on AppealCaseID, AppealID or CaseID, and finds items it already holds by field value. The
' row class holds each column as a property that reports old and new values through ValueChanged
' and then raises its own change event. Both classes keep a per-instance global object and
' database only when given ones other than the CourtDataLayer shared instances, and otherwise fall
' back to the shared global.
Imports FENRIZA.Court.Business.cAppeal
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Business.cCase

'	Stores the link from appeals to cases appealed.
<Serializable()> _
<FENRIZATableInfo("tblAppealCase", _
 "(tblAppealCase table has no MS_Description Extended Property)", _
 FENRIZATableInfo.eClassType.Table, _
 FENRIZATableInfo.eCollectionOrItem.Collection, _
 SingleClassName:="cAppealCase", _
 CollectionClassName:="cAppealCases", _
 ExcludeAudit:=False, _
 ExcludeModify:=False, _
 IsSettingsClass:=False, _
 HasGlobalPointer:=True, _
 IsAdminClass:=False)> _
<Description("Collection of cAppealCase objects for tblAppealCase Table - (tblAppealCase table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseAppealCases : Inherits SharedRemoting.FENRIZABaseClassCollection(Of cAppealCase)
	''' <summary>
	''' Stays Nothing unless the constructor got a non-shared global, so GlobalClass can fall back
	''' to the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' Resolved on each read, so a collection left on the shared global sees whatever
			' CourtDataLayer.GlobalsShared holds at that moment.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
	''' <summary>
	''' The base receives pDB first, then the overrides are stored, and Init runs last so it sees
	''' them; passing GlobalsShared or Nothing for pGlobal both leave _GlobalClass as Nothing.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		' Is and = share precedence and evaluate left to right, so the second test reads (pDB Is
		' Nothing) = False, meaning _DB_ is set only for a non-null database other than the shared
		' one.
		If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (pDB Is Nothing = False) Then
			_DB_ = pDB
		End If
		Init()
	End Sub
	''' <summary>
	''' Stores no global or database, so GlobalClass returns the shared global.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

	<IndexInfoItem("PK_tblAppealCase", "", True, True, True, "tblAppealCase", "AppealCaseID")> _
	<Description("Load a collection based on the PK_tblAppealCase index on the AppealCaseID column (PRIMARY KEY)")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByAppealCaseID(ByVal pAppealCaseID As Int32) As Integer
		' Column list and table name come from the base class; the key goes in as a parameter, not
		' into the text, and WITH (NOLOCK) lets SQL Server read without taking shared locks, so
		' uncommitted rows may be returned.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) " & "WHERE AppealCaseID = @AppealCaseID"
		Dim cm As Common.DbCommand = _DB.GetCommand(sSQL)
		cm.Parameters.Add(_DB.Param("@AppealCaseID", pAppealCaseID))
		Dim ret As Integer
		Try
			' The Finally disposes the command even when Load throws; whatever Load returns is
			' handed back unchanged.
			ret = Load(cm)
		Finally
			cm.Dispose()
		End Try
		Return ret
	End Function

	<IndexInfoItem("IX_tblAppealCase_AppealID", "", False, False, False, "tblAppealCase", "AppealID")> _
	<Description("Load a collection based on the IX_tblAppealCase_AppealID index on the AppealID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByAppealID(ByVal pAppealID As Int32) As Integer
		' AppealID is not unique, so this can load several rows, for example every case linked to
		' one appeal.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) " & "WHERE AppealID = @AppealID"
		Dim cm As Common.DbCommand = _DB.GetCommand(sSQL)
		cm.Parameters.Add(_DB.Param("@AppealID", pAppealID))
		Dim ret As Integer
		Try
			' The command is disposed in the Finally as in LoadByAppealCaseID.
			ret = Load(cm)
		Finally
			cm.Dispose()
		End Try
		Return ret
	End Function

	<IndexInfoItem("IX_tblAppealCase_CaseID", "", False, False, False, "tblAppealCase", "CaseID")> _
	<Description("Load a collection based on the IX_tblAppealCase_CaseID index on the CaseID column")> _
	<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID(ByVal pCaseID As Int32) As Integer
		' One case can sit under more than one appeal row, so this can also load several rows.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) " & "WHERE CaseID = @CaseID"
		Dim cm As Common.DbCommand = _DB.GetCommand(sSQL)
		cm.Parameters.Add(_DB.Param("@CaseID", pCaseID))
		Dim ret As Integer
		Try
			' The command is disposed in the Finally as in LoadByAppealCaseID.
			ret = Load(cm)
		Finally
			cm.Dispose()
		End Try
		Return ret
	End Function

	<Description("Get an object in this collection based on the PK_tblAppealCase index on the AppealCaseID column (PRIMARY KEY)")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByAppealCaseID(ByVal pAppealCaseID As Int32) As cAppealCase
		' Searches only items already in the collection, with no database query; the field name
		' string must match the column name exactly.
		Return Me.GetItemByFieldValue("AppealCaseID", pAppealCaseID)
	End Function

	<Description("Get an object in this collection based on the IX_tblAppealCase_AppealID index on the AppealID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByAppealID(ByVal pAppealID As Int32) As cAppealCase
		' Where several loaded rows share an AppealID, only one item comes back, and
		' GetItemByFieldValue decides which.
		Return Me.GetItemByFieldValue("AppealID", pAppealID)
	End Function

	<Description("Get an object in this collection based on the IX_tblAppealCase_CaseID index on the CaseID column")> _
	<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID(ByVal pCaseID As Int32) As cAppealCase
		' Like GetByAppealID, this returns a single item even when several loaded rows share the
		' CaseID.
		Return Me.GetItemByFieldValue("CaseID", pCaseID)
	End Function

#Region "Foreign Key Parent Tables"
	''' <summary>
	''' Set by whoever loads this collection as children of a case; the property only stores and
	''' returns it and fetches nothing.
	''' </summary>
	Protected _FKP_Case As cCase = Nothing
	<Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblAppealCase", "CaseID", "tblAppealCase", "CaseID", ParentLink:=True, CascadeSave:=True)> _
	<Bindable(False), ListBindable(False), Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentCase As cCase
		Get
			Return _FKP_Case
		End Get
		Set(ByVal value As cCase)
			_FKP_Case = value
		End Set
	End Property
	''' <summary>
	''' Same as _FKP_Case but for the owning appeal; Nothing unless a caller assigned it.
	''' </summary>
	Protected _FKP_Appeal As cAppeal = Nothing
	<Description("Returns a Single cAppeal Item from tblAppeal ((tblAppeal table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblAppealCase", "AppealID", "tblAppealCase", "AppealID", ParentLink:=True, CascadeSave:=True)> _
	<Bindable(False), ListBindable(False), Browsable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentAppeal As cAppeal
		Get
			Return _FKP_Appeal
		End Get
		Set(ByVal value As cAppeal)
			_FKP_Appeal = value
		End Set
	End Property
#End Region

	''' <summary>
	''' Base disposal runs first, then the parent and global references are cleared so the
	''' collection no longer holds them.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
#Region "Foreign Key Parent Tables"
		_FKP_Case = Nothing
		_FKP_Appeal = Nothing
#End Region
		_GlobalClass = Nothing
	End Sub


End Class


'	Stores the link from appeals to cases appealed.
<Serializable()> _
<FENRIZATableInfo("tblAppealCase", _
 "(tblAppealCase table has no MS_Description Extended Property)", _
 FENRIZATableInfo.eClassType.Table, _
 FENRIZATableInfo.eCollectionOrItem.Item, _
 SingleClassName:="cAppealCase", _
 CollectionClassName:="cAppealCases", _
 ExcludeAudit:=False, _
 ExcludeModify:=False, _
 IsSettingsClass:=False, _
 HasGlobalPointer:=True, _
 IsAdminClass:=False)> _
<Description("(tblAppealCase table has no MS_Description Extended Property) - Individual Row Class for the tblAppealCase Table"), Category("Foreign Parents")> _
Public MustInherit Class cBaseAppealCase : Inherits SharedRemoting.FENRIZABaseClassItem
	''' <summary>
	''' Same fallback rule as the collection: Nothing means GlobalClass returns
	''' CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property
	''' <summary>
	''' Same order as the collection constructor: base, then global and database overrides, then
	''' Init.
	''' </summary>
	Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (pDB Is Nothing = False) Then
			_DB_ = pDB
		End If
		Init()
	End Sub
	''' <summary>
	''' Leaves _GlobalClass and _DB_ unset, so the row uses the shared global.
	''' </summary>
	Public Sub New()
		Init()
	End Sub
	''' <summary>
	''' Called from both constructors; the base Init runs first, then the row is marked as having no
	''' child table.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False

	End Sub


#Region "Foreign Key Parent Collections"
	<Bindable(False), ListBindable(False), Browsable(False)> _
	<Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentAppealCases As cAppealCases
		Get
			' Exposes the base class's ParentCollection under the cAppealCases type.
			Return ParentCollection
		End Get
	End Property
#End Region


	''' <summary>
	''' Reads and writes _AppealCaseID directly, so setting ID skips ValueChanged and never raises
	''' AppealCaseIDChanged, unlike the AppealCaseID property.
	''' </summary>
	Public Overrides Property ID As Integer
		Get
			Return _AppealCaseID
		End Get
		Set(ByVal value As Integer)
			_AppealCaseID = value
		End Set
	End Property

	<Description("Event fired when the value in the ""AppealCaseID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event AppealCaseIDChanged As System.EventHandler
	''' <summary>
	''' Stays 0 until a value is loaded or set.
	''' </summary>
	Protected _AppealCaseID As Integer = 0
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblAppealCase.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AppealCaseID")> _
	<Category("Database Fields")> _
	<Description("Primary key/identity field for tblAppealCase.")> _
	Public Overridable Property AppealCaseID() As Integer
		Get
			Return _AppealCaseID
		End Get
		Set(ByVal value As Integer)
			' Setting the current value does nothing; ValueChanged must run before the assignment
			' so it still sees the old value. Example: AppealCaseID 5 set to 7 calls
			' ValueChanged("AppealCaseID", 5, 7), stores 7, then raises the event.
			If Not _AppealCaseID = value Then
				ValueChanged("AppealCaseID", _AppealCaseID, value)
				_AppealCaseID = value
				' _bSuppressDirty only silences the event; ValueChanged has already been called.
				If Not _bSuppressDirty Then RaiseEvent AppealCaseIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""AppealID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event AppealIDChanged As System.EventHandler
	Protected _AppealID As Integer = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="AppealID of the parent Appeal record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AppealID")> _
	<Category("Database Fields")> _
	<Description("AppealID of the parent Appeal record.")> _
	Public Overridable Property AppealID() As Integer
		Get
			Return _AppealID
		End Get
		Set(ByVal value As Integer)
			' Same pattern: no-op on an equal value, ValueChanged with old then new, event unless
			' suppressed.
			If Not _AppealID = value Then
				ValueChanged("AppealID", _AppealID, value)
				_AppealID = value
				If Not _bSuppressDirty Then RaiseEvent AppealIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""CaseID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CaseIDChanged As System.EventHandler
	Protected _CaseID As Integer = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID of the case appealed in the parent appeal record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
	<Category("Database Fields")> _
	<Description("CaseID of the case appealed in the parent appeal record.")> _
	Public Overridable Property CaseID() As Integer
		Get
			Return _CaseID
		End Get
		Set(ByVal value As Integer)
			' Same pattern as AppealID; CaseID 3 set to 3 makes no call and raises no event.
			If Not _CaseID = value Then
				ValueChanged("CaseID", _CaseID, value)
				_CaseID = value
				If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""PrimaryCase"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event PrimaryCaseChanged As System.EventHandler
	''' <summary>
	''' Starts False, in line with the column's database default of 0.
	''' </summary>
	Protected _PrimaryCase As Boolean = False
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates whether or not this case is the primary appeal case.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="PrimaryCase")> _
	<Category("Database Fields")> _
	<Description("Indicates whether or not this case is the primary appeal case.")> _
	Public Overridable Property PrimaryCase() As Boolean
		Get
			Return _PrimaryCase
		End Get
		Set(ByVal value As Boolean)
			' Only a real flip of the flag is reported, for example False to True calls
			' ValueChanged("PrimaryCase", False, True).
			If Not _PrimaryCase = value Then
				ValueChanged("PrimaryCase", _PrimaryCase, value)
				_PrimaryCase = value
				If Not _bSuppressDirty Then RaiseEvent PrimaryCaseChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateByUserIDChanged As System.EventHandler
	''' <summary>
	''' Starts at 0 in memory; the 0 default in DBColumn is a database-side default.
	''' </summary>
	Protected _CreateByUserID As Integer = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			If Not _CreateByUserID = value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event CreateDateChanged As System.EventHandler
	''' <summary>
	''' Starts at DateTime.MinValue; the getdate() default in DBColumn is evaluated by the database,
	''' not by this class.
	''' </summary>
	Protected _CreateDate As DateTime = DateTime.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<Category("Database Fields")> _
	<Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As DateTime)
			' DateTime equality compares the full value, so even a difference of one tick counts
			' as a change and is reported.
			If Not _CreateDate = value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyByUserIDChanged As System.EventHandler
	''' <summary>
	''' Starts at 0, in line with the column's database default.
	''' </summary>
	Protected _ModifyByUserID As Integer = 0
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<Category("Database Fields")> _
	<Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If Not _ModifyByUserID = value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	<Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	<Category("Field Change Events")> _
	Public Event ModifyDateChanged As System.EventHandler
	''' <summary>
	''' Starts at DateTime.MinValue, like _CreateDate, until a value is loaded or set.
	''' </summary>
	Protected _ModifyDate As DateTime = DateTime.MinValue
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<Category("Database Fields")> _
	<Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As DateTime)
			' Same change test and order as CreateDate.
			If Not _ModifyDate = value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property

	''' <summary>
	''' Base disposal runs first; only the global reference is cleared here because rows keep no
	''' parent fields of their own.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
#Region "Code Below This Line Will Not Get Updated by the Code Generator"
#End Region

End Class
