' Compiled only when TARGET_DB is "SQL", this base class holds one row of tblCaseMotion: each
' column lives in a protected field, and each property setter follows the same sequence of
' compare, ValueChanged with old and new values, assign, then raise that column's change event
' unless _bSuppressDirty is set. A lazily loaded child collection of tblCaseMotionCaseCharge rows
' is queried by CaseMotionID and cached in _FKT_CaseMotionCaseCharges. That cache is cleared when
' CaseMotionID changes through its property and when the object is disposed. Database and global
' context are stored only when a caller supplies instances other than the shared ones; otherwise
' the shared ones are used.
#If TARGET_DB = "SQL" Then
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports Court
''' <summary>
''' The class is MustInherit, so only a derived class can be instantiated; the attribute records
''' cCaseMotion and cCaseMotions as the row and collection class names for the table.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseMotion", 
"Stores information regarding motions on a case.", 
FENRIZATableInfo.eClassType.Subordinate, 
FENRIZATableInfo.eCollectionOrItem.SingleRowItem, 
ExcludeAudit:=False, ExcludeModify:=False, 
SingleClassName:="cCaseMotion", 
CollectionClassName:="cCaseMotions", 
IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), 
System.ComponentModel.Category("Foreign Parents"), 
System.ComponentModel.Description("Stores information regarding motions on a case. - Individual Row Class for the tblCaseMotion Table")> _
Public MustInherit Class cBaseCaseMotion
    Inherits FENRIZABaseClassItem

#Region " Public GlobalClass Property "
    ''' <summary>
    ''' Stays Nothing unless the constructor received a non-shared override, and Nothing means "use
    ''' the shared global".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is evaluated on every read, so an object without an override always
            ' reflects whatever GlobalsShared returns at that moment, including after Dispose
            ' clears the field.
            Return If(_GlobalClass Is Nothing, GlobalsShared(), _GlobalClass)
        End Get
    End Property
#End Region ' Public GlobalClass Property 


#Region " Constructor / Destructor "
    ''' <summary>
    ''' Stores overrides only, then runs Init, so Init and anything it triggers already see the
    ''' caller's database and global.
    ''' </summary>
    Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance itself leaves _GlobalClass as Nothing, keeping
        ' the object tied to the shared global rather than pinning a reference to it.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal ' Only assign the Global Class if the Override Global Class was passed by the caller
        End If

        ' Same rule for the database: _DB_ is assigned only for a non-Nothing instance that
        ' differs from DataBaseShared.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If

        ' Init is called after the assignments above so initialisation works against the chosen
        ' context.
        Init()
    End Sub

    ''' <summary>
    ''' VB calls the base parameterless constructor implicitly here; no database or global override
    ''' is stored, so both fall back to the shared instances.
    ''' </summary>
    Sub New()
        Init()
    End Sub
