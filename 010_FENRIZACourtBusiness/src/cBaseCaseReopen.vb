' Holds one row of tblCaseReopen in memory. Each column has a protected backing field and an
' overridable property whose setter compares the old and new values, reports the change through
' ValueChanged, stores the value and, unless dirty tracking is suppressed, raises a matching
' Changed event. The child rows in tblCaseReopenCaseCharge are exposed as a lazily loaded
' collection. That collection is cached in a field, tied back to this item as its parent, and
' dropped whenever the primary key changes or the item is disposed. The connection-wide cGlobal
' falls back to a shared instance when none was supplied, so the constructor keeps a global of its
' own only when it differs from the shared one.
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data
Imports System.ComponentModel
Imports PTGCSLib
Imports FENRIZA.SharedRemoting.FENRIZADataBase

<FENRIZATableInfo("tblCaseReopen", "Stores information related to Case Re Opens.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseReopen", CollectionClassName:="cCaseReopens", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Serializable()> _
<Category("Foreign Parents")> _
<Description("Stores information related to Case Re Opens. - Individual Row Class for the tblCaseReopen Table")> _
Public MustInherit Class cBaseCaseReopen
    Inherits FENRIZABaseClassItem

#Region " Declarations "
    ' Global Declarations
    Protected _GlobalClass As cGlobal = Nothing


    ' Field Local Variable Declarations
    Protected _CaseReopenID As Int32 = 0 ' Primary key/identity field for tblCaseReopen
    Protected _CaseID As Int32 = 0 ' CaseID from tblCase
    ''' <summary>
    ''' Date fields start at Date.MinValue and strings at String.Empty, so on a new item the first
    ''' assignment of any real date or non-empty text counts as a change and goes through
    ''' ValueChanged.
    ''' </summary>
    Protected _ReopenDate As Date = Date.MinValue ' Date case reopened
    Protected _ReopenReason As String = String.Empty ' Reason code for reopen
    Protected _ReopenCloseDate As Date = Date.MinValue ' Date the reopen was closed
    Protected _DispositionCode As String = String.Empty ' Ability to select a disposition code from tblLookup when closing a reopen record on cases.
    Protected _DispositionDate As Date = Date.MinValue ' Ability to select a disposition date when closing a reopen record on cases.
    Protected _DispositionJudgeID As Int32 = 0 ' The primary key of the disposition judge of the Case at the time when the case reopen was closed.
    Protected _ReopenComment As String = String.Empty ' Free text comments for the reopen entry.
    Protected _CreateByUserID As Int32 = 0 ' Party ID that created this record.
    Protected _CreateDate As Date = Date.MinValue ' The date/time this record was created.
    Protected _ModifyByUserID As Int32 = 0 ' Party ID that last modified this record.
    Protected _ModifyDate As Date = Date.MinValue ' The last date/time this record was modified.
    Protected _SRSCategory As String = String.Empty ' SRS Category to be used for classifying the reopen for SRS reporting purposes.

    ' Field Change Events

    <Description("Event fired when the value in the ""CaseReopenID"" property changes."), Category("Field Change Events")> Public Event CaseReopenIDChanged As EventHandler

    ''' <summary>
    ''' Each Changed event is raised only when the value really differs and only after the backing
    ''' field already holds the new value. It is not raised at all while _bSuppressDirty is set, so
    ''' handlers can read the new value from the sender.
    ''' </summary>
    <Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")> Public Event CaseIDChanged As EventHandler

    <Description("Event fired when the value in the ""ReopenDate"" property changes."), Category("Field Change Events")> Public Event ReopenDateChanged As EventHandler

    <Description("Event fired when the value in the ""ReopenReason"" property changes."), Category("Field Change Events")> Public Event ReopenReasonChanged As EventHandler

    <Description("Event fired when the value in the ""ReopenCloseDate"" property changes."), Category("Field Change Events")> Public Event ReopenCloseDateChanged As EventHandler

    <Description("Event fired when the value in the ""DispositionCode"" property changes."), Category("Field Change Events")> Public Event DispositionCodeChanged As EventHandler

    <Description("Event fired when the value in the ""DispositionDate"" property changes."), Category("Field Change Events")> Public Event DispositionDateChanged As EventHandler

    <Description("Event fired when the value in the ""DispositionJudgeID"" property changes."), Category("Field Change Events")> Public Event DispositionJudgeIDChanged As EventHandler

    <Description("Event fired when the value in the ""ReopenComment"" property changes."), Category("Field Change Events")> Public Event ReopenCommentChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler

    <Description("Event fired when the value in the ""SRSCategory"" property changes."), Category("Field Change Events")> Public Event SRSCategoryChanged As EventHandler

    ' Foreign Keys
    Protected _FKT_CaseReopenCaseCharges As cCaseReopenCaseCharges = Nothing


#End Region


#Region " Interface "
    ''' <summary>
    ''' Global Class for the current connection
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A global stored on this item wins. When there is none, the shared instance from
            ' CourtDataLayer is returned, so callers always get a cGlobal even from an item built
            ' with the parameterless constructor.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Passes the database to the base constructor first. It then keeps its own references only for
    ''' a global or database that is set and differs from the shared instances, and calls Init last.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared global leaves _GlobalClass at Nothing, and GlobalClass
        ' then returns CourtDataLayer.GlobalsShared through its fallback.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is written here only for a non-Nothing database other than
        ' CourtDataLayer.DataBaseShared.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the global and database fields are set, so an override of Init can rely
        ' on them.
        Init()
    End Sub

    ''' <summary>
    ''' Runs the base class's parameterless constructor, so no database is passed and no private
    ''' global is stored; GlobalClass falls back to the shared instance.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub


    Public Overrides Sub Init()
        MyBase.Init()
        ' Marks the item as having a child table, matching the tblCaseReopenCaseCharge rows
        ' exposed by CaseReopenCaseCharges.
        _HasChildTable = True
    End Sub

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Description("Parent Type Collection, if Available")> _
    <Bindable(False), Browsable(False), ListBindable(False)> _
    Public Overridable ReadOnly Property ParentCaseReopens() As cCaseReopens
        Get
            Return ParentCollection
        End Get
    End Property

    ' ID Property for Ease of Use use against the Primary Key
    Public Overrides Property ID() As Integer
        Get
            Return _CaseReopenID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the CaseReopenID setter, this writes the field directly. There is no
            ' ValueChanged call, no CaseReopenIDChanged event and no reset of the cached child
            ' collection, so charges already loaded for the old key stay cached.
            _CaseReopenID = Value
        End Set
    End Property


    ' Field
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseReopen.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseReopenID")> _
    <Description("Primary key/identity field for tblCaseReopen.")> _
    <Category("Database Fields")> _
    Public Overridable Property CaseReopenID() As Int32
        Get
            Return _CaseReopenID
        End Get
        Set(ByVal Value As Int32)
            ' Only a real change does anything, so assigning the same key keeps the cached child
            ' collection and raises no event.
            If _CaseReopenID <> Value Then
                ' Dropping the cache makes the next read of CaseReopenCaseCharges query by the new
                ' key. For example, changing the key from 5 to 7 means the next read loads rows
                ' WHERE CaseReopenID = 7 instead of returning the ones already loaded for 5.
                _FKT_CaseReopenCaseCharges = Nothing
                ' ValueChanged needs the old value, so it is called before the field is
                ' overwritten. The same order is kept in every setter below.
                ValueChanged("CaseReopenID", _CaseReopenID, Value)
                _CaseReopenID = Value
                ' While _bSuppressDirty is set, the field and ValueChanged are still updated; only
                ' the event is skipped.
                If Not _bSuppressDirty Then RaiseEvent CaseReopenIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <Description("CaseID from tblCase")> _
    <Category("Database Fields")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            ' CaseID has no cached collection hanging off it, so a change here only records,
            ' stores and signals the new value.
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date case reopened", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReopenDate")> _
    <Description("Date case reopened")> _
    <Category("Database Fields")> _
    Public Overridable Property ReopenDate() As Date
        Get
            Return _ReopenDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison is exact and includes the time part, so two values on the same day
            ' that differ by one minute still count as a change.
            If _ReopenDate <> Value Then
                ValueChanged("ReopenDate", _ReopenDate, Value)
                _ReopenDate = Value
                If Not _bSuppressDirty Then RaiseEvent ReopenDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason code for reopen", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReopenReason")> _
    <Description("Reason code for reopen")> _
    <Category("Database Fields")> _
    Public Overridable Property ReopenReason() As String
        Get
            Return _ReopenReason
        End Get
        Set(ByVal Value As String)
            ' VB's <> treats Nothing like an empty string, so assigning Nothing while the field is
            ' empty is not a change and skips the length check and the event.
            If _ReopenReason <> Value Then
                ' The limit of 50 matches the varchar(50) column. A 51-character value throws
                ' MaxLengthExceededException before ValueChanged is called or the field is
                ' touched.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("ReopenReason", _ReopenReason, Value)
                ' The comparison, the length check and ValueChanged all use the untrimmed value,
                ' while the field stores the trimmed text. Assigning "AB " while the field holds
                ' "AB" therefore counts as a change, raises the event and leaves the field at
                ' "AB". A 52-character value ending in two spaces is rejected even though only 50
                ' characters would be stored.
                _ReopenReason = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ReopenReasonChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the reopen was closed", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReopenCloseDate")> _
    <Description("Date the reopen was closed")> _
    <Category("Database Fields")> _
    Public Overridable Property ReopenCloseDate() As Date
        Get
            Return _ReopenCloseDate
        End Get
        Set(ByVal Value As Date)
            If _ReopenCloseDate <> Value Then
                ValueChanged("ReopenCloseDate", _ReopenCloseDate, Value)
                _ReopenCloseDate = Value
                If Not _bSuppressDirty Then RaiseEvent ReopenCloseDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Ability to select a disposition code from tblLookup when closing a reopen record on cases.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DispositionCode")> _
    <Description("Ability to select a disposition code from tblLookup when closing a reopen record on cases.")> _
    <Category("Database Fields")> _
    Public Overridable Property DispositionCode() As String
        Get
            Return _DispositionCode
        End Get
        Set(ByVal Value As String)
            ' Follows the same 50-character check on the untrimmed value and the same trimming as
            ' ReopenReason.
            If _DispositionCode <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("DispositionCode", _DispositionCode, Value)
                _DispositionCode = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent DispositionCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Ability to select a disposition date when closing a reopen record on cases.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DispositionDate")> _
    <Description("Ability to select a disposition date when closing a reopen record on cases.")> _
    <Category("Database Fields")> _
    Public Overridable Property DispositionDate() As Date
        Get
            Return _DispositionDate
        End Get
        Set(ByVal Value As Date)
            If _DispositionDate <> Value Then
                ValueChanged("DispositionDate", _DispositionDate, Value)
                _DispositionDate = Value
                If Not _bSuppressDirty Then RaiseEvent DispositionDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The primary key of the disposition judge of the Case at the time when the case reopen was closed.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DispositionJudgeID")> _
    <Description("The primary key of the disposition judge of the Case at the time when the case reopen was closed.")> _
    <Category("Database Fields")> _
    Public Overridable Property DispositionJudgeID() As Int32
        Get
            Return _DispositionJudgeID
        End Get
        Set(ByVal Value As Int32)
            ' The judge key is stored as given; the setter does no range or existence check, and 0
            ' is also the initial value.
            If _DispositionJudgeID <> Value Then
                ValueChanged("DispositionJudgeID", _DispositionJudgeID, Value)
                _DispositionJudgeID = Value
                If Not _bSuppressDirty Then RaiseEvent DispositionJudgeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.String, PrimaryKey:=False, Description:="Free text comments for the reopen entry.", MaxLength:=-1, DefaultValue:="", NativeType:="nvarchar", OBTS:=False, ColumnName:="ReopenComment")> _
    <Description("Free text comments for the reopen entry.")> _
    <Category("Database Fields")> _
    Public Overridable Property ReopenComment() As String
        Get
            Return _ReopenComment
        End Get
        Set(ByVal Value As String)
            ' The column is declared with MaxLength -1 on nvarchar and this setter has no length
            ' check, so text of any length is accepted. It is still trimmed before storing, as in
            ' the limited string setters.
            If _ReopenComment <> Value Then
                ValueChanged("ReopenComment", _ReopenComment, Value)
                _ReopenComment = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ReopenCommentChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Description("Party ID that created this record.")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            ' The ((0)) in DBColumn is the database-side default; the field itself also starts at
            ' 0.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Description("The date/time this record was created.")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' (getdate()) is the database-side default; in memory the field stays at Date.MinValue
            ' until it is assigned.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Description("Party ID that last modified this record.")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Description("The last date/time this record was modified.")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Nothing in this class stamps ModifyByUserID or ModifyDate when other fields change;
            ' they change only when assigned through their own setters.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Field
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SRS Category to be used for classifying the reopen for SRS reporting purposes.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SRSCategory")> _
    <Description("SRS Category to be used for classifying the reopen for SRS reporting purposes.")> _
    <Category("Database Fields")> _
    Public Overridable Property SRSCategory() As String
        Get
            Return _SRSCategory
        End Get
        Set(ByVal Value As String)
            If _SRSCategory <> Value Then
                ' Applies the same 50-character limit as the varchar(50) SRSCategory column,
                ' checked before trimming.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                End If
                ValueChanged("SRSCategory", _SRSCategory, Value)
                _SRSCategory = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SRSCategoryChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblCaseReopen (Stores information related to Case Re Opens.) based on values of CaseReopenID 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Description("Returns a Collection of rows from dbo.tblCaseReopen (Stores information related to Case Re Opens.) based on values of CaseReopenID ")> _
    <Category("ForeignKeyChildProperty")> _
    <ForeignKeyTable("tblCaseReopenCaseCharge", "CaseReopenID", "tblCaseReopen", "CaseReopenID", CascadeSave:=True)> _
    Public Overridable ReadOnly Property CaseReopenCaseCharges() As cCaseReopenCaseCharges
        Get
            ' The collection is built once and cached. Later reads return the same instance until
            ' the CaseReopenID setter or Dispose clears the field.
            If _FKT_CaseReopenCaseCharges Is Nothing Then
                _FKT_CaseReopenCaseCharges = New cCaseReopenCaseCharges(_DB_, _GlobalClass)
                ' An item whose ID is 0 or negative gets an empty collection, and no query is run.
                If ID > 0 Then
                    ' The column list and table name come from the collection itself, and the key
                    ' is passed as the @CaseReopenID parameter rather than concatenated. The
                    ' NOLOCK hint reads without shared locks, so rows from uncommitted
                    ' transactions can be returned.
                    Dim mSQL As String = "SELECT " & _FKT_CaseReopenCaseCharges.GetCSVListofDBFields() & " FROM " & _FKT_CaseReopenCaseCharges.GetTableName & " WITH (NOLOCK) WHERE CaseReopenID = @CaseReopenID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(mSQL)
                    cmd.Parameters.Add(_DB.Param("@CaseReopenID", CaseReopenID))
                    Try
                        _FKT_CaseReopenCaseCharges.Load(cmd)
                    Catch
                        ' Clearing the cache before rethrowing keeps a partly filled collection
                        ' from being handed out later, so the next read runs the query again.
                        _FKT_CaseReopenCaseCharges = Nothing
                        Throw
                    Finally
                        ' The command is disposed once Load returns or throws.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links and InitChildClass are applied whether or not a query ran, so
                ' an empty collection for an item with ID 0 is wired up the same way as a loaded
                ' one.
                _FKT_CaseReopenCaseCharges.ParentItem = Me
                _FKT_CaseReopenCaseCharges.ParentCaseReopen = Me
                InitChildClass(_FKT_CaseReopenCaseCharges)
            End If
            Return _FKT_CaseReopenCaseCharges
        End Get
    End Property


#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base Dispose runs first, then the cached child collection and the private global are
        ' released. A later read of CaseReopenCaseCharges would therefore build and query a new
        ' collection, and GlobalClass would fall back to the shared instance.
        _FKT_CaseReopenCaseCharges = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
