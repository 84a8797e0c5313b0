' Defines the abstract bases for the document template order table: a collection class that loads
' rows by primary key and finds them in memory, and a row class that exposes each column as a
' property with change tracking. Both classes use the same constructor pattern. They keep a
' per-instance context only when it differs from GlobalsShared, keep a database only when it is
' non-null and differs from DataBaseShared, and then call Init. The collection's load builds a
' SELECT from inherited field-list and table-name helpers, binds the key as a parameter, and
' passes the command to the inherited Load. Row setters ignore equal values, pass the old and new
' values to ValueChanged, store the new value, and raise a per-field event unless dirty tracking
' is suppressed.
Imports System
Imports System.Data
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cDocumentTemplateOrder objects for tblDocumentTemplateOrder Table
''' (tblDocumentTemplateOrder table has no MS_Description Extended Property)
''' </summary>
<Serializable(), FENRIZATableInfo("tblDocumentTemplateOrder", "(tblDocumentTemplateOrder table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentTemplateOrder", CollectionClassName:="cDocumentTemplateOrders", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cDocumentTemplateOrder objects for tblDocumentTemplateOrder Table - (tblDocumentTemplateOrder table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseDocumentTemplateOrders
    Inherits FENRIZABaseClassCollection(Of cDocumentTemplateOrder)

    ''' <summary>
    ''' Set only when the constructor receives a context other than the shared one; while it is
    ''' Nothing, GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Instances built without a context, or with the shared context itself, both resolve
            ' here to GlobalsShared.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Holds the parent version object; it stays Nothing until something assigns
    ''' ParentDocumentTemplateVersion.
    ''' </summary>
    Protected _FKP_DocumentTemplateVersion As cDocumentTemplateVersion = Nothing

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing the shared context stores nothing, so _GlobalClass stays Nothing and GlobalClass
        ' keeps following GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' Init runs only after both assignments, so it sees the chosen context and database.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    ''' <summary>
    ''' Nothing is assigned here, so GlobalClass resolves to GlobalsShared and the database is left
    ''' to the base class.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblDocumentTemplateOrder", "", True, True, True, "tblDocumentTemplateOrder", "DocumentTemplateOrderID")> _
    <Description("Load a collection based on the PK_tblDocumentTemplateOrder index on the DocumentTemplateOrderID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDocumentTemplateOrderID(ByVal pDocumentTemplateOrderID As Int32) As Int32
        ' WITH (NOLOCK) lets SQL Server read without taking shared locks, so the result can
        ' include uncommitted rows.
        Dim Sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & _
        " WHERE DocumentTemplateOrderID = @DocumentTemplateOrderID"

        Dim thisCommand = _DB.GetCommand(Sql)
        ' The Finally block disposes the command even when Load throws; on success the method
        ' returns whatever count Load reports.
        Try
            thisCommand.Parameters.Add(_DB.Param("@DocumentTemplateOrderID", pDocumentTemplateOrderID))
            Return Load(thisCommand)
        Finally
            thisCommand.Dispose()
        End Try
    End Function

    <Description("Get an object in this collection based on the PK_tblDocumentTemplateOrder index on the DocumentTemplateOrderID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDocumentTemplateOrderID(ByVal pDocumentTemplateOrderID As Int32) As cDocumentTemplateOrder
        ' Searches only the items already held in this collection and never queries the database.
        ' It returns Nothing when no item matches, and the first match in enumeration order when
        ' several share the ID.
        Return (From x As cDocumentTemplateOrder In Me Where x.DocumentTemplateOrderID = pDocumentTemplateOrderID).FirstOrDefault()
    End Function

    <Description("Returns a Single cDocumentTemplateVersion Item from DocumentTemplateVersion ((DocumentTemplateVersion table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblDocumentTemplateOrder", "DocumentTemplateVersionID", "tblDocumentTemplateOrder", "Id", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentDocumentTemplateVersion() As cDocumentTemplateVersion
        Get
            ' Returns only what was assigned through the setter; nothing is loaded on demand.
            Return _FKP_DocumentTemplateVersion
        End Get
        Set(ByVal value As cDocumentTemplateVersion)
            ' Stores the reference as given, with no check that its ID matches any row's
            ' DocumentTemplateVersionID.
            _FKP_DocumentTemplateVersion = value
        End Set
    End Property

    ''' <summary>
    ''' The base class is disposed first, and then the parent and context references are released.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_DocumentTemplateVersion = Nothing
        _GlobalClass = Nothing
    End Sub

End Class


''' <summary>
''' (tblDocumentTemplateOrder table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateOrder Table
''' </summary>
<Serializable(), FENRIZATableInfo("tblDocumentTemplateOrder", "(tblDocumentTemplateOrder table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentTemplateOrder", CollectionClassName:="cDocumentTemplateOrders", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents")> _
<Description("(tblDocumentTemplateOrder table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateOrder Table")> _
Public MustInherit Class cBaseDocumentTemplateOrder
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Same fallback rule as the collection: Nothing here means GlobalClass returns GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Both constructors call this method, so every row starts with _HasChildTable set to False
    ''' after the base initialisation.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        _HasChildTable = False
    End Sub

    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentDocumentTemplateOrders() As cDocumentTemplateOrders
        Get
            ' Exposes the inherited ParentCollection typed as the concrete collection class.
            Return ParentCollection
        End Get
    End Property

    Public Overrides Property ID() As Int32
        Get
            ' ID and DocumentTemplateOrderID read and write the same backing field.
            Return _DocumentTemplateOrderID
        End Get
        Set(ByVal Value As Int32)
            ' Unlike the DocumentTemplateOrderID setter, this setter writes the field directly, so
            ' ValueChanged is not called and no change event is raised.
            _DocumentTemplateOrderID = CInt(Value)
        End Set
    End Property

    ''' <summary>
    ''' Each backing field starts at its type's default (0, String.Empty or DateTime.MinValue) until
    ''' a value is assigned.
    ''' </summary>
    Protected _DocumentTemplateOrderID As Int32 = 0

    <Description("Event fired when the value in the ""DocumentTemplateOrderID"" property changes."), Category("Field Change Events")> _
    Public Event DocumentTemplateOrderIDChanged As EventHandler
    Protected _DocumentTemplateVersionID As Int32 = 0

    <Description("Event fired when the value in the ""DocumentTemplateVersionID"" property changes."), Category("Field Change Events")> _
    Public Event DocumentTemplateVersionIDChanged As EventHandler
    Protected _Submitter As String = String.Empty

    <Description("Event fired when the value in the ""Submitter"" property changes."), Category("Field Change Events")> _
    Public Event SubmitterChanged As EventHandler
    Protected _DocketCode As String = String.Empty

    <Description("Event fired when the value in the ""DocketCode"" property changes."), Category("Field Change Events")> _
    Public Event DocketCodeChanged As EventHandler
    Protected _RequestID As String = String.Empty

    <Description("Event fired when the value in the ""RequestID"" property changes."), Category("Field Change Events")> _
    Public Event RequestIDChanged As EventHandler
    Protected _CreateDate As DateTime = DateTime.MinValue

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    Protected _CreateByUserID As Int32 = 0

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    Protected _ModifyDate As DateTime = DateTime.MinValue

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    Protected _ModifyByUserID As Int32 = 0

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler


    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="DocumentTemplateOrderID", OBTS:=False), Description("Primary Key"), Category("Database Fields")> _
    Public Overridable Property DocumentTemplateOrderID() As Int32
        Get
            Return _DocumentTemplateOrderID
        End Get
        Set(ByVal Value As Int32)
            ' Equal values exit early, so ValueChanged and the event fire only on real changes;
            ' for example, setting 5 when the field already holds 5 does nothing.
            If _DocumentTemplateOrderID = Value Then Exit Property
            ' ValueChanged must run before the assignment so that it receives the old value;
            ' reversing these two steps would pass the new value twice.
            ValueChanged("DocumentTemplateOrderID", _DocumentTemplateOrderID, Value)
            _DocumentTemplateOrderID = Value
            ' When _bSuppressDirty is set, the value is still stored and ValueChanged is still
            ' called; only the change event is skipped.
            If _bSuppressDirty Then Exit Property
            RaiseEvent DocumentTemplateOrderIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Reference to DocumentTemplateVersion table", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="DocumentTemplateVersionID", OBTS:=False), Description("Reference to DocumentTemplateVersion table"), Category("Database Fields")> _
    Public Overridable Property DocumentTemplateVersionID() As Int32
        Get
            Return _DocumentTemplateVersionID
        End Get
        Set(ByVal Value As Int32)
            If _DocumentTemplateVersionID = Value Then Exit Property
            ValueChanged("DocumentTemplateVersionID", _DocumentTemplateVersionID, Value)
            _DocumentTemplateVersionID = Value
            If _bSuppressDirty Then Exit Property
            RaiseEvent DocumentTemplateVersionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Submitter name", MaxLength:=255, DefaultValue:="", NativeType:="varchar", ColumnName:="Submitter", OBTS:=False), Description("Submitter name"), Category("Database Fields")> _
    Public Overridable Property Submitter() As String
        Get
            Return _Submitter
        End Get
        Set(ByVal Value As String)
            ' The equality test and the length check both use the untrimmed input. A 256-character
            ' value that would fit after trimming still throws.
            If _Submitter = Value Then Exit Property
            If Value.Length > 255 Then
                Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ' ValueChanged receives the untrimmed new value, while the field keeps the trimmed
            ' one.
            ValueChanged("Submitter", _Submitter, Value)
            ' Because the stored text is trimmed, assigning "Smith " stores "Smith"; assigning
            ' "Smith " again compares unequal, so ValueChanged and the event run a second time.
            _Submitter = Value.Trim
            If _bSuppressDirty Then Exit Property
            RaiseEvent SubmitterChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Docket Code of order", MaxLength:=100, DefaultValue:="", NativeType:="varchar", ColumnName:="DocketCode", OBTS:=False), Description("Docket Code of order"), Category("Database Fields")> _
    Public Overridable Property DocketCode() As String
        Get
            Return _DocketCode
        End Get
        Set(ByVal Value As String)
            ' Same flow as Submitter, but with a 100-character limit checked before trimming.
            If _DocketCode = Value Then Exit Property
            If Value.Length > 100 Then
                Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("DocketCode", _DocketCode, Value)
            ' A value of spaces only passes the length check and is stored as an empty string.
            _DocketCode = Value.Trim
            If _bSuppressDirty Then Exit Property
            RaiseEvent DocketCodeChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="RequestID of order", MaxLength:=255, DefaultValue:="", NativeType:="varchar", ColumnName:="RequestID", OBTS:=False), Description("RequestID of order"), Category("Database Fields")> _
    Public Overridable Property RequestID() As String
        Get
            Return _RequestID
        End Get
        Set(ByVal Value As String)
            ' Same flow as Submitter, with a 255-character limit on the untrimmed input.
            If _RequestID = Value Then Exit Property
            If Value.Length > 255 Then
                Throw New ElvaRo.MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("RequestID", _RequestID, Value)
            ' As with the other string columns, the stored value is trimmed and may differ from
            ' the value passed to ValueChanged.
            _RequestID = Value.Trim
            If _bSuppressDirty Then Exit Property
            RaiseEvent RequestIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", ColumnName:="CreateDate", OBTS:=False)> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime values compare by value, so reassigning the same instant does nothing; an
            ' unset date holds DateTime.MinValue.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            ' CDate on a DateTime argument returns the same value.
            _CreateDate = CDate(Value)
            If _bSuppressDirty Then Exit Property
            RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="CreateByUserID", OBTS:=False)> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Same early-exit, ValueChanged, store, and event order as the other integer columns;
            ' 0 is the unset default.
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = CInt(Value)
            If _bSuppressDirty Then Exit Property
            RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", ColumnName:="ModifyDate", OBTS:=False)> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Follows the CreateDate pattern; the value is stored exactly as given, including its
            ' time component.
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = CDate(Value)
            If _bSuppressDirty Then Exit Property
            RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="ModifyByUserID", OBTS:=False)> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE"), Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            ' Follows the CreateByUserID pattern; no range check is made on the user ID.
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = CInt(Value)
            If _bSuppressDirty Then Exit Property
            RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Only the context reference is released here; the row class holds no parent object field of
    ''' its own.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
