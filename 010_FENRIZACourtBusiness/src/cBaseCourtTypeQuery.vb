' Two abstract base classes map the tblCourtTypeQuery table: a collection that fills itself from
' the database, and an item that holds one row's nine column values. The collection loads rows
' with parameterized SELECTs keyed on the primary key or on either foreign key column. Its GetBy
' methods search rows already held rather than the database. Item setters act only on a real
' change: they report the old and new value through ValueChanged, store the new value, then raise
' that field's event unless dirty tracking is suppressed. Both classes return the shared globals
' from GlobalClass unless a distinct instance was supplied, run Init after base construction, and
' clear their references after base disposal.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

#Region "cBaseCourtTypeQueries Collection Class"

''' <Summary>
''' Contains which queries (reports) can be seen by which court types (used by main Print menu).  
''' </Summary>
<Serializable()> _
<FENRIZATableInfo("tblCourtTypeQuery", _
   "Contains which queries (reports) can be seen by which court types (used by main Print menu).  ", _
   FENRIZATableInfo.eClassType.ParentTable, _
   FENRIZATableInfo.eCollectionOrItem.Collection, _
   ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeQuery", CollectionClassName:="cCourtTypeQueries", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCourtTypeQuery objects for tblCourtTypeQuery Table - " & _
"Contains which queries (reports) can be seen by which court types (used by main " & _
"Print menu).  ")> _
Public MustInherit Class cBaseCourtTypeQueries
	Inherits FENRIZABaseClassCollection(Of cCourtTypeQuery)


#Region "Class Object Definition"

	' Declare local variables for optional foreign key parent classes
	Protected _GlobalClass As cGlobal
	''' <summary>
	''' Parent court type for this collection, assigned only through ParentCourtType; it stays
	''' Nothing until a caller sets it and is cleared again in Dispose.
	''' </summary>
	Protected _FKP_CourtType As cCourtType
	Protected _FKP_Query As cQuery
	''' <summary>
	''' Resolves the globals at read time, so a collection built without its own globals always
	''' follows whatever CourtDataLayer.GlobalsShared currently holds.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	''' <summary>
	''' Builds the collection against a given database and globals; either argument may be Nothing,
	''' in which case the shared instance is used.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Only a globals object distinct from the shared one is stored, so passing Nothing or the
		' shared instance leaves _GlobalClass empty and GlobalClass falls back to the shared
		' reference.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is overwritten only for a non-Nothing database that differs from the shared one;
		' otherwise it keeps whatever the base constructor left.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init runs last, after the globals and database references have been settled.
		Init()
	End Sub
	''' <summary>
	''' Overloaded New() Constructor, passing nothing
	''' </summary>
	Public Sub New()
		' With no arguments nothing is stored locally, so GlobalClass resolves to
		' CourtDataLayer.GlobalsShared.
		MyBase.New()
		Init()
	End Sub

#End Region

