' Holds one row of tblEfileDocument in memory: each column lives in a protected field and is
' exposed through an overridable property whose DBColumn attribute carries the column metadata.
' Every column setter follows the same path: it does nothing when the new value equals the stored
' one, otherwise it passes the column name, old value and new value to ValueChanged, stores the
' value, and raises that column's Changed event unless _bSuppressDirty is set. Both constructors
' end by calling Init. GlobalClass and the constructor together decide which global object the row
' uses. Three string setters enforce a 255-character limit before storing.
Imports System.Reflection
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' -----------------------------------------------------------------------------
''' Class:	cBaseEfileDocument
''' -----------------------------------------------------------------------------
''' <summary>
''' Stores Efile Information linked to specific efile document - Individual Row Class for the tblEfileDocument Table
''' </summary>
<FENRIZATableInfo("tblEfileDocument", "Stores Efile Information linked to specific efile document", FENRIZATableInfo.eClassType.SingleItemClass, FENRIZATableInfo.eCollectionOrItem.ItemClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEfileDocument", CollectionClassName:="cEfileDocuments", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Serializable(), Category("Foreign Parents"), _
 Description("Stores Efile Information linked to specific efile document - Individual Row Class for the tblEfileDocument Table")> _
Public MustInherit Class cBaseEfileDocument
	Inherits FENRIZABaseClassItem

#Region "Field Change Events"
	''' <summary>
	''' Each event below is raised only by its matching column setter, after the field has been
	''' updated, when the value really changed and _bSuppressDirty is False. Writing through ID
	''' changes the primary key field without raising EfileDocumentIDChanged.
	''' </summary>
	<Description("Event fired when the value in the ""EfileDocumentID"" property changes."), Category("Field Change Events")> Public Event EfileDocumentIDChanged As EventHandler
	<Description("Event fired when the value in the ""EfileID"" property changes."), Category("Field Change Events")> Public Event EfileIDChanged As EventHandler
	<Description("Event fired when the value in the ""DocketCodeID"" property changes."), Category("Field Change Events")> Public Event DocketCodeIDChanged As EventHandler
	<Description("Event fired when the value in the ""EFileDescription"" property changes."), Category("Field Change Events")> Public Event EFileDescriptionChanged As EventHandler
	<Description("Event fired when the value in the ""UserFileName"" property changes."), Category("Field Change Events")> Public Event UserFileNameChanged As EventHandler
	<Description("Event fired when the value in the ""FileSize"" property changes."), Category("Field Change Events")> Public Event FileSizeChanged As EventHandler
	<Description("Event fired when the value in the ""FileType"" property changes."), Category("Field Change Events")> Public Event FileTypeChanged As EventHandler
	<Description("Event fired when the value in the ""PageCount"" property changes."), Category("Field Change Events")> Public Event PageCountChanged As EventHandler
	<Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
	<Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
	<Description("Event fired when the value in the ""CaseDocketID"" property changes."), Category("Field Change Events")> Public Event CaseDocketIDChanged As EventHandler
	<Description("Event fired when the value in the ""Type"" property changes."), Category("Field Change Events")> Public Event TypeChanged As EventHandler
	<Description("Event fired when the value in the ""CrossRefNumber"" property changes."), Category("Field Change Events")> Public Event CrossRefNumberChanged As EventHandler
#End Region

