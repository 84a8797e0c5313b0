' Holds one row of the DocumentTemplateVersion table as an in-memory item, with typed properties
' over protected backing fields and a lazily loaded collection of the order rows that point back
' at this row. Every setter follows the same path. It skips an unchanged value, reports the old
' and new values to the base class through ValueChanged, stores the value, then raises the
' matching Changed event unless the base class's _bSuppressDirty flag is set. String setters also
' turn Nothing into an empty string, enforce a length limit where the column has one, and store
' the trimmed text. The order collection is cached in _FKT_DocumentTemplateOrders, which the ID
' setter and Dispose clear. The class is MustInherit, so callers always hold a derived type.
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' FENRIZATableInfo ties this class to the DocumentTemplateVersion table and names
''' cDocumentTemplateVersion and cDocumentTemplateVersions as the item and collection classes.
''' HasGlobalPointer:=True sits alongside the per-item GlobalClass reference declared below.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("DocumentTemplateVersion", "(DocumentTemplateVersion table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentTemplateVersion", CollectionClassName:="cDocumentTemplateVersions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
 Category("Foreign Parents"), _
 Description("(DocumentTemplateVersion table has no MS_Description Extended Property) - Individual Row Class for the DocumentTemplateVersion Table")> _
Public MustInherit Class cBaseDocumentTemplateVersion
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a global object only when it is not the shared one, so it stays Nothing for items that
    ''' use GlobalsShared. Dispose resets it to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared whenever no private instance was stored. Example:
            ' New(db, Nothing) and New(db, GlobalsShared) both leave _GlobalClass empty, and this
            ' property returns GlobalsShared in both cases.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property
    ''' <summary>
    ''' Binds the item to a given database and global object. Each is kept only when it differs from
    ''' the shared default, and Init runs last so it can see both.
    ''' </summary>
    Public Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared global leaves _GlobalClass empty. The order collection
        ' further down is built from this raw field, not from the GlobalClass property, so it
        ' receives Nothing in that case.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is replaced only by a database that is neither Nothing nor DataBaseShared.
        ' Otherwise it keeps whatever the base constructor left in it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Called after both references are stored, so Init and any override of it already see the
        ' database and global chosen above.
        Me.Init()
    End Sub
    ''' <summary>
    ''' VB calls the base class's parameterless constructor implicitly before this body runs.
    ''' _GlobalClass stays Nothing, so GlobalClass returns GlobalsShared for items built this way.
    ''' </summary>
    Public Sub New()
        Me.Init()
    End Sub

    ''' <summary>
    ''' Both constructors call this. _HasChildTable is set after MyBase.Init so that the base
    ''' initialisation cannot overwrite it.
    ''' </summary>
    Overrides Sub Init()
        MyBase.Init()
        ' Marks the item as having a child table, which is the DocumentTemplateOrders collection
        ' exposed further down.
        Me._HasChildTable = True
    End Sub

#Region " Parent Property "

    <Bindable(False), Browsable(False), ListBindable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentDocumentTemplateVersions() As cDocumentTemplateVersions
        Get
            ' Returns the base class's ParentCollection as cDocumentTemplateVersions, with no
            ' lookup of its own. The Bindable, Browsable and ListBindable attributes keep it out
            ' of data binding and property grids.
            Return ParentCollection
        End Get
    End Property

#End Region

#Region " Field Change Events "

    ''' <summary>
    ''' Event fired when the value in the "Id" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Id"" property changes."), _
    Category("Field Change Events")> _
    Public Event IdChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "UniqueId" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""UniqueId"" property changes."), _
    Category("Field Change Events")> _
    Public Event UniqueIdChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "PartyId" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""PartyId"" property changes."), _
    Category("Field Change Events")> _
    Public Event PartyIdChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "DocumentTemplateId" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DocumentTemplateId"" property changes."), _
    Category("Field Change Events")> _
    Public Event DocumentTemplateIdChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "CaseId" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseId"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseIdChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "CaseNumber" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseNumber"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseNumberChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "FileContent" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FileContent"" property changes."), _
    Category("Field Change Events")> _
    Public Event FileContentChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "FieldList" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FieldList"" property changes."), _
    Category("Field Change Events")> _
    Public Event FieldListChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "FieldValues" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FieldValues"" property changes."), _
    Category("Field Change Events")> _
    Public Event FieldValuesChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "IsQueued" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""IsQueued"" property changes."), _
    Category("Field Change Events")> _
    Public Event IsQueuedChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "IsSigned" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""IsSigned"" property changes."), _
    Category("Field Change Events")> _
    Public Event IsSignedChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "DateCreated" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DateCreated"" property changes."), _
    Category("Field Change Events")> _
    Public Event DateCreatedChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "DateModified" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DateModified"" property changes."), _
    Category("Field Change Events")> _
    Public Event DateModifiedChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "Title" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Title"" property changes."), _
    Category("Field Change Events")> _
    Public Event TitleChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "Description" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Description"" property changes."), _
    Category("Field Change Events")> _
    Public Event DescriptionChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "SignedDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""SignedDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event SignedDateChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "SentToQueueDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""SentToQueueDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event SentToQueueDateChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "DocumentType" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DocumentType"" property changes."), _
    Category("Field Change Events")> _
    Public Event DocumentTypeChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "CaseEventId" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseEventId"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseEventIdChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "WorkQueueTypeID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""WorkQueueTypeID"" property changes."), _
    Category("Field Change Events")> _
    Public Event WorkQueueTypeIDChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "Filed" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Filed"" property changes."), _
    Category("Field Change Events")> _
    Public Event FiledChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "FiledOn" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FiledOn"" property changes."), _
    Category("Field Change Events")> _
    Public Event FiledOnChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "PromptSelection" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""PromptSelection"" property changes."), _
    Category("Field Change Events")> _
    Public Event PromptSelectionChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "FilingResponse" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""FilingResponse"" property changes."), _
    Category("Field Change Events")> _
    Public Event FilingResponseChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "UnRejected" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""UnRejected"" property changes."), _
    Category("Field Change Events")> _
    Public Event UnRejectedChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserId" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserId"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyByUserIdChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler 
        
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserId" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserId"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateByUserIdChanged As EventHandler 
        
#End Region

#Region " Database Columns "


#Region " Properties "

    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Id")> _
    Public Overrides Property ID() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value is a no-op: no cache reset, no ValueChanged call and no
            ' event.
            If _Id <> Value Then
                ' The cached orders belong to the old Id, so they are dropped first. Example:
                ' changing Id from 5 to 7 makes the next DocumentTemplateOrders read query with
                ' @DocumentTemplateVersionID = 7. An empty collection cached while Id was 0 is
                ' likewise thrown away once a real Id is assigned.
                Me._FKT_DocumentTemplateOrders = Nothing
                ' The first argument is the column name "Id", not the property name ID. The old
                ' value is passed correctly only because _Id is assigned on the next line;
                ' swapping the two lines would hand the new value in twice.
                ValueChanged("Id", _Id, Value)
                _Id = Value
                ' While _bSuppressDirty is set only the event is skipped. The field has already
                ' changed and ValueChanged has already been called.
                If Not _bSuppressDirty Then RaiseEvent IdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.Guid, PrimaryKey:=False, Description:="", MaxLength:=16, DefaultValue:="(newid())", NativeType:="uniqueidentifier", OBTS:=False, ColumnName:="UniqueId")> _
    Public Overridable Property UniqueId() As System.Guid
        Get
            Return _UniqueId
        End Get
        Set(ByVal Value As System.Guid)
            ' Guids compare by value, so only a Guid with different contents counts as a change.
            If _UniqueId <> Value Then
                ValueChanged("UniqueId", _UniqueId, Value)
                ' The "(newid())" default in the attribute is a database default. Neither this
                ' setter nor the field initializer applies it in memory.
                _UniqueId = Value
                If Not _bSuppressDirty Then RaiseEvent UniqueIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyId")> _
    Public Overridable Property PartyId() As Integer
        Get
            Return _PartyId
        End Get
        Set(ByVal Value As Integer)
            If _PartyId <> Value Then
                ValueChanged("PartyId", _PartyId, Value)
                _PartyId = Value
                If Not _bSuppressDirty Then RaiseEvent PartyIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplateId")> _
    Public Overridable Property DocumentTemplateId() As Integer
        Get
            Return _DocumentTemplateId
        End Get
        Set(ByVal Value As Integer)
            ' No range check is made on ids here. Zero and negative numbers are stored as given,
            ' just as for PartyId.
            If _DocumentTemplateId <> Value Then
                ValueChanged("DocumentTemplateId", _DocumentTemplateId, Value)
                _DocumentTemplateId = Value
                If Not _bSuppressDirty Then RaiseEvent DocumentTemplateIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseId")> _
    Public Overridable Property CaseId() As Integer
        Get
            Return _CaseId
        End Get
        Set(ByVal Value As Integer)
            ' Unlike ID, changing this leaves the order cache alone. Only the ID setter clears
            ' _FKT_DocumentTemplateOrders.
            If _CaseId <> Value Then
                ValueChanged("CaseId", _CaseId, Value)
                _CaseId = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            ' Nothing is normalised to an empty string first. This keeps the later Length and Trim
            ' calls from failing, and a cleared value compares equal to the String.Empty
            ' initializer.
            If Value Is Nothing Then Value = String.Empty
            ' The untrimmed input is compared with the stored, trimmed text. Example: with "AB"
            ' stored, setting "AB " counts as a change: ValueChanged receives "AB" and "AB ", the
            ' field stays "AB", and CaseNumberChanged still fires.
            If _CaseNumber <> Value Then
                ' The limit of 100 matches MaxLength in the attribute and is checked before
                ' trimming. So 98 characters plus three trailing spaces (101) throws, even though
                ' only 98 would be stored. The exception carries the value, the limit, the table
                ' name and the setter's method name, which .NET reports as set_CaseNumber.
                If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("CaseNumber", _CaseNumber, Value)
                ' The getter returns this trimmed text, so input made only of spaces ends up
                ' stored as an empty string.
                _CaseNumber = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent CaseNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.Binary, PrimaryKey:=False, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="varbinary", OBTS:=False, ColumnName:="FileContent")> _
    Public Overridable Property FileContent() As Byte()
        Get
            Return _FileContent
        End Get
        Set(ByVal Value As Byte())
            ' IsNot compares array references, not bytes. A new array with identical bytes counts
            ' as a change, while editing the stored array in place bypasses this setter and raises
            ' no event.
            If _FileContent IsNot Value Then
                ValueChanged("FileContent", _FileContent, Value)
                ' The array is stored as given, including Nothing, with no size limit since the
                ' column's MaxLength is -1. The getter hands back this same reference, so a caller
                ' that edits it edits the item's data.
                _FileContent = Value
                If Not _bSuppressDirty Then RaiseEvent FileContentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldList")> _
    Public Overridable Property FieldList() As String
        Get
            Return _FieldList
        End Get
        Set(ByVal Value As String)
            ' Uses the same normalise, compare and trim sequence as CaseNumber, but has no length
            ' check because the column's MaxLength is -1.
            If Value Is Nothing Then Value = String.Empty
            If _FieldList <> Value Then
                ValueChanged("FieldList", _FieldList, Value)
                _FieldList = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent FieldListChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FieldValues")> _
    Public Overridable Property FieldValues() As String
        Get
            Return _FieldValues
        End Get
        Set(ByVal Value As String)
            ' Only leading and trailing whitespace is removed, so inner spacing and line breaks in
            ' the text are kept as given.
            If Value Is Nothing Then Value = String.Empty
            If _FieldValues <> Value Then
                ValueChanged("FieldValues", _FieldValues, Value)
                _FieldValues = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent FieldValuesChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IsQueued")> _
    Public Overridable Property IsQueued() As Boolean
        Get
            Return _IsQueued
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean fields start as False, so assigning False to a fresh item makes no
            ' ValueChanged call and raises no event.
            If _IsQueued <> Value Then
                ValueChanged("IsQueued", _IsQueued, Value)
                _IsQueued = Value
                If Not _bSuppressDirty Then RaiseEvent IsQueuedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IsSigned")> _
    Public Overridable Property IsSigned() As Boolean
        Get
            Return _IsSigned
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this leaves SignedDate untouched; the flag and the date are written by
            ' separate setters.
            If _IsSigned <> Value Then
                ValueChanged("IsSigned", _IsSigned, Value)
                _IsSigned = Value
                If Not _bSuppressDirty Then RaiseEvent IsSignedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="DateCreated")> _
    Public Overridable Property DateCreated() As Date
        Get
            Return _DateCreated
        End Get
        Set(ByVal Value As Date)
            ' Dates compare by value including the time part, so two values that differ only in
            ' milliseconds still count as a change.
            If _DateCreated <> Value Then
                ValueChanged("DateCreated", _DateCreated, Value)
                ' The field starts as Date Nothing, which in VB is DateTime.MinValue. The
                ' "(getdate())" default in the attribute is not applied in memory.
                _DateCreated = Value
                If Not _bSuppressDirty Then RaiseEvent DateCreatedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="DateModified")> _
    Public Overridable Property DateModified() As Date
        Get
            Return _DateModified
        End Get
        Set(ByVal Value As Date)
            ' Independent of ModifyDate further down; each has its own field, ValueChanged name
            ' and event.
            If _DateModified <> Value Then
                ValueChanged("DateModified", _DateModified, Value)
                _DateModified = Value
                If Not _bSuppressDirty Then RaiseEvent DateModifiedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Title of document template version
    ''' </summary>
    <Description("Title of document template version"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Title of document template version", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Title")> _
    Public Overridable Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Title <> Value Then
                ' Same 100-character limit as CaseNumber, also counted on the untrimmed input.
                If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Title", _Title, Value)
                _Title = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent TitleChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Description of document template version
    ''' </summary>
    <Description("Description of document template version"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description of document template version", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Description <> Value Then
                ValueChanged("Description", _Description, Value)
                _Description = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Date signed.
    ''' </summary>
    <Description("Date signed."), _
    Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date signed.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SignedDate")> _
    Public Overridable Property SignedDate() As Date
        Get
            Return _SignedDate
        End Get
        Set(ByVal Value As Date)
            ' Not linked to IsSigned. An item can have IsSigned True while SignedDate still holds
            ' DateTime.MinValue unless the caller sets both.
            If _SignedDate <> Value Then
                ValueChanged("SignedDate", _SignedDate, Value)
                _SignedDate = Value
                If Not _bSuppressDirty Then RaiseEvent SignedDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Date that the item was sent to queue
    ''' </summary>
    <Description("Date that the item was sent to queue"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date that the item was sent to queue", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SentToQueueDate")> _
    Public Overridable Property SentToQueueDate() As Date
        Get
            Return _SentToQueueDate
        End Get
        Set(ByVal Value As Date)
            ' Likewise independent of IsQueued; neither setter updates the other.
            If _SentToQueueDate <> Value Then
                ValueChanged("SentToQueueDate", _SentToQueueDate, Value)
                _SentToQueueDate = Value
                If Not _bSuppressDirty Then RaiseEvent SentToQueueDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Type of document, word or pdf
    ''' </summary>
    <Description("Type of document, word or pdf"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of document, word or pdf", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocumentType")> _
    Public Overridable Property DocumentType() As String
        Get
            Return _DocumentType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _DocumentType <> Value Then
                ' The limit here is 50, matching MaxLength:=50. The text itself is not checked
                ' against any list of document types.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("DocumentType", _DocumentType, Value)
                _DocumentType = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent DocumentTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' CaseEventId if this template was marked for case event scheduling.
    ''' </summary>
    <Description("CaseEventId if this template was marked for case event scheduling."), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseEventId if this template was marked for case event scheduling.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventId")> _
    Public Overridable Property CaseEventId() As Integer
        Get
            Return _CaseEventId
        End Get
        Set(ByVal Value As Integer)
            ' The setter accepts any integer and the field starts at 0. Nothing in this class
            ' gives 0 a special meaning.
            If _CaseEventId <> Value Then
                ValueChanged("CaseEventId", _CaseEventId, Value)
                _CaseEventId = Value
                If Not _bSuppressDirty Then RaiseEvent CaseEventIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="WorkQueueTypeID")> _
    Public Overridable Property WorkQueueTypeID() As Integer
        Get
            Return _WorkQueueTypeID
        End Get
        Set(ByVal Value As Integer)
            If _WorkQueueTypeID <> Value Then
                ' WorkQueueTypeID is spelt with a capital ID in the ColumnName, in the
                ' ValueChanged name and in the event. Renaming it means changing all three
                ' together.
                ValueChanged("WorkQueueTypeID", _WorkQueueTypeID, Value)
                _WorkQueueTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent WorkQueueTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Filed")> _
    Public Overridable Property Filed() As Boolean
        Get
            Return _Filed
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this flag does not set FiledOn or FilingResponse; each column has its own
            ' setter.
            If _Filed <> Value Then
                ValueChanged("Filed", _Filed, Value)
                _Filed = Value
                If Not _bSuppressDirty Then RaiseEvent FiledChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FiledOn")> _
    Public Overridable Property FiledOn() As Date
        Get
            Return _FiledOn
        End Get
        Set(ByVal Value As Date)
            If _FiledOn <> Value Then
                ValueChanged("FiledOn", _FiledOn, Value)
                _FiledOn = Value
                If Not _bSuppressDirty Then RaiseEvent FiledOnChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Prompt selections
    ''' </summary>
    <Description("Prompt selections"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Prompt selections", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PromptSelection")> _
    Public Overridable Property PromptSelection() As String
        Get
            Return _PromptSelection
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            ' The text is stored as given apart from trimming; nothing here parses or validates
            ' the selections.
            If _PromptSelection <> Value Then
                ValueChanged("PromptSelection", _PromptSelection, Value)
                _PromptSelection = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent PromptSelectionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Response received from when filing
    ''' </summary>
    <Description("Response received from when filing"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Response received from when filing", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FilingResponse")> _
    Public Overridable Property FilingResponse() As String
        Get
            Return _FilingResponse
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _FilingResponse <> Value Then
                ValueChanged("FilingResponse", _FilingResponse, Value)
                ' Trimmed like the other strings, so leading and trailing whitespace in a response
                ' is removed before it reaches the field.
                _FilingResponse = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent FilingResponseChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Has been sent as unrejected to external service
    ''' </summary>
    <Description("Has been sent as unrejected to external service"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Has been sent as unrejected to external service", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="UnRejected")> _
    Public Overridable Property UnRejected() As Boolean
        Get
            Return _UnRejected
        End Get
        Set(ByVal Value As Boolean)
            If _UnRejected <> Value Then
                ValueChanged("UnRejected", _UnRejected, Value)
                _UnRejected = Value
                If Not _bSuppressDirty Then RaiseEvent UnRejectedChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' None of the other setters update this or ModifyByUserId. Both change only when
            ' assigned directly.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserId")> _
    Public Overridable Property ModifyByUserId() As Integer
        Get
            Return _ModifyByUserId
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserId <> Value Then
                ValueChanged("ModifyByUserId", _ModifyByUserId, Value)
                _ModifyByUserId = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Like ModifyDate, this has no link to DateCreated. The table has both pairs of date
            ' columns, and each setter writes only its own field.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NO FIELD DESCRIPTION IN DATABASE
    ''' </summary>
    <System.Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), _
    Category("Database Fields"), _
    DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserId")> _
    Public Overridable Property CreateByUserId() As Integer
        Get
            Return _CreateByUserId
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserId <> Value Then
                ValueChanged("CreateByUserId", _CreateByUserId, Value)
                _CreateByUserId = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIdChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    

#End Region

#End Region

#Region "Private Variables"
    ''' <summary>
    ''' The backing fields are Protected, so derived classes can assign them directly. Such writes
    ''' skip the equality check, ValueChanged, trimming, length limits and the Changed events.
    ''' </summary>
    Protected _Id As Integer = 0
    Protected _UniqueId As Guid = Nothing
    Protected _PartyId As Integer = 0
    Protected _DocumentTemplateId As Integer = 0
    Protected _CaseId As Integer = 0
    Protected _CaseNumber As String = String.Empty
    ''' <summary>
    ''' Starts as Nothing, unlike the string fields, which start as String.Empty. FileContent can
    ''' therefore return Nothing on a fresh item.
    ''' </summary>
    Protected _FileContent As Byte() = Nothing
    Protected _FieldList As String = String.Empty
    Protected _FieldValues As String = String.Empty
    Protected _IsQueued As Boolean = False
    Protected _IsSigned As Boolean = False
    ''' <summary>
    ''' Date fields set to Nothing hold DateTime.MinValue rather than a null, since Date is a value
    ''' type.
    ''' </summary>
    Protected _DateCreated As Date = Nothing
    Protected _DateModified As Date = Nothing
    Protected _Title As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _SignedDate As Date = Nothing
    Protected _SentToQueueDate As Date = Nothing
    Protected _DocumentType As String = String.Empty
    Protected _CaseEventId As Integer = 0
    Protected _WorkQueueTypeID As Integer = 0
    Protected _Filed As Boolean = False
    Protected _FiledOn As Date = Nothing
    Protected _PromptSelection As String = String.Empty
    Protected _FilingResponse As String = String.Empty
    Protected _UnRejected As Boolean = False
    Protected _ModifyDate As Date = Nothing
    Protected _ModifyByUserId As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _CreateByUserId As Integer = 0

    ''' <summary>
    ''' This holds the cache for DocumentTemplateOrders. The ID setter, Dispose and a failed load clear it.
    ''' </summary>
    Protected _FKT_DocumentTemplateOrders As cDocumentTemplateOrders = Nothing

#End Region

#Region "Public Foreign Key Parent Properties"
    '// FK Parent Object Property 
    <ForeignKeyTable("tblDocumentTemplateOrder", "DocumentTemplateVersionID", "DocumentTemplateVersion", "Id", CascadeSave:=True), _
    Description("Returns a Collection of rows from dbo.DocumentTemplateVersion ((DocumentTemplateVersion table has no MS_Description Extended Property)) based on values of DocumentTemplateVersionID "), _
    Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property DocumentTemplateOrders() As cDocumentTemplateOrders
        Get
            ' The order rows are loaded once, on first read, and the same collection is returned
            ' after that. It is rebuilt only after the ID setter, Dispose or a failed load clears
            ' the cached field.
            If _FKT_DocumentTemplateOrders Is Nothing Then
                ' Built from the raw _DB_ and _GlobalClass fields. An item that uses the shared
                ' global therefore passes Nothing here, not the GlobalClass fallback.
                _FKT_DocumentTemplateOrders = New cDocumentTemplateOrders(_DB_, _GlobalClass)
                ' For an item whose ID is 0 or below, no query runs and an empty collection is
                ' cached. Example: reading this with Id 0 caches an empty collection. Setting Id
                ' to 12 clears it, and the next read queries for 12.
                If ID > 0 Then
                    ' The column list and table name come from the collection itself, so the
                    ' SELECT always matches its fields. WITH (NOLOCK) is a SQL Server hint that
                    ' reads without shared locks and can return uncommitted rows.
                    Dim Sql = "SELECT " & _FKT_DocumentTemplateOrders.GetCSVListofDBFields & " FROM " & _FKT_DocumentTemplateOrders.GetTableName & " WITH (NOLOCK) WHERE DocumentTemplateVersionID = @DocumentTemplateVersionID"
                    Dim cmd = _DB.GetCommand(Sql)
                    ' The Id is passed as a command parameter rather than concatenated into the
                    ' SQL text.
                    cmd.Parameters.Add(_DB.Param("@DocumentTemplateVersionID", Me.ID))
                    Try
                        _FKT_DocumentTemplateOrders.Load(cmd)
                    Catch
                        ' Clearing the field before rethrowing keeps a half-loaded collection out
                        ' of the cache, so the next read runs the query again. The parent links
                        ' below are never set on the failed collection.
                        _FKT_DocumentTemplateOrders = Nothing
                        Throw
                    Finally
                        ' The command is disposed as soon as Load returns or throws. The loaded rows are held by
                        ' the collection, not the command.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links and InitChildClass run for both a loaded and an empty
                ' collection. Even a new item's collection therefore knows its owner before it is
                ' returned.
                _FKT_DocumentTemplateOrders.ParentItem = Me
                _FKT_DocumentTemplateOrders.ParentDocumentTemplateVersion = Me
                Me.InitChildClass(_FKT_DocumentTemplateOrders)
            End If
            Return _FKT_DocumentTemplateOrders
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Base disposal runs first, then the cached orders and the private global reference are
    ''' dropped. After this, GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_DocumentTemplateOrders = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
