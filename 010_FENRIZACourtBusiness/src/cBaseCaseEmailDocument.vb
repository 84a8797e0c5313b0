' Represents one row of tblCaseEmailDocument as an abstract base class: each column lives in a
' protected field and is exposed through a property. Each setter ignores an unchanged value,
' passes the old and new value to ValueChanged, stores the new value, and raises that field's
' change event unless _bSuppressDirty is set. Child rows from tblCaseDocumentService are loaded on
' first read of CaseDocumentServices and cached. Changing CaseEmailDocumentID clears that cache so
' the next read queries again with the new key.
Imports System
Imports ElvaRo
Imports PTGCSLib
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports PT = FENRIZA.SharedRemoting

''' <summary>
''' Individual Row Class for the tblCaseEmailDocument Table
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseEmailDocument", "(tblCaseEmailDocument table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.SingleRow, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Single, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEmailDocument", CollectionClassName:="cCaseEmailDocuments", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("(tblCaseEmailDocument table has no MS_Description Extended Property) - Individual Row Class for the tblCaseEmailDocument Table")> _
Public MustInherit Class cBaseCaseEmailDocument
    Inherits PT.FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a per-instance global object only when the constructor received one that differs from
    ''' GlobalsShared; Nothing means the shared instance is used.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared, so callers always get the shared globals when no
            ' distinct instance was supplied.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Stores the database and global objects for this row only when they differ from the shared
    ''' defaults, then runs Init.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The empty Then branch skips both Nothing and the shared instance, so _GlobalClass stays
        ' Nothing and GlobalClass resolves to GlobalsShared.
        If pGlobal Is Nothing OrElse pGlobal Is GlobalsShared Then
        Else
            _GlobalClass = pGlobal
        End If
        ' Same rule for the database: _DB_ is assigned only for a non-Nothing database other than
        ' DataBaseShared, after MyBase.New has already received pDB.
        If pDB Is DataBaseShared OrElse pDB Is Nothing Then
        Else
            _DB_ = pDB
        End If
        ' Init runs last, after the database and global references are in place.
        Init()
    End Sub
    ''' <summary>
    ''' Leaves _GlobalClass as Nothing, so this row always works through GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Calls the base Init first, then flags that this row owns child rows, the
    ''' tblCaseDocumentService collection exposed below.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' Field defaults describe an unsaved row: IDs are 0, strings are empty, and the two DateTime
    ''' fields set to Nothing hold DateTime.MinValue.
    ''' </summary>
    Protected _CaseEmailDocumentID As Int32 = 0
    Protected _CaseDocketID As Int32 = 0
    Protected _DocumentName As String = String.Empty
    Protected _DocumentPath As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = Nothing
    Protected _IsServiceable As Boolean = False
    Protected _CaseID As Int32 = 0
    Protected _CaseEmailID As Int32 = 0

    ' FK_tblCaseDocumentService_tblCaseEmailDocument
    Protected _FKT_CaseDocumentServices As cCaseDocumentServices = Nothing


    ''' <summary>
    ''' Casts the generic ParentCollection to the typed collection; it yields Nothing when there is
    ''' no parent collection and throws InvalidCastException when the parent is another collection
    ''' type.
    ''' </summary>
    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseEmailDocuments() As cCaseEmailDocuments
        Get
            Return CType(ParentCollection, cCaseEmailDocuments)
        End Get
    End Property


    ''' <summary>
    ''' Reads and writes the same field as CaseEmailDocumentID, but the setter skips ValueChanged,
    ''' the change event and the child-cache reset that CaseEmailDocumentID performs.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseEmailDocumentID
        End Get
        Set(ByVal value As Integer)
            _CaseEmailDocumentID = value
        End Set
    End Property
    ''' <summary>
    ''' Each change event fires only after its field holds the new value, and only while
    ''' _bSuppressDirty is False.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CaseEmailDocumentID"" property changes.")> Public Event CaseEmailDocumentIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes.")> Public Event CaseDocketIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DocumentName"" property changes.")> Public Event DocumentNameChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DocumentPath"" property changes.")> Public Event DocumentPathChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""IsServiceable"" property changes.")> Public Event IsServiceableChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> Public Event CaseIDChanged As EventHandler
    <ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CaseEmailID"" property changes.")> Public Event CaseEmailIDChanged As EventHandler


    <DBColumn(False, Data.DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEmailDocumentID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CaseEmailDocumentID() As Int32
        Get
            Return _CaseEmailDocumentID
        End Get
        Set(ByVal value As Int32)
            ' An equal value exits before anything happens, so no change is recorded, no event
            ' fires and the cached child collection survives.
            If _CaseEmailDocumentID = value Then Exit Property
            ' Drops the cached child collection because it was loaded for the old key; the next
            ' read of CaseDocumentServices queries with the new value.
            _FKT_CaseDocumentServices = Nothing
            ' ValueChanged must run before the assignment so it receives the previous value;
            ' swapping the two lines would pass the new value as both old and new.
            ValueChanged("CaseEmailDocumentID", _CaseEmailDocumentID, value)
            _CaseEmailDocumentID = value
            If Not _bSuppressDirty Then
                RaiseEvent CaseEmailDocumentIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CaseDocketID() As Int32
        Get
            Return _CaseDocketID
        End Get
        Set(ByVal value As Int32)
            ' Same pattern as the key setter but without any cache reset, since no child
            ' collection depends on this column.
            If _CaseDocketID = value Then Exit Property
            ValueChanged("CaseDocketID", _CaseDocketID, value)
            _CaseDocketID = value
            If Not _bSuppressDirty Then
                RaiseEvent CaseDocketIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(False, Data.DbType.String, PrimaryKey:=False, Description:="", MaxLength:=100, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="DocumentName"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property DocumentName() As String
        Get
            Return _DocumentName
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' to an empty name exits here. Assigning Nothing to a non-empty name reaches
            ' value.Length and throws NullReferenceException.
            If _DocumentName = value Then Exit Property
            ' The limit is checked on the untrimmed value: 101 characters with one trailing space
            ' throws, even though the trimmed text would be 100.
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' ValueChanged is given the untrimmed value, while the field stores the trimmed one.
            ValueChanged("DocumentName", _DocumentName, value)
            ' Because the stored text is trimmed, setting "abc " over a stored "abc" is not equal
            ' at the check above; it records a change and raises the event, although the field
            ' still ends up "abc".
            _DocumentName = value.Trim
            If Not _bSuppressDirty Then
                RaiseEvent DocumentNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(False, Data.DbType.String, PrimaryKey:=False, Description:="", MaxLength:=255, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="DocumentPath"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property DocumentPath() As String
        Get
            Return _DocumentPath
        End Get
        Set(ByVal value As String)
            If _DocumentPath = value Then Exit Property
            ' Same checks as DocumentName with a 255-character limit, applied before trimming.
            If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ValueChanged("DocumentPath", _DocumentPath, value)
            ' Trimmed on store, so a later compare against an untrimmed incoming path can report a
            ' change even when the trimmed text is identical.
            _DocumentPath = value.Trim
            If Not _bSuppressDirty Then
                RaiseEvent DocumentPathChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(False, Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            ' Integer compare; setting 0 on a new row, where the field is already 0, records
            ' nothing.
            If _CreateByUserID = value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(False, Data.DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As DateTime)
            ' DateTime equality compares ticks, so a value differing only in milliseconds still
            ' counts as a change.
            If _CreateDate = value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = value
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            ' Same record-then-store-then-notify order as the other setters.
            If _ModifyByUserID = value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            _ModifyByUserID = value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As DateTime)
            ' Assigning DateTime.MinValue to an unset field exits early, because that is the
            ' field's initial value.
            If _ModifyDate = value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(False, Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="IsServiceable"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property IsServiceable() As Boolean
        Get
            Return _IsServiceable
        End Get
        Set(ByVal value As Boolean)
            ' Boolean toggle; only a real flip reaches ValueChanged and the event.
            If _IsServiceable = value Then Exit Property
            ValueChanged("IsServiceable", _IsServiceable, value)
            _IsServiceable = value
            If Not _bSuppressDirty Then
                RaiseEvent IsServiceableChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(False, Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE"), ObsoleteAttribute("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Int32)
            ' Changing CaseID does not touch the child collection, which is keyed only by
            ' CaseEmailDocumentID.
            If _CaseID = value Then Exit Property
            ValueChanged("CaseID", _CaseID, value)
            _CaseID = value
            If Not _bSuppressDirty Then
                RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="The foreign key to the associated CaseEmail record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEmailID"), ComponentModel.Category("Database Fields"), ComponentModel.Description("The foreign key to the associated CaseEmail record.")> _
    Public Overridable Property CaseEmailID() As Int32
        Get
            Return _CaseEmailID
        End Get
        Set(ByVal value As Int32)
            ' Same early exit and notify pattern as the other integer columns.
            If _CaseEmailID = value Then Exit Property
            ValueChanged("CaseEmailID", _CaseEmailID, value)
            _CaseEmailID = value
            If Not _bSuppressDirty Then
                RaiseEvent CaseEmailIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute links tblCaseDocumentService.CaseEmailDocumentID to this table's key, with
    ''' CascadeSave set to True.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseDocumentService", "CaseEmailDocumentID", "tblCaseEmailDocument", "CaseEmailDocumentID", CascadeSave:=True)> _
    <System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCaseEmailDocument ((tblCaseEmailDocument table has no MS_Description Extended Property)) based on values of CaseEmailDocumentID ")> _
    <System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseDocumentServices() As cCaseDocumentServices
        Get
            ' The collection is built once and then cached until the key changes or the row is
            ' disposed.
            If _FKT_CaseDocumentServices Is Nothing Then
                _FKT_CaseDocumentServices = New cCaseDocumentServices(_DB_, _GlobalClass)
                ' A row whose ID is 0 or negative gets an empty collection without querying, so
                ' children can be added before the parent is saved.
                If ID > 0 Then
                    ' Columns and table name come from the child collection itself, and only the
                    ' key is passed as a parameter. The NOLOCK hint is SQL Server's
                    ' read-uncommitted table hint, so the load can see uncommitted child rows.
                    Dim strSQL As String = "SELECT " & _FKT_CaseDocumentServices.GetCSVListofDBFields & " FROM " & _FKT_CaseDocumentServices.GetTableName & " WITH (NOLOCK) WHERE CaseEmailDocumentID = @CaseEmailDocumentID"
                    Dim cmd As Data.Common.DbCommand = _DB.GetCommand(strSQL)
                    ' CaseEmailDocumentID and ID share one field, so this is the same key tested
                    ' above.
                    cmd.Parameters.Add(_DB.Param("@CaseEmailDocumentID", CaseEmailDocumentID))
                    Try
                        _FKT_CaseDocumentServices.Load(cmd)
                    Catch
                        _FKT_CaseDocumentServices = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeds or fails.
                        cmd.Dispose()
                    End Try
                End If
                ' Parent links are set for both the loaded and the empty new-row case, so items
                ' added later know their owner.
                _FKT_CaseDocumentServices.ParentItem = Me
                ' This cast requires the concrete row to be a cCaseEmailDocument; another subclass
                ' would throw InvalidCastException here.
                _FKT_CaseDocumentServices.ParentCaseEmailDocument = CType(Me, cCaseEmailDocument)
                ' InitChildClass is called only once per cache fill, after the parent links are
                ' set.
                InitChildClass(_FKT_CaseDocumentServices)
            End If
            Return _FKT_CaseDocumentServices
        End Get
    End Property


    ''' <summary>
    ''' The base disposal runs first, then the cached children and the per-instance globals are
    ''' released by reference; the child collection itself is not disposed here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CaseDocumentServices = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