#Region "Class Level Declarations"


	'//Database Column Names
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Starting values a row holds before any column is set: zero for integers, String.Empty for
	''' text and DateTime.MinValue for dates. The setters compare against these, so assigning 0 or
	''' an empty string to a fresh row counts as no change and raises nothing.
	''' </summary>
	Protected _EfileDocumentID As Int32 = 0
	Protected _EfileID As Int32 = 0
	Protected _DocketCodeID As Int32 = 0
	Protected _EFileDescription As String = String.Empty
	Protected _UserFileName As String = String.Empty
	Protected _FileSize As Int32 = 0
	Protected _FileType As String = String.Empty
	Protected _PageCount As Int32 = 0
	Protected _CreateByUserID As Int32 = 0
	Protected _CreateDate As DateTime = DateTime.MinValue
	Protected _ModifyByUserID As Int32 = 0
	Protected _ModifyDate As DateTime = DateTime.MinValue
	Protected _CaseDocketID As Int32 = 0
	Protected _Type As Int32 = 0
	Protected _CrossRefNumber As String = String.Empty

#End Region

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Returns the instance's global object, or the shared one if none was given
	''' </summary>
	''' -----------------------------------------------------------------------------
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A row built with its own global object keeps using it. A row built without one, or
			' whose reference was cleared by Dispose, falls back to CourtDataLayer.GlobalsShared,
			' so this property returns the per-instance object whenever one was stored.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

#Region "Constructors"


	''' -----------------------------------------------------------------------------
	''' <exclude />
	''' 
	''' <summary>
	'''   Creates an instance of the cEfileDocument class.
	''' </summary>
	''' <remarks>
	'''   When extended, the Extended Class's new method should look like this...
	'''   <example>
	'''     Public Sub New(ByVal pDB As FENRIZADatabase, ByVal pGlobal As cGlobal)
	'''     	MyBase.New(pDB, pGlobal)
	'''     End Sub
	'''   </example>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		' The base class receives pDB first, before this constructor decides whether to keep its
		' own references.
		MyBase.New(pDB)

		' A global object is stored per instance only when it is given and is not the same object
		' as GlobalsShared. Passing Nothing or the shared object leaves _GlobalClass empty, and
		' GlobalClass then returns CourtDataLayer.GlobalsShared.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' The database is also written to _DB_, but only when it is neither Nothing nor the
		' DataBaseShared object.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Init runs last, after the base constructor and the reference checks, so its settings are
		' applied once the references are in place.
		Init()
	End Sub

	''' -----------------------------------------------------------------------------
	''' <exclude />
	''' 
	''' <summary>
	'''   Creates an instance of the cEfileDocument class.
	''' </summary>
	''' <remarks>
	'''   When extended, the Extended Class's new method should look like this...
	'''   <example>
	'''     Public Sub New()
	'''     	MyBase.New()
	'''     End Sub
	'''   </example>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	Public Sub New()
		MyBase.New()
		' With no arguments, _GlobalClass stays Nothing and GlobalClass always resolves to
		' CourtDataLayer.GlobalsShared.
		Init()
	End Sub

	''' -----------------------------------------------------------------------------
	''' <exclude />
	''' 
	''' <summary>
	'''   Initializes various values
	''' </summary>
	''' -----------------------------------------------------------------------------
	Public Overrides Sub Init()
		MyBase.Init()
		' The base initialisation runs first and this row type then records that it has no child
		' table, overriding whatever the base set.
		_HasChildTable = False
	End Sub


#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs before the per-instance global reference is dropped. Afterwards
        ' GlobalClass returns CourtDataLayer.GlobalsShared instead of the disposed row's own
        ' object.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#Region "Parent Object Properties"

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Returns the Collection associated as the parent
	''' </summary>
	''' <remarks>
	''' </remarks>
	''' -----------------------------------------------------------------------------
	<Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentEfileDocuments() As cEfileDocuments
		Get
			' CType returns Nothing when the row has no parent collection, and throws
			' InvalidCastException if the parent collection is of some other type.
			Return CType(MyBase.ParentCollection, cEfileDocuments)
		End Get
	End Property

