' Defines the base collection and base row classes for tblDocumentTemplateCourtType rows, each row
' linking a DocumentTemplateID to a CourtTypeID. The collection fills itself from the database
' with parameterized SELECT statements that filter on one column, then answers in-memory lookups
' over the rows it already holds. The row class keeps one field per column and routes each change
' through ValueChanged before storing it, then raises a per-field event unless dirty tracking is
' suppressed. Both classes resolve their global context the same way: a private instance when one
' was passed in, otherwise the shared one. Both are MustInherit, so only derived classes are
' instantiated.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports CourtConstants.Constants


''' <summary>Collection of cDocumentTemplateCourtType objects for tblDocumentTemplateCourtType Table - (tblDocumentTemplateCourtType table has no MS_Description Extended Property)</summary>
<Serializable(), FENRIZATableInfo("tblDocumentTemplateCourtType", "(tblDocumentTemplateCourtType table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentTemplateCourtType", CollectionClassName:="cDocumentTemplateCourtTypes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cDocumentTemplateCourtType objects for tblDocumentTemplateCourtType Table - (tblDocumentTemplateCourtType table has no MS_Description Extended Property)")> Public MustInherit Class cBaseDocumentTemplateCourtTypes
	Inherits FENRIZABaseClassCollection(Of cDocumentTemplateCourtType)
	
	#Region "Class Variables"
	
	''' <summary>
	''' Holds a private global context only when the constructor received one that differs from the
	''' shared instance; Nothing here means GlobalClass falls back to GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Parent references for the rows in this collection; nothing in this class loads them, so they
	''' stay Nothing until the ParentDocumentTemplate or ParentCourtType setter is used, and Dispose
	''' clears them again.
	''' </summary>
	Protected _FKP_DocumentTemplate As cDocumentTemplate = Nothing
	Protected _FKP_CourtType As cCourtType = Nothing
	
	''' <summary>
	''' Callers read this rather than _GlobalClass, so a collection built with New(), or with the
	''' shared instance, or already disposed, still reports the shared global context.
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
	
	#End Region
	
	#Region "Base Constructors"
	
	''' <summary>Create the Client Server Class Collection</summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing Nothing or the shared instance leaves _GlobalClass empty; GlobalClass then
		' returns the same shared object without this instance keeping its own reference to it.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is assigned only for a non-null database that is not the shared one; otherwise it
		' keeps whatever value it had after MyBase.New.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs last so that it, and any override of it, already sees the instance-specific
		' global context and database.
		Init
	End Sub
	
	''' <summary>Create the Business Layer Class Collection</summary>
	Public Sub New()
		' No database or global context is passed, so GlobalClass resolves to the shared context
		' for this instance.
		MyBase.New
		Init
	End Sub
	
	#End Region
	
	#Region "Indexes and Load functions"
	
	
	''' <summary>Load a collection based on the IX_tblDocumentTemplateCourtType_CourtTypeID index on the CourtTypeID column</summary>
	<System.ComponentModel.Description("Load a collection based on the IX_tblDocumentTemplateCourtType_CourtTypeID index on the CourtTypeID column"), System.ComponentModel.Category("IndexBasedLoadBy"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblDocumentTemplateCourtType_CourtTypeID", "", False, False, False, "tblDocumentTemplateCourtType", "CourtTypeID")> Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Int32) As Integer
		' The column list and table name come from GetCSVListofDBFields and GetTableName; only the
		' ID goes in as a parameter, never into the SQL text. WITH (NOLOCK) is the SQL Server hint
		' that reads without taking shared locks, so rows from uncommitted transactions can be
		' returned.
		Dim lSQL As String = "SELECT "  &  GetCSVListofDBFields   &   " FROM " & GetTableName &  " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
		Dim lCommand As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		' Load's Integer result becomes this function's result; assigning to the function name
		' rather than using Return lets the Dispose on the next line still run.
		LoadByCourtTypeID = Load(lCommand)
		lCommand.Dispose
	End Function
	
	''' <summary>Load a collection based on the IX_tblDocumentTemplateCourtType_DocumentTemplateID index on the DocumentTemplateID column</summary>
	<System.ComponentModel.Description("Load a collection based on the IX_tblDocumentTemplateCourtType_DocumentTemplateID index on the DocumentTemplateID column"), System.ComponentModel.Category("IndexBasedLoadBy"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblDocumentTemplateCourtType_DocumentTemplateID", "", False, False, False, "tblDocumentTemplateCourtType", "DocumentTemplateID")> Public Overridable Function LoadByDocumentTemplateID(ByVal pDocumentTemplateID As Int32) As Integer
		' Same pattern as LoadByCourtTypeID, only the WHERE clause filters on DocumentTemplateID
		' instead.
		Dim lSQL As String = "SELECT "  &  GetCSVListofDBFields   &   " FROM " & GetTableName &  " WITH (NOLOCK) WHERE DocumentTemplateID = @DocumentTemplateID"
		Dim lCommand As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@DocumentTemplateID", pDocumentTemplateID))
		LoadByDocumentTemplateID = Load(lCommand)
		lCommand.Dispose
	End Function
	
	''' <summary>Load a collection based on the PK_tblDocumentTemplateCourtType index on the DocumentTemplateCourtTypeID column (PRIMARY KEY)</summary>
	<System.ComponentModel.Description("Load a collection based on the PK_tblDocumentTemplateCourtType index on the DocumentTemplateCourtTypeID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblDocumentTemplateCourtType", "", True, True, True, "tblDocumentTemplateCourtType", "DocumentTemplateCourtTypeID")> Public Overridable Function LoadByDocumentTemplateCourtTypeID(ByVal pDocumentTemplateCourtTypeID As Int32) As Integer
		' Filters on the primary key column, so at most one table row can match the given ID.
		Dim lSQL As String = "SELECT "  &  GetCSVListofDBFields   &   " FROM " & GetTableName &  " WITH (NOLOCK) WHERE DocumentTemplateCourtTypeID = @DocumentTemplateCourtTypeID"
		Dim lCommand As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@DocumentTemplateCourtTypeID", pDocumentTemplateCourtTypeID))
		' As in the other LoadBy methods, the command is handed to Load and then disposed once
		' Load has returned.
		LoadByDocumentTemplateCourtTypeID = Load(lCommand)
		lCommand.Dispose
	End Function
	
	''' <summary>Get an object in this collection based on the IX_tblDocumentTemplateCourtType_CourtTypeID index on the CourtTypeID column</summary>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblDocumentTemplateCourtType_CourtTypeID index on the CourtTypeID column"), System.ComponentModel.Category("IndexBasedGetBy")> Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Int32) As cDocumentTemplateCourtType
		' Searches only the rows already in this collection, never the database; returns the first
		' match in enumeration order, or Nothing when the collection is empty or no row matches.
		' Example: rows with CourtTypeID 3, 5, 3 make GetByCourtTypeID(3) return the first of the
		' two rows with 3.
		Return Me.Where(Function(x) x.CourtTypeID = pCourtTypeID).FirstOrDefault
	End Function
	
	''' <summary>Get an object in this collection based on the IX_tblDocumentTemplateCourtType_DocumentTemplateID index on the DocumentTemplateID column</summary>
	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblDocumentTemplateCourtType_DocumentTemplateID index on the DocumentTemplateID column"), System.ComponentModel.Category("IndexBasedGetBy")> Public Overridable Function GetByDocumentTemplateID(ByVal pDocumentTemplateID As Int32) As cDocumentTemplateCourtType
		' Same in-memory first-match scan on DocumentTemplateID; it sees only rows that a LoadBy
		' call or other code has already put into the collection.
		Return Me.Where(Function(x) x.DocumentTemplateID = pDocumentTemplateID).FirstOrDefault
	End Function
	
	''' <summary>Get an object in this collection based on the PK_tblDocumentTemplateCourtType index on the DocumentTemplateCourtTypeID column (PRIMARY KEY)</summary>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblDocumentTemplateCourtType index on the DocumentTemplateCourtTypeID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")> Public Overridable Function GetByDocumentTemplateCourtTypeID(ByVal pDocumentTemplateCourtTypeID As Int32) As cDocumentTemplateCourtType
		' A linear scan even for the primary key, so its cost grows with the collection size;
		' Nothing means the row is not in this collection, not necessarily that it is absent from
		' the table.
		Return Me.Where(Function(x) x.DocumentTemplateCourtTypeID = pDocumentTemplateCourtTypeID).FirstOrDefault
	End Function
	
	#End Region
	
	#Region "Parent Tables"
	
	''' <summary>Returns a Single cDocumentTemplate Item from DocumentTemplate ((DocumentTemplate table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
	<System.ComponentModel.Description("Returns a Single cDocumentTemplate Item from DocumentTemplate ((DocumentTemplate table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Category("ForeignKeyParent"), FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblDocumentTemplateCourtType", "DocumentTemplateID", "tblDocumentTemplateCourtType", "Id", ParentLink:=True, CascadeSave:=True)> Public Overridable Property ParentDocumentTemplate() As cDocumentTemplate
		Get
			' Plain field access: the getter does no lookup, so it returns whatever was last
			' assigned, or Nothing.
			Return _FKP_DocumentTemplate
		End Get
		Set
			' Assigning here does not change the DocumentTemplateID of any row in the collection;
			' the two stay independent.
			_FKP_DocumentTemplate = Value
		End Set
	End Property
	
	''' <summary>Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
	<System.ComponentModel.Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Category("ForeignKeyParent"), FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblDocumentTemplateCourtType", "CourtTypeID", "tblDocumentTemplateCourtType", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> Public Overridable Property ParentCourtType() As cCourtType
		Get
			' Plain field access like ParentDocumentTemplate; Nothing until a value is assigned.
			Return _FKP_CourtType
		End Get
		Set
			' Assigning here does not change the CourtTypeID of any row in the collection.
			_FKP_CourtType = Value
		End Set
	End Property
	
	#End Region
	
	#Region "Dispose Methods"
	
	''' <summary>
	''' Base disposal runs first, then the parent and global references are dropped so a disposed
	''' collection keeps none of them alive; GlobalClass afterwards falls back to the shared
	''' context.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_DocumentTemplate = Nothing
		_FKP_CourtType = Nothing
		_GlobalClass = Nothing
	End Sub
	
	#End Region
	
End Class

'''<summary>(tblDocumentTemplateCourtType table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateCourtType Table</summary>
<Serializable(), FENRIZATableInfo("tblDocumentTemplateCourtType", "(tblDocumentTemplateCourtType table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentTemplateCourtType", CollectionClassName:="cDocumentTemplateCourtTypes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("(tblDocumentTemplateCourtType table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateCourtType Table")>  _
Public MustInherit Class cBaseDocumentTemplateCourtType
	Inherits FENRIZABaseClassItem
	
	#Region "Class Variables"
	
	''' <summary>
	''' Same rule as in the collection: set only when the constructor received a global context
	''' other than the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	
	'''<summary>Primary Key (NO FIELD DESCRIPTION IN DATABASE)</summary>
	Protected _DocumentTemplateCourtTypeID as Int32 = 0
	'''<summary>Foreign key for the court type.</summary>
	Protected _CourtTypeID as Int32 = 0
	'''<summary>Foreign key for the document template</summary>
	Protected _DocumentTemplateID as Int32 = 0
	'''<summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	Protected _CreateByUserID as Int32 = 0
	'''<summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	Protected _CreateDate as DateTime = DateTime.MinValue
	'''<summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	Protected _ModifyByUserID as Int32 = 0
	'''<summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	Protected _ModifyDate as DateTime = DateTime.MinValue
	
	''' <summary>
	''' Falls back to GlobalsShared whenever the private field is Nothing, including after Dispose
	''' has cleared it.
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
	
	#End Region
	
	#Region "Base Constructors"
	
	''' <summary>Create the Client Server Class Item</summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Same storage rules as the collection constructor: Nothing or the shared instance leaves
		' _GlobalClass empty.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init is called only after the global context and database are stored, so Init already
		' sees them.
		Init
		
	End Sub
	
	''' <summary>Create the Business Layer Class Item</summary>
	Public Sub New()
		' Parameterless form: the integer columns keep 0 and the date columns keep
		' DateTime.MinValue until they are set or loaded.
		MyBase.New
		Init
	End Sub
	
	#End Region
	
	#Region "Init and Abstract Methods"
	
	''' <summary>
	''' Calls the base Init first, so _HasChildTable = False is the value left once initialization
	''' finishes; this marks the row type as having no child table.
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init
		_HasChildTable = False
		
	End Sub
	
	#End Region
	
	#Region "Parent Table"
	
	''' <summary>Parent Type Collection, if Available</summary>
	<System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentDocumentTemplateCourtTypes() As cDocumentTemplateCourtTypes
		Get
			' Returns the base ParentCollection typed as cDocumentTemplateCourtTypes; the property
			' does nothing beyond that.
			Return ParentCollection
		End Get
	End Property
	
	#End Region
	
	#Region "ID Property"
	
	''' <summary>
	''' ID maps to the primary-key field, but its setter writes the field directly and skips both
	''' ValueChanged and DocumentTemplateCourtTypeIDChanged; setting DocumentTemplateCourtTypeID
	''' runs both instead.
	''' </summary>
	Public Overrides Property ID() As Int32
		Get
			Return _DocumentTemplateCourtTypeID
		End Get
		Set
			_DocumentTemplateCourtTypeID  = value
		End Set
	End Property
	
	#End Region
	
	#Region "Event Handlers for the field Changed Events"
	
	''' <summary>Fired when the value in the "DocumentTemplateCourtTypeID" property changes.</summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DocumentTemplateCourtTypeID"" property changes.")> Public Event DocumentTemplateCourtTypeIDChanged As EventHandler
	
	''' <summary>Fired when the value in the "CourtTypeID" property changes.</summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes.")> Public Event CourtTypeIDChanged As EventHandler
	
	''' <summary>Fired when the value in the "DocumentTemplateID" property changes.</summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""DocumentTemplateID"" property changes.")> Public Event DocumentTemplateIDChanged As EventHandler
	
	''' <summary>Fired when the value in the "CreateByUserID" property changes.</summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
	
	''' <summary>Fired when the value in the "CreateDate" property changes.</summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
	
	''' <summary>Fired when the value in the "ModifyByUserID" property changes.</summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
	
	''' <summary>Fired when the value in the "ModifyDate" property changes.</summary>
	<System.ComponentModel.Category("Field Change Events"), System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
	
	#End Region
	
	#Region "Class Properties"
	
	''' <summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplateCourtTypeID"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.ComponentModel.Category("Database Fields")> Public Overridable Property DocumentTemplateCourtTypeID() As Int32
		Get
			Return _DocumentTemplateCourtTypeID
		End Get
		Set
			' Equal values skip the block, so neither ValueChanged nor the event fires. Example:
			' with the field at 12, assigning 12 does nothing, while assigning 15 calls
			' ValueChanged with 12 and 15, then stores 15 and raises the event.
			If _DocumentTemplateCourtTypeID <> value Then
				' ValueChanged is called before the assignment, so it receives the old value while
				' the field still holds it.
				ValueChanged("DocumentTemplateCourtTypeID", _DocumentTemplateCourtTypeID, value)
				_DocumentTemplateCourtTypeID  = value
				' The new value is stored even when _bSuppressDirty is True; only the event is
				' withheld.
				If _bSuppressDirty = False Then RaiseEvent DocumentTemplateCourtTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	
	''' <summary>Foreign key for the court type.</summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key for the court type.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Foreign key for the court type.")> Public Overridable Property CourtTypeID() As Int32
		Get
			Return _CourtTypeID
		End Get
		Set
			' Same compare, record, assign, notify order as the key setter; changing the ID here
			' does not update the collection's ParentCourtType.
			If _CourtTypeID <> value Then
				ValueChanged("CourtTypeID", _CourtTypeID, value)
				_CourtTypeID  = value
				If _bSuppressDirty = False Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	
	''' <summary>Foreign key for the document template</summary>
	<FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key for the document template", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplateID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Foreign key for the document template")> Public Overridable Property DocumentTemplateID() As Int32
		Get
			Return _DocumentTemplateID
		End Get
		Set
			' Same pattern for DocumentTemplateID; handlers of DocumentTemplateIDChanged already
			' see the new value, because the field is assigned before the event is raised.
			If _DocumentTemplateID <> value Then
				ValueChanged("DocumentTemplateID", _DocumentTemplateID, value)
				_DocumentTemplateID  = value
				If _bSuppressDirty = False Then RaiseEvent DocumentTemplateIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	
	''' <summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.ComponentModel.Category("Database Fields")> Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set
			' The audit user IDs use the same pattern; 0 is their value until a load or an
			' assignment changes it.
			If _CreateByUserID <> value Then
				ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID  = value
				If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	
	''' <summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.ComponentModel.Category("Database Fields")> Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set
			' DateTime <> compares ticks only and ignores Kind, so a new value that differs only
			' in Kind counts as unchanged and raises nothing; the starting value is
			' DateTime.MinValue.
			If _CreateDate <> value Then
				ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate  = value
				If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	
	''' <summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.ComponentModel.Category("Database Fields")> Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set
			' Same pattern as CreateByUserID, starting from 0.
			If _ModifyByUserID <> value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID  = value
				If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	
	''' <summary>(NO FIELD DESCRIPTION IN DATABASE)</summary>
	<Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), System.ComponentModel.Category("Database Fields")> Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set
			' Same tick-based comparison as CreateDate, so a change of Kind alone is ignored here
			' as well.
			If _ModifyDate <> value Then
				ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate  = value
				If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
	
	#End Region
	
	#Region "Dispose Methods"
	
	''' <summary>
	''' Only the global reference is cleared in this override; the column fields are not reset here,
	''' and GlobalClass then returns the shared context.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
	
	#End Region
	
End Class