#Region "Public Loading/Finding Methods"


	''' <summary>
	''' Fills the collection with the row whose primary key matches; the integer result of Load is
	''' passed back unchanged.
	''' </summary>
	<IndexInfoItem("PK_tblCourtTypeQuery", "", True, True, True, "tblCourtTypeQuery", "CourtTypeQueryID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblCourtTypeQuery index on the CourtTypeQueryID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCourtTypeQueryID(ByVal pCourtTypeQueryID As Integer) As Integer
		' The column list and table name come from the base class, and the key value is bound as a
		' parameter rather than joined into the text; the NOLOCK hint makes SQL Server read
		' without taking shared locks, so uncommitted rows can be seen.
		Dim myCmd = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeQueryID = @CourtTypeQueryID"
		Dim myDBCommand As System.Data.Common.DbCommand = _DB.GetCommand(myCmd)
		' Try/Finally disposes the command whether Load returns or throws; the Return value is
		' computed before the Finally block runs.
		Try
			myDBCommand.Parameters.Add(_DB.Param("@CourtTypeQueryID", pCourtTypeQueryID))
			Return Load(myDBCommand)
		Finally
			myDBCommand.Dispose()
		End Try
	End Function

	''' <summary>
	''' CourtTypeID is not the key, so this SELECT can match many rows, one per query linked to that
	''' court type.
	''' </summary>
	<IndexInfoItem("IX_tblCourtTypeQuery_CourtTypeID", "", False, False, False, "tblCourtTypeQuery", "CourtTypeID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypeQuery_CourtTypeID index on the CourtTypeID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer
		' Same statement shape as LoadByCourtTypeQueryID, filtered on the CourtTypeID column
		' instead.
		Dim myCmd = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
		Dim myDBCommand As System.Data.Common.DbCommand = _DB.GetCommand(myCmd)
		Try
			myDBCommand.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
			Return Load(myDBCommand)
		Finally
			myDBCommand.Dispose()
		End Try
	End Function

	''' <summary>
	''' QueryID is not the key either, so this can load one row for each court type that sees the
	''' given query.
	''' </summary>
	<IndexInfoItem("IX_tblCourtTypeQuery_QueryID", "", False, False, False, "tblCourtTypeQuery", "QueryID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypeQuery_QueryID index on the QueryID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByQueryID(ByVal pQueryID As Integer) As Integer
		' Same statement shape as the other loaders, filtered on the QueryID column.
		Dim myCmd = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QueryID = @QueryID"
		Dim myDBCommand As System.Data.Common.DbCommand = _DB.GetCommand(myCmd)
		Try
			myDBCommand.Parameters.Add(_DB.Param("@QueryID", pQueryID))
			Return Load(myDBCommand)
		Finally
			myDBCommand.Dispose()
		End Try
	End Function

	''' <summary>
	''' Searches only the items already in this collection and does not touch the database, so a
	''' Load call must come first.
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCourtTypeQuery index on the " & _
	"CourtTypeQueryID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeQueryID(ByVal pCourtTypeQueryID As Integer) As cCourtTypeQuery
		' The field name string must match the column name exactly; CType lets Nothing pass
		' through when nothing matches, but throws if a non-cCourtTypeQuery object is returned.
		Return CType(GetItemByFieldValue("CourtTypeQueryID", pCourtTypeQueryID), cCourtTypeQuery)
	End Function
	''' <summary>
	''' CourtTypeID can repeat within a loaded collection, so this returns a single match, chosen by
	''' GetItemByFieldValue.
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypeQuery_CourtTypeID" & _
	" index on the CourtTypeID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cCourtTypeQuery
		Return CType(GetItemByFieldValue("CourtTypeID", pCourtTypeID), cCourtTypeQuery)
	End Function
	''' <summary>
	''' Like GetByCourtTypeID, one match is returned even when several held rows share the same
	''' QueryID.
	''' </summary>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypeQuery_QueryID in" & _
	"dex on the QueryID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByQueryID(ByVal pQueryID As Integer) As cCourtTypeQuery
		Return CType(GetItemByFieldValue("QueryID", pQueryID), cCourtTypeQuery)
	End Function

#End Region

#Region "Parent(s) of this Collection Classs"

	''' <summary>
	''' Plain backing-field property with no validation or change tracking; the collection never
	''' sets it itself.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cCourtType Item from tblCourtType (Stores court type inform" & _
		"ation including case number format and case number sequence.  Ie, Felony, Misdem" & _
		"eanor, Traffic, etc.) based on the parent loaded from this Collection, Will be " & _
		"nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCourtTypeQuery", "CourtTypeID", "tblCourtTypeQuery", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCourtType() As cCourtType
		Get
			Return _FKP_CourtType
		End Get
		Set(ByVal value As cCourtType)
			_FKP_CourtType = value
		End Set
	End Property

	''' <summary>
	''' Same pattern as ParentCourtType, holding the query parent in _FKP_Query.
	''' </summary>
	<System.ComponentModel.Description("Returns a Single cQuery Item from tblQuery (Stores query information to perf" & _
		"orm searches, run reports, etc.) based on the parent loaded from this Collection" & _
		", Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCourtTypeQuery", "QueryID", "tblCourtTypeQuery", "QueryID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentQuery() As cQuery
		Get
			Return _FKP_Query
		End Get
		Set(ByVal value As cQuery)
			_FKP_Query = value
		End Set
	End Property


#End Region

#Region "Class Dispose Method"

	''' <summary>
	''' The base class disposes first, then the parent and globals references are dropped so they
	''' are no longer held by a disposed collection.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_CourtType = Nothing
		_FKP_Query = Nothing
		_GlobalClass = Nothing
	End Sub

#End Region

End Class

#End Region

#Region "cCourtTypeQuery Class"

''' <Summary>
''' Contains which queries (reports) can be seen by which court types (used by main Print menu).   - Individual Row Class for the tblCourtTypeQuery Table
''' </Summary>
<Serializable()> _
<FENRIZATableInfo("tblCourtTypeQuery", _
   "Contains which queries (reports) can be seen by which court types (used by main Print menu).  ", _
   FENRIZATableInfo.eClassType.ParentTable, _
   FENRIZATableInfo.eCollectionOrItem.Item, _
   ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeQuery", CollectionClassName:="cCourtTypeQueries", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Contains which queries (reports) can be seen by which court types (used by main " & _
	"Print menu).   - Individual Row Class for the tblCourtTypeQuery Table")> _
Public MustInherit Class cBaseCourtTypeQuery
	Inherits FENRIZABaseClassItem


#Region "Class Object Definition"

	''' <summary>
	''' Globals for this row, stored only when distinct from the shared instance, as in the
	''' collection class.
	''' </summary>
	Protected _GlobalClass As cGlobal
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to CourtDataLayer.GlobalsShared whenever no distinct globals were given
			' to the constructor.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	''' <summary>
	''' Same argument handling as the collection constructor: distinct globals and database are
	''' stored, while Nothing or the shared instances leave the base values in place.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Assign the Global object - to the local object for easy access
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		Init()
	End Sub
	''' <summary>
	''' Default Constructor, passing nothing, as usual.  When Used in Collections - the Collections Global.NewX()
	''' method should already know how to create new items without needing a constructor.
	''' </summary>
	Public Sub New()
		' Leaves _GlobalClass empty, so GlobalClass resolves to the shared globals.
		MyBase.New()
		Init()
	End Sub

#End Region

#Region "Class New (and other initializing) Method"

	''' <summary>
	''' Called by both constructors after base construction; it runs the base initialization and
	''' then marks this row as having no child table.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		_HasChildTable = False


	End Sub

	' Parent Collection Classes
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentCourtTypeQueries() As cCourtTypeQueries
		Get
			' Returns Nothing when the row is not in a collection; CType throws if
			' ParentCollection is some other collection type.
			Return CType(ParentCollection, cCourtTypeQueries)
		End Get
	End Property


	''' <summary>
	''' Reads and writes _CourtTypeQueryID directly, bypassing the CourtTypeQueryID setter, so
	''' setting ID calls no ValueChanged and raises no event.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _CourtTypeQueryID
		End Get
		Set(ByVal Value As Integer)
			_CourtTypeQueryID = Value
		End Set
	End Property

#End Region

#Region "Field Change Events - if any specially needed for Controlling Program Logic"


	''' <summary>
	''' Each of these per-field events is raised only from its property setter, only on an actual
	''' value change, and only while _bSuppressDirty is False.
	''' </summary>
	<System.ComponentModel.Description("Event fired when the value in the ""CourtTypeQueryID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtTypeQueryIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event CourtTypeIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""QueryID"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event QueryIDChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""ShowInCourt"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event ShowInCourtChanged As EventHandler


	<System.ComponentModel.Description("Event fired when the value in the ""DisplayOrder"" property changes.")> _
	<System.ComponentModel.Category("Field Change Events")> _
	Public Event DisplayOrderChanged As EventHandler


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


#End Region

#Region "Fields Collection Region for Intellisense Display - Sorted by Column Number in DB - Typed Field Objects for this Table/Class"

	' Fields Collection Class (contains typed field for each DB Column in the table/class)
	' Field objects are properties of the parent class (this one)
	' This gives Intellisense help for column names without needing to spell the column names right
	' This helps to make all code more readable too.


	''' <Summary>
	''' Public Property CourtTypeQueryID as Integer - pk Get/Set
	''' Primary Key for the CourtTypeQuery Table
	''' </Summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the CourtTypeQuery Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeQueryID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Primary Key for the CourtTypeQuery Table")> _
	Public Overridable Property CourtTypeQueryID() As Integer
		Get
			' Returns the backing field that is also shared with the ID property.
			Return _CourtTypeQueryID
		End Get
		Set(ByVal Value As Integer)
			' The equality check makes repeated assignments no-ops: setting 5 to 7 calls
			' ValueChanged("CourtTypeQueryID", 5, 7), stores 7 and raises the event, while setting
			' 7 again does nothing.
			If _CourtTypeQueryID <> Value Then
				' ValueChanged must run before the assignment, because it is handed the old value,
				' which the next line overwrites.
				ValueChanged("CourtTypeQueryID", _CourtTypeQueryID, Value)
				_CourtTypeQueryID = Value
				' With _bSuppressDirty set, the value is still stored and ValueChanged is still
				' called; only the event is withheld.
				If Not _bSuppressDirty Then RaiseEvent CourtTypeQueryIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property CourtTypeID as Integer 
	''' CourtTypeID from tblCourtType
	''' </Summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID from tblCourtType", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("CourtTypeID from tblCourtType")> _
	Public Overridable Property CourtTypeID() As Integer
		Get
			Return _CourtTypeID
		End Get
		Set(ByVal Value As Integer)
			' Same change-only pattern; a row moved from court type 3 to 4 reports (3, 4) and
			' raises CourtTypeIDChanged once.
			If _CourtTypeID <> Value Then
				ValueChanged("CourtTypeID", _CourtTypeID, Value)
				_CourtTypeID = Value
				If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property QueryID as Integer 
	''' QueryID from tblQuery
	''' </Summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="QueryID from tblQuery", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QueryID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("QueryID from tblQuery")> _
	Public Overridable Property QueryID() As Integer
		Get
			Return _QueryID
		End Get
		Set(ByVal Value As Integer)
			' Same change-only pattern for the query link.
			If _QueryID <> Value Then
				ValueChanged("QueryID", _QueryID, Value)
				_QueryID = Value
				If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property ShowInCourt as Boolean 
	''' Show on InCourt Touch Screen
	''' </Summary>
	<DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Show on InCourt Touch Screen", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ShowInCourt")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Show on InCourt Touch Screen")> _
	Public Overridable Property ShowInCourt() As Boolean
		Get
			Return _ShowInCourt
		End Get
		Set(ByVal Value As Boolean)
			' For Boolean fields this fires only on a real flip, False to True or True to False.
			If _ShowInCourt <> Value Then
				ValueChanged("ShowInCourt", _ShowInCourt, Value)
				_ShowInCourt = Value
				If Not _bSuppressDirty Then RaiseEvent ShowInCourtChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property DisplayOrder as Integer 
	''' Order in which to display incourt.
	''' </Summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Order in which to display incourt.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Order in which to display incourt.")> _
	Public Overridable Property DisplayOrder() As Integer
		Get
			Return _DisplayOrder
		End Get
		Set(ByVal Value As Integer)
			' Same change-only pattern; the value is stored as given, with no range or uniqueness
			' check against other rows.
			If _DisplayOrder <> Value Then
				ValueChanged("DisplayOrder", _DisplayOrder, Value)
				_DisplayOrder = Value
				If Not _bSuppressDirty Then RaiseEvent DisplayOrderChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property CreateByUserID as Integer 
	''' Party ID that created this record
	''' </Summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that created this record")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Integer)
			' Same change-only pattern for the creating user.
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property CreateDate as Date 
	''' The date/time this record was created.
	''' </Summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As Date)
			' Date comparison is by exact value, so even a one-tick difference counts as a change
			' and is reported.
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property ModifyByUserID as Integer 
	''' Party ID that last modified this record.
	''' </Summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Integer)
			' Same change-only pattern for the last modifying user.
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


	''' <Summary>
	''' Public Property ModifyDate as Date 
	''' The last date/time this record was modified.
	''' </Summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
	<System.ComponentModel.Category("Database Fields")> _
	<System.ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As Date)
			' Same exact-value comparison as CreateDate before reporting and storing.
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
			End If
		End Set
	End Property


#End Region

#Region "Base Fields Collection for this Table/Class"

	''' <summary>
	''' Backing fields start at 0, False or Date.MinValue (the value Nothing gives a Date),
	''' regardless of the DefaultValue text written in the DBColumn attributes.
	''' </summary>
	Protected _CourtTypeQueryID As Integer = 0
	Protected _CourtTypeID As Integer = 0
	Protected _QueryID As Integer = 0
	Protected _ShowInCourt As Boolean = False
	Protected _DisplayOrder As Integer = 0
	Protected _CreateByUserID As Integer = 0
	''' <summary>
	''' A Date set to Nothing holds Date.MinValue, not a null, so an unset date is indistinguishable
	''' from that value.
	''' </summary>
	Protected _CreateDate As Date = Nothing
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Nothing


#End Region

#Region "Class Dispose Method"

	''' <summary>
	''' The base class disposes first, then the globals reference is released.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

#End Region

End Class

#End Region