#End Region

	''' <summary>
	''' Reads and writes the same field as EfileDocumentID. Unlike that property, the setter here
	''' calls neither ValueChanged nor any event, so a key assigned through ID is not reported as a
	''' change.
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _EfileDocumentID
		End Get
		Set(ByVal Value As Integer)
			_EfileDocumentID = Value
		End Set
	End Property

	''' <summary>
	''' Primary key column. Setting it through this property goes through ValueChanged and the
	''' change event, unlike the ID property.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EfileDocumentID"), Description("Primary Key"), Category("Database Fields")> _
	Public Overridable Property EfileDocumentID() As Int32
		Get
			Return _EfileDocumentID
		End Get
		Set(ByVal Value As Int32)
			' Assigning the value already stored is a no-op: neither ValueChanged nor the event
			' runs.
			If _EfileDocumentID <> Value Then
				ValueChanged("EfileDocumentID", _EfileDocumentID, Value)
				_EfileDocumentID = Value
				' _bSuppressDirty only suppresses the event. ValueChanged above has already been
				' called and the field already updated.
				If Not _bSuppressDirty Then
					RaiseEvent EfileDocumentIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Links the row to its parent tblEfile record by id.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FK Relationship to tblEfile", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EfileID"), Description("FK Relationship to tblEfile"), Category("Database Fields")> _
	Public Overridable Property EfileID() As Int32
		Get
			Return _EfileID
		End Get
		Set(ByVal Value As Int32)
			If _EfileID <> Value Then
				ValueChanged("EfileID", _EfileID, Value)
				_EfileID = Value
				If Not _bSuppressDirty Then
					RaiseEvent EfileIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Docket Code ID from tblDocketCode", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID"), Description("Docket Code ID from tblDocketCode"), Category("Database Fields")> _
	Public Overridable Property DocketCodeID() As Int32
		Get
			Return _DocketCodeID
		End Get
		Set(ByVal Value As Int32)
			If _DocketCodeID <> Value Then
				ValueChanged("DocketCodeID", _DocketCodeID, Value)
				_DocketCodeID = Value
				If Not _bSuppressDirty Then
					RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of the document type", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EFileDescription"), Description("Description of the document type"), Category("Database Fields")> _
	Public Overridable Property EFileDescription() As String
		Get
			Return _EFileDescription
		End Get
		Set(ByVal Value As String)
			' String comparison here treats the stored, already-trimmed text against the raw
			' input. For example, with "abc" stored, setting "abc " passes this check, reports a
			' change and raises the event, then stores "abc" again.
			If _EFileDescription <> Value Then
				' The length limit applies to the untrimmed input. A 250-character value followed
				' by 10 spaces is 260 long and throws, even though it would fit once trimmed.
				If Value.Length > 255 Then
					Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodBase.GetCurrentMethod().Name)
				Else
					ValueChanged("EFileDescription", _EFileDescription, Value)
					' ValueChanged receives the untrimmed value, while the field keeps the trimmed
					' one.
					_EFileDescription = Value.Trim
				End If
				' Reached only when no exception was thrown, since the Throw leaves the setter
				' before this point.
				If Not _bSuppressDirty Then
					RaiseEvent EFileDescriptionChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="the full path of the file from the users machine", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserFileName"), Description("the full path of the file from the users machine"), Category("Database Fields")> _
	Public Overridable Property UserFileName() As String
		Get
			Return _UserFileName
		End Get
		Set(ByVal Value As String)
			' The column metadata gives MaxLength -1, and this setter performs no length check,
			' unlike the 255-character text columns. The value is trimmed before storage, just as
			' in those columns.
			If _UserFileName <> Value Then
				ValueChanged("UserFileName", _UserFileName, Value)
				_UserFileName = Value.Trim
				If Not _bSuppressDirty Then
					RaiseEvent UserFileNameChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Stored as Int32, so the largest size the property can hold is 2,147,483,647.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="file size in bytes", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FileSize"), Description("file size in bytes"), Category("Database Fields")> _
	Public Overridable Property FileSize() As Int32
		Get
			Return _FileSize
		End Get
		Set(ByVal Value As Int32)
			If _FileSize <> Value Then
				ValueChanged("FileSize", _FileSize, Value)
				_FileSize = Value
				If Not _bSuppressDirty Then
					RaiseEvent FileSizeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="file type", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FileType"), Description("file type"), Category("Database Fields")> _
	Public Overridable Property FileType() As String
		Get
			Return _FileType
		End Get
		Set(ByVal Value As String)
			If _FileType <> Value Then
				' Same 255-character check on untrimmed input and trim-on-store behaviour as
				' EFileDescription.
				If Value.Length > 255 Then
					Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodBase.GetCurrentMethod().Name)
				Else
					ValueChanged("FileType", _FileType, Value)
					_FileType = Value.Trim
				End If
				If Not _bSuppressDirty Then
					RaiseEvent FileTypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="number of pages", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PageCount"), Description("number of pages"), Category("Database Fields")> _
	Public Overridable Property PageCount() As Int32
		Get
			Return _PageCount
		End Get
		Set(ByVal Value As Int32)
			If _PageCount <> Value Then
				ValueChanged("PageCount", _PageCount, Value)
				_PageCount = Value
				If Not _bSuppressDirty Then
					RaiseEvent PageCountChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The column metadata default of ((0)) matches the field's starting value of 0, so a new row
	''' and a database default agree.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Description("Party ID that created this record"), Category("Database Fields")> _
	Public Overridable Property CreateByUserID() As Int32
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal Value As Int32)
			If _CreateByUserID <> Value Then
				ValueChanged("CreateByUserID", _CreateByUserID, Value)
				_CreateByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The metadata default is (getdate()), while the field itself starts at DateTime.MinValue
	''' until a value is assigned.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Description("The date/time this record was created."), Category("Database Fields")> _
	Public Overridable Property CreateDate() As DateTime
		Get
			Return _CreateDate
		End Get
		Set(ByVal Value As DateTime)
			If _CreateDate <> Value Then
				ValueChanged("CreateDate", _CreateDate, Value)
				_CreateDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Description("Party ID that last modified this record."), Category("Database Fields")> _
	Public Overridable Property ModifyByUserID() As Int32
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal Value As Int32)
			If _ModifyByUserID <> Value Then
				ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
				_ModifyByUserID = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern as CreateDate: the metadata default is (getdate()), and the field starts at
	''' DateTime.MinValue.
	''' </summary>
	<DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Description("The last date/time this record was modified."), Category("Database Fields")> _
	Public Overridable Property ModifyDate() As DateTime
		Get
			Return _ModifyDate
		End Get
		Set(ByVal Value As DateTime)
			If _ModifyDate <> Value Then
				ValueChanged("ModifyDate", _ModifyDate, Value)
				_ModifyDate = Value
				If Not _bSuppressDirty Then
					RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The metadata describes this as filled for accepted eFile documents, so it can remain 0 on
	''' other rows.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseDocketID for accepted eFile documents.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID"), Description("CaseDocketID for accepted eFile documents."), Category("Database Fields")> _
	Public Overridable Property CaseDocketID() As Int32
		Get
			Return _CaseDocketID
		End Get
		Set(ByVal Value As Int32)
			If _CaseDocketID <> Value Then
				ValueChanged("CaseDocketID", _CaseDocketID, Value)
				_CaseDocketID = Value
				If Not _bSuppressDirty Then
					RaiseEvent CaseDocketIDChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	''' <summary>
	''' The column has an empty description in its metadata and is marked Obsolete for that reason.
	''' The setter itself behaves like the other integer columns.
	''' </summary>
	<DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Type"), Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
	Public Overridable Property Type() As Int32
		Get
			Return _Type
		End Get
		Set(ByVal Value As Int32)
			If _Type <> Value Then
				ValueChanged("Type", _Type, Value)
				_Type = Value
				If Not _bSuppressDirty Then
					RaiseEvent TypeChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property

	<DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Identifier field for referencing this EFileDocument.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CrossRefNumber"), Description("Identifier field for referencing this EFileDocument."), Category("Database Fields")> _
	Public Overridable Property CrossRefNumber() As String
		Get
			Return _CrossRefNumber
		End Get
		Set(ByVal Value As String)
			If _CrossRefNumber <> Value Then
				' Same 255-character limit, untrimmed comparison and trim-on-store as the other
				' limited text columns.
				If Value.Length > 255 Then
					Throw New MaxLengthExceededException(Value, 255, GetTableName, MethodBase.GetCurrentMethod().Name)
				Else
					ValueChanged("CrossRefNumber", _CrossRefNumber, Value)
					_CrossRefNumber = Value.Trim
				End If
				If Not _bSuppressDirty Then
					RaiseEvent CrossRefNumberChanged(Me, EventArgs.Empty)
				End If
			End If
		End Set
	End Property


End Class ' cBaseEfileDocument