#End Region ' Constructor 

    ''' <summary>
    ''' Runs the base initialisation first, then sets _HasChildTable, so the base value cannot
    ''' overwrite it; this matches the single foreign-key child collection declared further down.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = True
    End Sub

#Region " ParentTypes - Strongly Typed Parent Collection Accessor Property "
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False),
        System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseMotions() As cCaseMotions
        Get
            ' CType yields Nothing when ParentCollection is Nothing and throws
            ' InvalidCastException if the parent collection is of another type.
            Return CType(ParentCollection, cCaseMotions)
        End Get
    End Property
#End Region ' ParentTypes - Strongly Typed Parent Collection Accessor Property

#Region " Public Variables "
    ''' <summary>
    ''' Integer keys default to 0; CaseMotionCaseCharges only queries the database when the ID is
    ''' greater than 0, so a row still at 0 gets an empty child collection.
    ''' </summary>
    Protected _CaseMotionID As Integer = 0
    Protected _CaseID As Integer = 0
    Protected _CaseEventID As Integer = 0
    Protected _MotionTypeID As Integer = 0
    Protected _MotionByID As Integer = 0
    Protected _MotionResultID As Integer = 0
    Protected _Conditions As String = String.Empty
    Protected _Comment As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' DateTime.MinValue marks an unset date; the column metadata gives getdate() as the
    ''' database-side default.
    ''' </summary>
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
#End Region ' Public Variables 

#Region " Property Set Events "
    ''' <summary>
    ''' ID reads and writes _CaseMotionID directly, so assigning through ID skips ValueChanged, the
    ''' CaseMotionIDChanged event and the clearing of the cached child collection that the
    ''' CaseMotionID setter performs.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseMotionID
        End Get
        Set(Value As Integer)
            _CaseMotionID = Value
        End Set
    End Property
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""CaseMotionID"" property changes.")> _
    Public Event CaseMotionIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
    Public Event CaseIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""CaseEventID"" property changes.")> _
    Public Event CaseEventIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""MotionTypeID"" property changes.")> _
    Public Event MotionTypeIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""MotionByID"" property changes.")> _
    Public Event MotionByIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""MotionResultID"" property changes.")> _
    Public Event MotionResultIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""Conditions"" property changes.")> _
    Public Event ConditionsChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""Comment"" property changes.")> _
    Public Event CommentChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Category("Field Change Events"), _
        System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
#End Region ' Property Set Events

#Region " Public Properties "
    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key for tblCaseMotion.")> _
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCaseMotion.", _
                MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseMotionID")> _
    Public Overridable Property CaseMotionID() As Integer
        Get
            Return _CaseMotionID
        End Get
        Set(value As Integer)
            ' Assigning the current value is a no-op: setting 5 when the field is already 5 calls
            ' nothing and raises nothing.
            If _CaseMotionID <> value Then
                ' The cached children were loaded with the old key, so they are discarded and the
                ' next read of CaseMotionCaseCharges reloads with the new ID.
                _FKT_CaseMotionCaseCharges = Nothing
                ' ValueChanged is called before the field is overwritten so it receives both the
                ' previous and the new value.
                ValueChanged("CaseMotionID", _CaseMotionID, value)
                _CaseMotionID = value
                ' When _bSuppressDirty is True the change event is not raised, but ValueChanged
                ' has still been called and the field still updated.
                If Not _bSuppressDirty Then
                    RaiseEvent CaseMotionIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblCase to which this record is related.")> _
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblCase to which this record is related.", _
                MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(value As Integer)
            ' Same compare, notify, assign, raise sequence as CaseMotionID, without any cache to
            ' clear because no child collection is keyed on this column.
            If _CaseID <> value Then
                ValueChanged("CaseID", _CaseID, value)
                _CaseID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblCaseEvent to which this record is related.")> _
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False,
             Description:="ID from tblCaseEvent to which this record is related.", MaxLength:=4, DefaultValue:="",
             NativeType:="int", OBTS:=False, ColumnName:="CaseEventID")> _
    Public Overridable Property CaseEventID() As Integer
        Get
            Return _CaseEventID
        End Get
        Set(value As Integer)
            If _CaseEventID <> value Then
                ValueChanged("CaseEventID", _CaseEventID, value)
                _CaseEventID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseEventIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblMotionType to which this record is related.")> _
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False,
             Description:="ID from tblMotionType to which this record is related.", MaxLength:=4, DefaultValue:="",
             NativeType:="int", OBTS:=False, ColumnName:="MotionTypeID")> _
    Public Overridable Property MotionTypeID() As Integer
        Get
            Return _MotionTypeID
        End Get
        Set(value As Integer)
            If _MotionTypeID <> value Then
                ValueChanged("MotionTypeID", _MotionTypeID, value)
                _MotionTypeID = value
                If Not _bSuppressDirty Then
                    RaiseEvent MotionTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblMotionBy to which this record is related.")> _
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblMotionBy to which this record is related.", _
                MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MotionByID")> _
    Public Overridable Property MotionByID() As Integer
        Get
            Return _MotionByID
        End Get
        Set(value As Integer)
            If _MotionByID <> value Then
                ValueChanged("MotionByID", _MotionByID, value)
                _MotionByID = value
                If Not _bSuppressDirty Then
                    RaiseEvent MotionByIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("ID from tblMotionResult to which this record is related.")> _
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="ID from tblMotionResult to which this record is related.", _
                MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MotionResultID")> _
    Public Overridable Property MotionResultID() As Integer
        Get
            Return _MotionResultID
        End Get
        Set(value As Integer)
            If _MotionResultID <> value Then
                ValueChanged("MotionResultID", _MotionResultID, value)
                _MotionResultID = value
                If Not _bSuppressDirty Then
                    RaiseEvent MotionResultIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Conditions placed on the motion by the judge.")> _
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False,
             Description:="Conditions placed on the motion by the judge.", MaxLength:=-1, DefaultValue:="",
             NativeType:="varchar", OBTS:=False, ColumnName:="Conditions")> _
    Public Overridable Property Conditions() As String
        Get
            Return _Conditions
        End Get
        Set(value As String)
            ' VB string comparison treats Nothing and "" as equal, so assigning Nothing to an
            ' empty field does nothing. The comparison uses the raw value while the stored value
            ' is trimmed: assigning "  granted " to a field holding "granted" passes the test,
            ' ValueChanged receives the untrimmed text, "granted" is stored and the event is
            ' raised.
            If _Conditions <> value Then
                ValueChanged("Conditions", _Conditions, value)
                ' If(value, String.Empty) turns Nothing into an empty string before Trim, so Trim
                ' is never called on Nothing.
                _Conditions = If(value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent ConditionsChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Comment")> _
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Comment", MaxLength:=-1, DefaultValue:="",
             NativeType:="varchar", OBTS:=False, ColumnName:="Comment")> _
    Public Overridable Property Comment() As String
        Get
            Return _Comment
        End Get
        Set(value As String)
            If _Comment <> value Then
                ValueChanged("Comment", _Comment, value)
                ' Same Nothing-to-empty conversion and trimming as Conditions; the comparison
                ' likewise uses the untrimmed value.
                _Comment = If(value, String.Empty).Trim
                If Not _bSuppressDirty Then
                    RaiseEvent CommentChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record.")> _
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", _
                MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(value As Integer)
            ' Audit columns use the same setter sequence; the database default of 0 shown in the
            ' metadata does not change the in-memory default, which is also 0.
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> _
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", _
                MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(value As DateTime)
            ' DateTime comparison is exact, so two values that differ only in ticks count as a
            ' change and raise CreateDateChanged.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> _
    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", _
                MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> _
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.",
             MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(value As DateTime)
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute links tblCaseMotionCaseCharge.CaseMotionID to this table's primary key and
    ''' marks the child collection with CascadeSave.
    ''' </summary>
    <ForeignKeyTable("tblCaseMotionCaseCharge", "CaseMotionID", "tblCaseMotion", "CaseMotionID", CascadeSave:=True), _
        System.ComponentModel.Description("Returns a Collection of rows from dbo.tblCaseMotion (Stores information regarding motions on a case.) based on values of CaseMotionID "), _
        System.ComponentModel.Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseMotionCaseCharges() As cCaseMotionCaseCharges
        Get
            ' Loads once and then returns the cached instance until CaseMotionID changes or
            ' Dispose clears the field.
            If _FKT_CaseMotionCaseCharges Is Nothing Then
                ' The raw _GlobalClass field is passed, not the GlobalClass property, so a Nothing
                ' field (no override) reaches the child collection as Nothing rather than as the
                ' shared global.
                _FKT_CaseMotionCaseCharges = New cCaseMotionCaseCharges(_DB_, _GlobalClass)
                ' Rows with ID 0 or below skip the query and get an empty collection that is still
                ' wired to this parent, so children can be added before the parent is saved.
                If Me.ID > 0 Then
                    ' The column list and table name come from the child collection itself; the
                    ' key is passed as a parameter, and WITH (NOLOCK) lets SQL Server read without
                    ' taking shared locks, which can include uncommitted rows.
                    Dim sSQL As String = "SELECT " & _FKT_CaseMotionCaseCharges.GetCSVListofDBFields & _
                        " FROM " & _FKT_CaseMotionCaseCharges.GetTableName & " WITH (NOLOCK) WHERE CaseMotionID = @CaseMotionID"
                    Dim dbCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
                    ' Uses the CaseMotionID property value, which equals ID because both read
                    ' _CaseMotionID.
                    dbCmd.Parameters.Add(_DB.Param("@CaseMotionID", Me.CaseMotionID))
                    Try
                        _FKT_CaseMotionCaseCharges.Load(dbCmd)
                    Catch
                        ' On a load failure the cache is reset before rethrowing, so the next
                        ' access retries the query instead of returning a half-filled collection.
                        _FKT_CaseMotionCaseCharges = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether Load succeeds or throws.
                        dbCmd.Dispose()
                    End Try
                End If
                ' Parent links are set for both the loaded and the empty collection.
                _FKT_CaseMotionCaseCharges.ParentItem = Me
                _FKT_CaseMotionCaseCharges.ParentCaseMotion = Me
                ' InitChildClass runs last, after both parent references are in place.
                Me.InitChildClass(_FKT_CaseMotionCaseCharges)
            End If
            Return _FKT_CaseMotionCaseCharges
        End Get
    End Property
    ''' <summary>
    ''' Cache for CaseMotionCaseCharges; Nothing means "not loaded yet", and the getter, the
    ''' CaseMotionID setter and Dispose are the places that assign it.
    ''' </summary>
    Protected _FKT_CaseMotionCaseCharges As cCaseMotionCaseCharges = Nothing
#End Region ' Public Properties

    ''' <summary>
    ''' The base disposal runs first; afterwards the cached child collection and any global override
    ''' are released, so a later read of GlobalClass returns the shared global.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CaseMotionCaseCharges = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
#End If
