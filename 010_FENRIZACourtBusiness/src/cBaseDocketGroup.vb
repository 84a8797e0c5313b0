''' <summary>
''' Base Class File For table tblDocketGroup
''' Stores Groups of docket codes per court type
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblDocketGroup", _
        "Stores Groups of docket codes per court type", _
        SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Foreign, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
        ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocketGroup", CollectionClassName:="cDocketGroups", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("Stores Groups of docket codes per court type - Individual Row Class for the tblDocketGroup Table")> _
Public MustInherit Class cBaseDocketGroup
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Class Variables "

    ''' <summary>
    ''' Holds a caller-supplied cGlobal only when it differs from GlobalsShared; while it is
    ''' Nothing, GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Integer fields declared As Nothing start at 0, so an unsaved row has DocketGroupID 0; the
    ''' DateTime fields below start at DateTime.MinValue and the strings at empty rather than
    ''' Nothing.
    ''' </summary>
    Protected _DocketGroupID As Integer = Nothing
    Protected _CourtTypeID As Integer = Nothing
    Protected _Code As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _CreateByUserID As Integer = Nothing
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Integer = Nothing
    Protected _ModifyDate As DateTime = Nothing

    ''' <summary>
    ''' Cached child collection behind DocketGroupDocketCodes; Nothing means not yet loaded, and it
    ''' is reset when the key changes, when a load fails, and on Dispose.
    ''' </summary>
    Protected _FKT_DocketGroupDocketCodes As cDocketGroupDocketCodes = Nothing

#End Region

#Region " Constructors & Init Routines "

    ''' <summary>
    ''' The database is always handed to the base constructor, but it is copied to _DB_ only when it
    ''' is not DataBaseShared; likewise pGlobal is kept only when it is neither Nothing nor
    ''' GlobalsShared. Init runs last, after both are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless form for serialization and designers; it sets no database or global, so those
    ''' stay whatever the base class gives and GlobalClass resolves to GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Marks the row as owning a child table, matching the DocketGroupDocketCodes property; the
    ''' base Init runs first so this flag is not overwritten by it.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub

#End Region

#Region " Public Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Prefers the instance-specific cGlobal and otherwise returns the shared one, so
            ' callers never see Nothing unless GlobalsShared is itself Nothing.
            Return If(_GlobalClass, GlobalsShared)
        End Get
    End Property

    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), _
    ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentDocketGroups() As cDocketGroups
        Get
            ' DirectCast throws if ParentCollection holds some other collection type, and returns
            ' Nothing when the row has no parent collection.
            Return DirectCast(ParentCollection, cDocketGroups)
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the same field as DocketGroupID, but the setter skips ValueChanged, the
    ''' DocketGroupIDChanged event and the child-cache reset, so assigning through ID does not mark
    ''' the row changed or reload its children.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _DocketGroupID
        End Get
        Set(ByVal Value As Integer)
            _DocketGroupID = Value
        End Set
    End Property

#End Region

#Region " Field Changed Events "


    ''' <summary>
    ''' Each Changed event below is raised by its property setter only after the field holds the new
    ''' value, and only when _bSuppressDirty is False.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""DocketGroupID"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event DocketGroupIDChanged As System.EventHandler


    <ComponentModel.Description("Event fired when the value in the ""CourtTypeID"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event CourtTypeIDChanged As System.EventHandler


    <ComponentModel.Description("Event fired when the value in the ""Code"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event CodeChanged As System.EventHandler


    <ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event DescriptionChanged As System.EventHandler


    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As System.EventHandler


    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As System.EventHandler


    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As System.EventHandler


    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
            ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As System.EventHandler


#End Region

#Region " Field Properties "

    ''' <summary>
    ''' Primary key/identity field for tblDocketGroup.
    ''' </summary>
    ''' <value>Integer value: max length=4</value>
    ''' <returns>Integer</returns>
    ''' <remarks> DBType: Int32, Native Type: int, Max Length=4</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, _
        Description:="Primary key/identity field for tblDocketGroup.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocketGroupID")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Primary key/identity field for tblDocketGroup.")> _
    Public Overridable Property DocketGroupID() As Integer
        Get
            ' Same backing field as ID.
            Return _DocketGroupID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already held does nothing at all, so no change is recorded and
            ' no event fires.
            If _DocketGroupID <> Value Then
                ' Drops the cached child rows because they were loaded for the old key; the next
                ' read of DocketGroupDocketCodes queries again with the new value.
                _FKT_DocketGroupDocketCodes = Nothing
                ' ValueChanged receives the old and new values before the field is overwritten, so
                ' the old value is still available to it; it is called even when _bSuppressDirty
                ' is True, which only silences the event.
                ValueChanged("DocketGroupID", _DocketGroupID, Value)
                _DocketGroupID = Value
                If Not _bSuppressDirty Then RaiseEvent DocketGroupIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The ID from tblCourtType to which this record is attached.
    ''' </summary>
    ''' <value>Integer value: max length=4</value>
    ''' <returns>Integer</returns>
    ''' <remarks> DBType: Int32, Native Type: int, Max Length=4</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="The ID from tblCourtType to which this record is attached.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The ID from tblCourtType to which this record is attached.")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike DocketGroupID, changing the court type leaves the cached child collection
            ' alone, since that collection is keyed by DocketGroupID only.
            If _CourtTypeID <> Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Code
    ''' </summary>
    ''' <value>String value: max length=50</value>
    ''' <returns>String</returns>
    ''' <remarks> DBType: AnsiString, Native Type: varchar, Max Length=50</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
        Description:="Code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Code")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Code")> _
    Public Overridable Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal Value As String)
            ' The equality test compares against the untrimmed input, so setting "AB " while "AB"
            ' is stored counts as a change and goes through ValueChanged.
            If _Code <> Value Then
                ' The 50-character limit is checked on the untrimmed value, so 48 characters plus
                ' 3 trailing spaces (51) throws even though the trimmed text would fit; the
                ' exception names the table and this setter.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Code", _Code, Value)
                ' Stored trimmed, so the getter may return a shorter string than was assigned,
                ' while ValueChanged above was given the untrimmed input.
                _Code = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent CodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Description
    ''' </summary>
    ''' <value>String value: max length=10</value>
    ''' <returns>String</returns>
    ''' <remarks> DBType: StringFixedLength, Native Type: nchar, Max Length=10</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.StringFixedLength, PrimaryKey:=False, _
        Description:="Description", MaxLength:=10, DefaultValue:="", NativeType:="nchar", OBTS:=False, ColumnName:="Description")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Description")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            If _Description <> Value Then
                ' Same rule as Code with a limit of 10, taken from the nchar(10) column: an
                ' 11-character value throws before anything is recorded or stored.
                If Value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(Value, 10, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Description", _Description, Value)
                ' Trimming here means a value read back can differ from one padded out to 10
                ' characters by the fixed-length column.
                _Description = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value>Integer value: max length=4</value>
    ''' <returns>Integer</returns>
    ''' <remarks> DBType: Int32, Native Type: int, Max Length=4</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Audit fields follow the same compare, record, assign, notify order as the other
            ' columns; the database defaults of 0 and getdate() in the attributes are not applied
            ' by this class.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value>DateTime value: max length=8</value>
    ''' <returns>DateTime</returns>
    ''' <remarks> DBType: DateTime, Native Type: datetime, Max Length=8</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime comparison is exact to the tick, so a value that differs only in
            ' milliseconds still counts as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value>Integer value: max length=4</value>
    ''' <returns>Integer</returns>
    ''' <remarks> DBType: Int32, Native Type: int, Max Length=4</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, _
        Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' A user ID of 0 matches the field's initial value, so assigning 0 to a new row is not
            ' recorded as a change.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value>DateTime value: max length=8</value>
    ''' <returns>DateTime</returns>
    ''' <remarks> DBType: DateTime, Native Type: datetime, Max Length=8</remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
        Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <ComponentModel.Category("Database Fields"), _
    ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Like CreateDate, assigning the already held DateTime.MinValue on a fresh row is a
            ' no-op.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Rows "

    ''' <summary>
    ''' CascadeSave in this attribute ties the child rows' saving to this row; the property itself
    ''' only loads and links them.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblDocketGroupDocketCode", "DocketGroupID", "tblDocketGroup", "DocketGroupID", CascadeSave:=True), _
    ComponentModel.Description("Returns a Collection of rows from dbo.tblDocketGroup (Stores Groups of docket codes per court type) based on values of DocketGroupID "), _
    ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property DocketGroupDocketCodes() As cDocketGroupDocketCodes
        Get
            ' Lazy load, done once per key; after a successful load the same collection object is
            ' returned until the key changes or the row is disposed.
            If _FKT_DocketGroupDocketCodes Is Nothing Then
                ' Create Strongly Typed Collection 
                _FKT_DocketGroupDocketCodes = New cDocketGroupDocketCodes(_DB_, _GlobalClass)
                ' A row whose key is 0 or less has never been saved, so it gets an empty
                ' collection without touching the database; for example, ID 0 returns an empty
                ' linked collection, while ID 12 runs the query with @DocketGroupID = 12.
                If Me.ID > 0 Then
                    ' The column list and table name come from the child collection class, and the
                    ' key goes in as a parameter rather than being joined into the text. The SQL
                    ' Server NOLOCK hint reads without taking shared locks and can see uncommitted
                    ' rows.
                    Dim sSQL As String = "SELECT " & _FKT_DocketGroupDocketCodes.GetCSVListofDBFields & _
                            " FROM " & _FKT_DocketGroupDocketCodes.GetTableName & " WITH (NOLOCK) WHERE DocketGroupID = @DocketGroupID"
                    Dim cm As Data.Common.DbCommand = _DB.GetCommand(sSQL)
                    cm.Parameters.Add(_DB.Param("@DocketGroupID", Me.DocketGroupID))
                    Try
                        _FKT_DocketGroupDocketCodes.Load(cm)
                    Catch
                        ' Clearing the cache before rethrowing means a half-loaded collection is
                        ' never returned, and the next access retries the query.
                        _FKT_DocketGroupDocketCodes = Nothing
                        Throw
                    Finally
                        ' Disposed in Finally so the command is released whether Load succeeds or
                        ' throws.
                        cm.Dispose()
                    End Try
                End If
                ' Parent links are set on both new and loaded collections, so children added to a
                ' new row can reach it before it is saved.
                _FKT_DocketGroupDocketCodes.ParentItem = Me
                _FKT_DocketGroupDocketCodes.ParentDocketGroup = Me
                ' InitChildClass runs only when the collection is first created, after the parent
                ' links are set, not on every read.
                InitChildClass(_FKT_DocketGroupDocketCodes)
            End If
            Return _FKT_DocketGroupDocketCodes

        End Get
    End Property

#End Region

#Region " Object Interface "

#Region " IDispose "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base dispose runs first; clearing the cached child collection and the global
        ' reference afterward drops this row's hold on them.
        _FKT_DocketGroupDocketCodes = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

#End Region

End Class
