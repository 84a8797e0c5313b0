' Defines the abstract row object for one DocumentTemplate record: the table's columns as
' change-tracked properties, plus three child collections loaded on demand. Each column setter
' does nothing when the value is unchanged. Otherwise it reports the old and new values to
' ValueChanged, stores the new value (trimmed for strings) and raises the matching Changed event
' unless dirty tracking is suppressed. The child collection properties each query their table by
' this row's ID on first read, cache the result and wire it back to this object as parent.
' Changing ID clears the cached court-type collection, and Dispose drops all three caches along
' with the per-instance global reference.
Imports ElvaRo
Imports PTGCSLib
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Reflection
''' <summary>
''' The attributes carry the table-level metadata the framework reads for this class. The class is
''' MustInherit, and its child-collection properties cast Me to cDocumentTemplate, so a working
''' instance must be a cDocumentTemplate or a type derived from it.
''' </summary>
<Serializable(), FENRIZATableInfo("DocumentTemplate", _
"(DocumentTemplate table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.Complex, _
FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cDocumentTemplate", _
CollectionClassName:="cDocumentTemplates", _
IsAdminClass:=False, _
HasGlobalPointer:=True, _
IsSettingsClass:=False)> _
<CategoryAttribute("Foreign Parents")> _
<Description("(DocumentTemplate table has no MS_Description Extended Property) - Individual Row Class for the DocumentTemplate Table")> Public MustInherit Class cBaseDocumentTemplate
    Inherits FENRIZABaseClassItem


    ''' <summary>
    ''' Per-instance global object, used only when the constructor is given one that differs from
    ''' the shared instance. While it is Nothing, GlobalClass returns the shared instance instead.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ' Column Class Variable Declarations
    Protected _Id As Int32 = 0
    ''' <summary>
    ''' Each column field below holds the raw value behind its property. The initial values are the
    ''' language defaults (0, False, empty string or the type's default), so a new object reads as
    ''' empty until it is loaded or assigned.
    ''' </summary>
    Protected _UniqueId As Guid = Nothing
    Protected _PartyId As Int32 = 0
    Protected _FileName As String = String.Empty
    Protected _FileExtension As String = String.Empty
    ''' <summary>
    ''' Stays Nothing until content is assigned or loaded, so callers reading FileContent must allow
    ''' for a Nothing array as well as an empty one.
    ''' </summary>
    Protected _FileContent() As Byte = Nothing
    Protected _FieldList As String = String.Empty
    Protected _IsPrivate As Boolean = False
    ''' <summary>
    ''' Assigning Nothing to a DateTime gives DateTime.MinValue, so every date field here reads as
    ''' MinValue on a fresh object, not as a null date.
    ''' </summary>
    Protected _DateCreated As DateTime = Nothing
    Protected _DateModified As DateTime = Nothing
    Protected _ModifiedById As Int32 = 0
    Protected _Description As String = String.Empty
    Protected _Title As String = String.Empty
    Protected _Thumbnail As String = String.Empty
    Protected _Folder As String = String.Empty
    Protected _DocumentTemplateID As Int32 = 0
    Protected _DocketCodeId As Int32 = 0
    Protected _PromptForCaseEvent As Boolean = False
    Protected _WorkQueueTypeID As Int32 = 0
    Protected _ActionID As Int32 = 0
    Protected _Type As Int32 = 0
    Protected _ModifyDate As DateTime = Nothing
    Protected _ModifyByUserId As Int32 = 0
    Protected _CreateDate As DateTime = Nothing
    Protected _CreateByUserId As Int32 = 0
    '''''''''''''''''''''''''''''''
    ' Child Table collection declarations
    Protected _FKT_DocumentTemplateCourtTypes As cDocumentTemplateCourtTypes = Nothing
    ''' <summary>
    ''' The three child collection caches stay Nothing until the matching property is first read.
    ''' Setting one back to Nothing makes the next read run a fresh query against the database.
    ''' </summary>
    Protected _FKT_DocumentTemplatePartys As cDocumentTemplatePartys = Nothing
    Protected _FKT_DocumentTemplatePromptLinks As cDocumentTemplatePromptLinks = Nothing

    ''' <summary>
    ''' Resolves the global object for this row: the instance-specific one when present, otherwise
    ''' CourtDataLayer.GlobalsShared. The result is never the stored field alone, so callers should
    ''' read this property rather than _GlobalClass.
    ''' </summary>
    ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The instance field wins whenever it is set. The constructor sets it only for a
            ' non-shared global, and Dispose clears it again.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Builds a row bound to a specific database and global object. Passing the shared instances,
    ''' or Nothing, leaves the per-instance fields unset, so the row falls back to the shared ones.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing the shared global here would be redundant, because GlobalClass already falls
        ' back to it. Keeping the field Nothing in that case also means child collections are
        ' constructed with Nothing for their global argument.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Mirrors the global handling: _DB_ is overwritten only for a database object other than
        ' CourtDataLayer.DataBaseShared. It is never overwritten with Nothing.
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the per-instance database and global have been assigned, so any set-up
        ' it does already sees them.
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless form assigns no database or global of its own. GlobalClass therefore
    ''' always resolves to the shared instance for rows built this way, until something else sets
    ''' _GlobalClass.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Runs the base initialisation first, then flags that this row has child tables. That matches
    ''' the three collection properties below, whose ForeignKeyTable attributes mark them
    ''' CascadeSave.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so a base reset of the flag cannot overwrite it.
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' A property that will return the ParentCollection as an Item.  This can then be used 
    ''' to navigate up the hierarchy of Parent Collections.
    ''' </summary>
    <Browsable(False), _
    Bindable(False), _
    ListBindable(False), _
    Description("Parent Type Collection, if Available")> _
    Overridable ReadOnly Property ParentDocumentTemplates() As cDocumentTemplates
        Get
            ' Returns Nothing when the row belongs to no collection. If the parent collection is
            ' of another type, CType throws InvalidCastException instead of returning Nothing.
            Return CType(ParentCollection, cDocumentTemplates)
        End Get
    End Property

    ''' <summary>
    ''' Event fired when the value in the &quot;Id&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Id"" property changes."), _
        Category("Field Change Events")> Event IdChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;UniqueId&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""UniqueId"" property changes."), _
        Category("Field Change Events")> Event UniqueIdChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;PartyId&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""PartyId"" property changes."), _
        Category("Field Change Events")> Event PartyIdChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;FileName&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FileName"" property changes."), _
        Category("Field Change Events")> Event FileNameChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;FileExtension&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FileExtension"" property changes."), _
        Category("Field Change Events")> Event FileExtensionChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;FileContent&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FileContent"" property changes."), _
        Category("Field Change Events")> Event FileContentChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;FieldList&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FieldList"" property changes."), _
        Category("Field Change Events")> Event FieldListChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;IsPrivate&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""IsPrivate"" property changes."), _
        Category("Field Change Events")> Event IsPrivateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;DateCreated&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DateCreated"" property changes."), _
        Category("Field Change Events")> Event DateCreatedChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;DateModified&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DateModified"" property changes."), _
        Category("Field Change Events")> Event DateModifiedChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;ModifiedById&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifiedById"" property changes."), _
        Category("Field Change Events")> Event ModifiedByIdChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;Description&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Description"" property changes."), _
        Category("Field Change Events")> Event DescriptionChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;Title&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Title"" property changes."), _
        Category("Field Change Events")> Event TitleChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;Thumbnail&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Thumbnail"" property changes."), _
        Category("Field Change Events")> Event ThumbnailChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;Folder&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Folder"" property changes."), _
        Category("Field Change Events")> Event FolderChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;DocumentTemplateID&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DocumentTemplateID"" property changes."), _
        Category("Field Change Events")> Event DocumentTemplateIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;DocketCodeId&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DocketCodeId"" property changes."), _
        Category("Field Change Events")> Event DocketCodeIdChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;PromptForCaseEvent&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""PromptForCaseEvent"" property changes."), _
        Category("Field Change Events")> Event PromptForCaseEventChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;WorkQueueTypeID&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""WorkQueueTypeID"" property changes."), _
        Category("Field Change Events")> Event WorkQueueTypeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;ActionID&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ActionID"" property changes."), _
        Category("Field Change Events")> Event ActionIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;Type&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Type"" property changes."), _
        Category("Field Change Events")> Event TypeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;ModifyDate&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
        Category("Field Change Events")> Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;ModifyByUserId&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserId"" property changes."), _
        Category("Field Change Events")> Event ModifyByUserIdChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;CreateDate&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
        Category("Field Change Events")> Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the &quot;CreateByUserId&quot; property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserId"" property changes."), _
        Category("Field Change Events")> Event CreateByUserIdChanged As EventHandler

    ''' <summary>
    ''' Primary key of the row. The setter here is the only one that also invalidates a child cache,
    ''' and the child collection properties use this value both to decide whether to query and as
    ''' the query's parameter.
    ''' </summary>
    <DBColumn(False, _
    DbType.Int32, _
    PrimaryKey:=True, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="Id"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overrides Property ID() As Int32
        Get
            Return _Id
        End Get
        Set(ByVal value As Int32)
            ' Equal values return at once, so assigning the current ID neither clears the cache
            ' nor raises IdChanged.
            If _Id <> value Then
                ' clear any looked up or FK foreign tables
                _FKT_DocumentTemplateCourtTypes = Nothing
                ' ValueChanged is called before the field is overwritten, so it receives both the
                ' old value (_Id) and the new one. Every setter in the class follows this
                ' report-then-assign order.
                ValueChanged("Id", _Id, value)
                _Id = value
                ' When _bSuppressDirty is True, the field and ValueChanged still update, but no
                ' Changed event is raised. The same rule holds in every setter below.
                If Not _bSuppressDirty Then RaiseEvent IdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Guid, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=16, _
    DefaultValue:="(newid())", _
    NativeType:="uniqueidentifier", _
    OBTS:=False, _
    ColumnName:="UniqueId"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property UniqueId() As Guid
        Get
            Return _UniqueId
        End Get
        Set(ByVal value As Guid)
            ' Guid is a value type, so this compares contents. A new Guid equal to the stored one
            ' counts as no change.
            If _UniqueId <> value Then
                ValueChanged("UniqueId", _UniqueId, value)
                _UniqueId = value
                If Not _bSuppressDirty Then RaiseEvent UniqueIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(False, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="PartyId"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property PartyId() As Int32
        Get
            Return _PartyId
        End Get
        Set(ByVal value As Int32)
            ' Same pattern as ID, minus the cache clearing: no range check, and 0 is accepted like
            ' any other value.
            If _PartyId <> value Then
                ValueChanged("PartyId", _PartyId, value)
                _PartyId = value
                If Not _bSuppressDirty Then RaiseEvent PartyIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=250, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="FileName"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing as an empty string, so assigning Nothing while
            ' the field is empty is a no-op. Assigning Nothing over a non-empty name reaches the
            ' Length check and throws NullReferenceException there.
            If _FileName <> value Then
                ' The 250 limit matches MaxLength in the DBColumn attribute. It is checked on the
                ' untrimmed input, so a value of 252 characters with three trailing spaces is
                ' rejected even though 249 characters would be stored.
                If value.Length > 250 Then Throw New MaxLengthExceededException(value, 250, GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("FileName", _FileName, value)
                ' Only the trimmed text is kept, while ValueChanged above saw the untrimmed value.
                ' Assigning "abc " over a stored "abc" therefore passes the inequality test and
                ' raises the event, yet leaves the field unchanged.
                _FileName = value.Trim
                If Not _bSuppressDirty Then RaiseEvent FileNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=10, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="FileExtension"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property FileExtension() As String
        Get
            Return _FileExtension
        End Get
        Set(ByVal value As String)
            ' Follows FileName with a 10-character limit. The length test runs before trimming,
            ' and Nothing over a non-empty value throws at that test.
            If _FileExtension <> value Then
                ' For example, ".docx" (5 characters) passes, while an 11-character value throws
                ' MaxLengthExceededException, which carries the value, the limit, the table name
                ' and the setter's own method name.
                If value.Length > 10 Then Throw New MaxLengthExceededException(value, 10, GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("FileExtension", _FileExtension, value)
                _FileExtension = value.Trim
                If Not _bSuppressDirty Then RaiseEvent FileExtensionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Binary, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=-1, _
    DefaultValue:="", _
    NativeType:="varbinary", _
    OBTS:=False, _
    ColumnName:="FileContent"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property FileContent() As Byte()
        Get
            Return _FileContent
        End Get
        Set(ByVal value As Byte())
            ' Compares references, not bytes. Assigning a new array with identical contents counts
            ' as a change and raises FileContentChanged, while editing the stored array in place
            ' bypasses ValueChanged and the event entirely.
            If _FileContent IsNot value Then
                ValueChanged("FileContent", _FileContent, value)
                _FileContent = value
                If Not _bSuppressDirty Then RaiseEvent FileContentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=-1, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="FieldList"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property FieldList() As String
        Get
            Return _FieldList
        End Get
        Set(ByVal value As String)
            ' No length check, since the column is varchar with MaxLength -1. Any non-Nothing
            ' string is accepted.
            If _FieldList <> value Then
                ValueChanged("FieldList", _FieldList, value)
                ' Trim is called on the incoming value after ValueChanged has already run.
                ' Assigning Nothing over a non-empty list therefore throws here, once ValueChanged
                ' has seen the change.
                _FieldList = value.Trim
                If Not _bSuppressDirty Then RaiseEvent FieldListChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="IsPrivate"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property IsPrivate() As Boolean
        Get
            Return _IsPrivate
        End Get
        Set(ByVal value As Boolean)
            ' Boolean fields use plain value equality. Setting True twice raises IsPrivateChanged
            ' once, on the first change only.
            If _IsPrivate <> value Then
                ValueChanged("IsPrivate", _IsPrivate, value)
                _IsPrivate = value
                If Not _bSuppressDirty Then RaiseEvent IsPrivateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(False, _
    DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=8, _
    DefaultValue:="(getdate())", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="DateCreated"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property DateCreated() As DateTime
        Get
            Return _DateCreated
        End Get
        Set(ByVal value As DateTime)
            ' DateTime equality compares the stored ticks. A value that differs only in
            ' milliseconds still counts as a change and raises DateCreatedChanged.
            If _DateCreated <> value Then
                ValueChanged("DateCreated", _DateCreated, value)
                _DateCreated = value
                If Not _bSuppressDirty Then RaiseEvent DateCreatedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=8, _
    DefaultValue:="", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="DateModified"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property DateModified() As DateTime
        Get
            Return _DateModified
        End Get
        Set(ByVal value As DateTime)
            If _DateModified <> value Then
                ValueChanged("DateModified", _DateModified, value)
                _DateModified = value
                If Not _bSuppressDirty Then RaiseEvent DateModifiedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="ModifiedById"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property ModifiedById() As Int32
        Get
            Return _ModifiedById
        End Get
        Set(ByVal value As Int32)
            If _ModifiedById <> value Then
                ValueChanged("ModifiedById", _ModifiedById, value)
                _ModifiedById = value
                If Not _bSuppressDirty Then RaiseEvent ModifiedByIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Description for the template
    ''' </summary>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="Description for the template", _
    MaxLength:=-1, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="Description"), _
    Category("Database Fields"), _
    Description("Description for the template")> Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            ' An unbounded varchar like FieldList, stored trimmed. The untrimmed value decides
            ' whether a change happened, so trailing whitespace alone can raise
            ' DescriptionChanged.
            If _Description <> value Then
                ValueChanged("Description", _Description, value)
                _Description = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Title of document template
    ''' </summary>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="Title of document template", _
    MaxLength:=100, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="Title"), _
    Category("Database Fields"), _
    Description("Title of document template")> Overridable Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            If _Title <> value Then
                ' The 100-character limit applies to the raw input before trimming, the same as
                ' FileName and Folder.
                If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("Title", _Title, value)
                _Title = value.Trim
                If Not _bSuppressDirty Then RaiseEvent TitleChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Base 64 image of template preview
    ''' </summary>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="Base 64 image of template preview", _
    MaxLength:=-1, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="Thumbnail"), _
    Category("Database Fields"), _
    Description("Base 64 image of template preview")> Overridable Property Thumbnail() As String
        Get
            Return _Thumbnail
        End Get
        Set(ByVal value As String)
            ' Stored trimmed with no length limit. Trimming removes only leading and trailing
            ' whitespace, so the text is otherwise kept exactly as given.
            If _Thumbnail <> value Then
                ValueChanged("Thumbnail", _Thumbnail, value)
                _Thumbnail = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ThumbnailChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Folder the document template is in.
    ''' </summary>
    <DBColumn(True, _
    DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="Folder the document template is in.", _
    MaxLength:=255, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="Folder"), _
    Category("Database Fields"), _
    Description("Folder the document template is in.")> Overridable Property Folder() As String
        Get
            Return _Folder
        End Get
        Set(ByVal value As String)
            If _Folder <> value Then
                ' The 255 limit matches the column's MaxLength. A value of exactly 255 characters
                ' is allowed, and 256 throws before ValueChanged runs.
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, MethodBase.GetCurrentMethod.Name)
                ValueChanged("Folder", _Folder, value)
                _Folder = value.Trim
                If Not _bSuppressDirty Then RaiseEvent FolderChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="DocumentTemplateID"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property DocumentTemplateID() As Int32
        Get
            Return _DocumentTemplateID
        End Get
        Set(ByVal value As Int32)
            ' This is a separate column from ID. The child collection queries below filter their
            ' DocumentTemplateID column by this row's ID, never by this property, and changing it
            ' clears no cache.
            If _DocumentTemplateID <> value Then
                ValueChanged("DocumentTemplateID", _DocumentTemplateID, value)
                _DocumentTemplateID = value
                If Not _bSuppressDirty Then RaiseEvent DocumentTemplateIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="DocketCodeId"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property DocketCodeId() As Int32
        Get
            Return _DocketCodeId
        End Get
        Set(ByVal value As Int32)
            If _DocketCodeId <> value Then
                ValueChanged("DocketCodeId", _DocketCodeId, value)
                _DocketCodeId = value
                If Not _bSuppressDirty Then RaiseEvent DocketCodeIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Wether to prompt for case event on generation
    ''' </summary>
    <DBColumn(True, _
    DbType.Boolean, _
    PrimaryKey:=False, _
    Description:="Wether to prompt for case event on generation", _
    MaxLength:=1, _
    DefaultValue:="", _
    NativeType:="bit", _
    OBTS:=False, _
    ColumnName:="PromptForCaseEvent"), _
    Category("Database Fields"), _
    Description("Wether to prompt for case event on generation")> Overridable Property PromptForCaseEvent() As Boolean
        Get
            Return _PromptForCaseEvent
        End Get
        Set(ByVal value As Boolean)
            If _PromptForCaseEvent <> value Then
                ValueChanged("PromptForCaseEvent", _PromptForCaseEvent, value)
                _PromptForCaseEvent = value
                If Not _bSuppressDirty Then RaiseEvent PromptForCaseEventChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="WorkQueueTypeID"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property WorkQueueTypeID() As Int32
        Get
            Return _WorkQueueTypeID
        End Get
        Set(ByVal value As Int32)
            If _WorkQueueTypeID <> value Then
                ValueChanged("WorkQueueTypeID", _WorkQueueTypeID, value)
                _WorkQueueTypeID = value
                If Not _bSuppressDirty Then RaiseEvent WorkQueueTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="ActionID"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property ActionID() As Int32
        Get
            Return _ActionID
        End Get
        Set(ByVal value As Int32)
            If _ActionID <> value Then
                ValueChanged("ActionID", _ActionID, value)
                _ActionID = value
                If Not _bSuppressDirty Then RaiseEvent ActionIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Type of DocumentTemplate, 0 - Case, 1 - Efile
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Type of DocumentTemplate, 0 - Case, 1 - Efile", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="Type"), _
    Category("Database Fields"), _
    Description("Type of DocumentTemplate, 0 - Case, 1 - Efile")> Overridable Property [Type]() As Int32
        Get
            Return _Type
        End Get
        Set(ByVal value As Int32)
            ' The property name is bracketed because Type is a VB keyword. Its setter adds nothing
            ' to the common pattern, so values outside those listed in the summary are stored as
            ' given.
            If _Type <> value Then
                ValueChanged("Type", _Type, value)
                _Type = value
                If Not _bSuppressDirty Then RaiseEvent TypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=8, _
    DefaultValue:="", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="ModifyDate"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As DateTime)
            ' ModifyDate, ModifyByUserId, CreateDate and CreateByUserId are set only by the caller
            ' or by loading. No code here stamps them on change.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="ModifyByUserId"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property ModifyByUserId() As Int32
        Get
            Return _ModifyByUserId
        End Get
        Set(ByVal value As Int32)
            If _ModifyByUserId <> value Then
                ValueChanged("ModifyByUserId", _ModifyByUserId, value)
                _ModifyByUserId = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=8, _
    DefaultValue:="", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="CreateDate"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As DateTime)
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (no field description in schema)
    ''' </summary>
    <DBColumn(True, _
    DbType.Int32, _
    PrimaryKey:=False, _
    Description:="", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="CreateByUserId"), _
    Category("Database Fields"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> Overridable Property CreateByUserId() As Int32
        Get
            Return _CreateByUserId
        End Get
        Set(ByVal value As Int32)
            ' Last column setter. Like the others, it leaves the dirty state to ValueChanged and
            ' only raises its own event.
            If _CreateByUserId <> value Then
                ValueChanged("CreateByUserId", _CreateByUserId, value)
                _CreateByUserId = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

''' <summary>
''' Lazily builds and caches this row's court-type children. The first read creates the collection,
''' fills it from the database when the row has a positive ID, links it back to this row and
''' initialises it. Later reads return the same cached object until ID changes or Dispose clears it.
''' </summary>
<ForeignKeyTable("tblDocumentTemplateCourtType", _
"DocumentTemplateID", _
"DocumentTemplate", _
"Id", _
CascadeSave:=True), _
CategoryAttribute("ForeignKeyChildProperty"), _
Description("Returns a Collection of rows from dbo.DocumentTemplate ((DocumentTemplate table has no MS_Description Extended Property)) based on values of DocumentTemplateID ")> Overridable ReadOnly Property DocumentTemplateCourtTypes() As cDocumentTemplateCourtTypes
Get
' The cache test makes the query run at most once per cached instance, so edits made to the
' returned collection survive repeated reads of the property.
If _FKT_DocumentTemplateCourtTypes Is Nothing Then
	' Constructed with this row's database and per-instance global. The collection's own
	' GetCSVListofDBFields and GetTableName then drive the SELECT, so the column list follows that
	' class.
	_FKT_DocumentTemplateCourtTypes = New cDocumentTemplateCourtTypes(_DB_, _GlobalClass)
	' A row with ID 0 or below has not been stored, so nothing is queried. For example, a row with
	' ID 0 gets an empty collection that is still linked to this row, ready for new children.
	If Me.ID > 0 Then
		' Column and table names come from the collection object, and only the key is a parameter.
		' WITH (NOLOCK) is the SQL Server table hint that reads without shared locks, so
		' uncommitted rows may appear in the result.
		Dim sSqlDTT As String = "SELECT " & _
		_FKT_DocumentTemplateCourtTypes.GetCSVListofDBFields & " FROM " & _
		_FKT_DocumentTemplateCourtTypes.GetTableName & " WITH (NOLOCK)" & _
		" WHERE DocumentTemplateID = @DocumentTemplateID"
		' The command comes from _DB, and the Finally block below disposes it whether Load
		' succeeds or fails.
		Dim dbCmd As DbCommand = _DB.GetCommand(sSqlDTT)
		' The key is bound as a parameter rather than concatenated into the SQL. It is read from
		' ID at this moment, so a later ID change needs the cache clear in the ID setter to take
		' effect.
		dbCmd.Parameters.Add(_DB.Param("@DocumentTemplateID", ID))
		' If Load throws, the field is reset to Nothing so a later read queries
		' again. dbCmd is disposed in either case.
		Try
			' Load fills the new collection from the command's results. On success, control
			' continues to the parent linking below.
			_FKT_DocumentTemplateCourtTypes.Load(dbCmd)
		Catch
			_FKT_DocumentTemplateCourtTypes = Nothing
			Throw
		Finally
			dbCmd.Dispose()
		End Try
	End If
	' Linking runs for both loaded and empty collections. Both parent references must be in place
	' before InitChildClass, so code that runs from it can navigate back to this row.
	_FKT_DocumentTemplateCourtTypes.ParentItem = Me
	' This cast succeeds only when the object is a cDocumentTemplate or a type derived from it.
	' Any other subclass of this base throws InvalidCastException here, after the query has
	' already run.
	_FKT_DocumentTemplateCourtTypes.ParentDocumentTemplate = CType(Me, cDocumentTemplate)
	' Called last, once the collection is filled and parented. Its effect is defined in the base
	' class.
	InitChildClass(_FKT_DocumentTemplateCourtTypes)
End If
' Returns the cached instance, so two callers reading this property share and edit the same
' collection.
Return _FKT_DocumentTemplateCourtTypes
End Get
End Property

''' <summary>
''' Same lazy-load, cache and link sequence as DocumentTemplateCourtTypes, applied to the party
''' child table. Unlike the court types, this cache is cleared by Dispose alone, not by an ID
''' change.
''' </summary>
<ForeignKeyTable("tblDocumentTemplateParty", _
"DocumentTemplateID", _
"DocumentTemplate", _
"Id", _
CascadeSave:=True), _
CategoryAttribute("ForeignKeyChildProperty"), _
Description("Returns a Collection of rows from dbo.DocumentTemplate ((DocumentTemplate table has no MS_Description Extended Property)) based on values of DocumentTemplateID ")> Overridable ReadOnly Property DocumentTemplatePartys() As cDocumentTemplatePartys
Get
If _FKT_DocumentTemplatePartys Is Nothing Then
	_FKT_DocumentTemplatePartys = New cDocumentTemplatePartys(_DB_, _GlobalClass)
	' Unstored rows (ID 0 or below) get an empty, parented collection without any database round
	' trip.
	If Me.ID > 0 Then
		Dim sSqlDTT As String = "SELECT " & _
		_FKT_DocumentTemplatePartys.GetCSVListofDBFields & " FROM " & _
		_FKT_DocumentTemplatePartys.GetTableName & " WITH (NOLOCK)" & _
		" WHERE DocumentTemplateID = @DocumentTemplateID"
		Dim dbCmd As DbCommand = _DB.GetCommand(sSqlDTT)
		dbCmd.Parameters.Add(_DB.Param("@DocumentTemplateID", ID))
		Try
			' Any failure inside Load, including a database error, triggers the reset and rethrow
			' in the Catch block below.
			_FKT_DocumentTemplatePartys.Load(dbCmd)
		Catch
			' Clearing the field before rethrowing keeps a half-filled collection from being
			' cached, so the next read retries the whole query.
			_FKT_DocumentTemplatePartys = Nothing
			Throw
		Finally
			dbCmd.Dispose()
		End Try
	End If
	_FKT_DocumentTemplatePartys.ParentItem = Me
	_FKT_DocumentTemplatePartys.ParentDocumentTemplate = CType(Me, cDocumentTemplate)
	InitChildClass(_FKT_DocumentTemplatePartys)
End If
Return _FKT_DocumentTemplatePartys
End Get
End Property

''' <summary>
''' Same lazy-load, cache and link sequence again, applied to the prompt-link child table. The
''' ForeignKeyTable attribute marks it CascadeSave like the other two.
''' </summary>
<ForeignKeyTable("tblDocumentTemplatePromptLink", _
"DocumentTemplateID", _
"DocumentTemplate", _
"Id", _
CascadeSave:=True), _
CategoryAttribute("ForeignKeyChildProperty"), _
Description("Returns a Collection of rows from dbo.DocumentTemplate ((DocumentTemplate table has no MS_Description Extended Property)) based on values of DocumentTemplateID ")> Overridable ReadOnly Property DocumentTemplatePromptLinks() As cDocumentTemplatePromptLinks
Get
If _FKT_DocumentTemplatePromptLinks Is Nothing Then
	_FKT_DocumentTemplatePromptLinks = New cDocumentTemplatePromptLinks(_DB_, _GlobalClass)
	' The same positive-ID guard applies, so a new template reads back an empty prompt-link
	' collection until it has a stored key.
	If Me.ID > 0 Then
		Dim sSqlDTT As String = "SELECT " & _
		_FKT_DocumentTemplatePromptLinks.GetCSVListofDBFields & " FROM " & _
		_FKT_DocumentTemplatePromptLinks.GetTableName & " WITH (NOLOCK)" & _
		" WHERE DocumentTemplateID = @DocumentTemplateID"
		Dim dbCmd As DbCommand = _DB.GetCommand(sSqlDTT)
		dbCmd.Parameters.Add(_DB.Param("@DocumentTemplateID", ID))
		Try
			' A failure here resets the cache and rethrows, and the Finally block still disposes
			' the command.
			_FKT_DocumentTemplatePromptLinks.Load(dbCmd)
		Catch
			_FKT_DocumentTemplatePromptLinks = Nothing
			Throw
		Finally
			dbCmd.Dispose()
		End Try
	End If
	' Parent references are set only when Load completes, since the Catch block rethrows before
	' reaching this line.
	_FKT_DocumentTemplatePromptLinks.ParentItem = Me
	_FKT_DocumentTemplatePromptLinks.ParentDocumentTemplate = CType(Me, cDocumentTemplate)
	InitChildClass(_FKT_DocumentTemplatePromptLinks)
End If
Return _FKT_DocumentTemplatePromptLinks
End Get
End Property

''' <summary>
''' Releases this row's references after the base class has done its own disposal.
''' </summary>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
' Base disposal runs first, while the child caches and global reference are still set, so base
' logic can still reach them.
MyBase.Dispose(disposing)
' These lines drop the cached child collections without calling Dispose on them. A property read
' after disposal would therefore build and query a new collection.
If _FKT_DocumentTemplateCourtTypes IsNot Nothing Then _FKT_DocumentTemplateCourtTypes = Nothing
If _FKT_DocumentTemplatePartys IsNot Nothing Then _FKT_DocumentTemplatePartys = Nothing
If _FKT_DocumentTemplatePromptLinks IsNot Nothing Then _FKT_DocumentTemplatePromptLinks = Nothing
' With the field cleared, GlobalClass falls back to CourtDataLayer.GlobalsShared for any later
' read.
If _GlobalClass IsNot Nothing Then _GlobalClass = Nothing
End Sub

End Class
