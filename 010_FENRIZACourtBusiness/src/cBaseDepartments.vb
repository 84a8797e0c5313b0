' Two abstract bases for the tblDepartment table: a collection that holds cDepartment rows and a
' class that holds one row. The collection loads rows from the database by primary key with a
' parameterized query, then finds loaded items in memory by DepartmentID. The row class keeps each
' column in a protected field. Each column setter ignores unchanged values, passes the old and new
' value to ValueChanged before storing, and raises that field's changed event unless
' _bSuppressDirty is set. Both classes can take their own cGlobal and database, fall back to
' CourtDataLayer's shared globals, run Init only after those are set, and drop the global
' reference on Dispose.
Option Explicit On
Option Strict On

<Serializable(), _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblDepartment", _
        "Stores information about the departments in the county.", _
        FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.ClassSpecifc, _
        FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
        ExcludeAudit:=False, ExcludeModify:=False, _
        SingleClassName:="cDepartment", CollectionClassName:="cDepartments", _
        HasGlobalPointer:=True, _
        IsAdminClass:=True, _
        IsSettingsClass:=False), _
    ComponentModel.Description("Collection of cDepartment objects for tblDepartment Table - Stores information about the departments in the county.")> _
Public MustInherit Class cBaseDepartments
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cDepartment)

#Region " Class Level Variable "

    ''' <summary>
    ''' Stays Nothing unless the constructor was given a cGlobal that is not the shared one, and
    ''' Nothing here means GlobalClass falls back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region " Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is looked up on every read, so an instance without its own global
            ' always sees whatever CourtDataLayer.GlobalsShared holds at the time of the call.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base gets pDB first; the lines below only add overrides and then run Init, so Init
        ' can already read _GlobalClass and _DB_.
        MyBase.New(pDB)
        ' Passing Nothing or the shared globals object leaves the field Nothing, so GlobalClass
        ' behaves exactly as with the parameterless constructor.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only when pDB is neither Nothing nor CourtDataLayer.DataBaseShared; in
        ' both of those cases it is left as the base constructor set it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub

    Public Sub New()
        ' No global or database override is set here, so GlobalClass resolves to
        ' CourtDataLayer.GlobalsShared.
        MyBase.New()
        Call Init()
    End Sub

#End Region

#Region " Local Index Based 'LoadBy' Function(s) "
    ''' <summary>
    ''' DepartmentID is the primary key, so the query matches at most one row. The value returned is
    ''' whatever Load returns for the command.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblDepartment", "", True, True, True, "tblDepartment", "DepartmentID"), _
        ComponentModel.Description("Load a collection based on the PK_tblDepartment index on the DepartmentID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDepartmentID(pDepartmentID As Integer) As Integer

        ' Only the column list and table name are concatenated into the text, while the ID is
        ' bound as @DepartmentID. WITH (NOLOCK) is the SQL Server hint that reads without shared
        ' locks, so rows from uncommitted transactions can be loaded.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
            "WHERE DepartmentID = @DepartmentID"
        ' The command is created before the Try, so if GetCommand throws there is nothing to
        ' dispose.
        Dim cmd As Common.DbCommand = MyBase._DB.GetCommand(strSQL)

        Try
            cmd.Parameters.Add(MyBase._DB.Param("@DepartmentID", pDepartmentID))
            LoadByDepartmentID = Load(cmd)
        Finally
            ' The command is disposed once Load has run, whether or not it succeeded.
            cmd.Dispose()
        End Try

    End Function
#End Region

#Region " Index Based GetByKey Function(s) "
    <ComponentModel.Description("Get an object in this collection based on the PK_tblDepartment index on the DepartmentID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDepartmentID(pDepartmentID As Integer) As cDepartment
        ' This searches only items already in this collection and never queries the database, so
        ' rows have to be loaded first, for example with LoadByDepartmentID.
        Return Me.GetItemByFieldValue("DepartmentID", pDepartmentID)
    End Function
#End Region

#Region " Designer Disposal "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first; clearing _GlobalClass afterwards makes GlobalClass fall back
        ' to the shared globals.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

''' <summary>
''' This uses the same table metadata as the collection but is flagged Item, and SingleClassName and
''' CollectionClassName pair it with cDepartments.
''' </summary>
<Serializable(), _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblDepartment", _
    "Stores information about the departments in the county.", _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.ClassSpecifc, _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cDepartment", CollectionClassName:="cDepartments", _
    IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
    ComponentModel.Category("Foreign Parents"), _
    ComponentModel.Description("Stores information about the departments in the county. - Individual Row Class for the tblDepartment Table")> _
Public MustInherit Class cBaseDepartment
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Class Level Variables "

    ''' <summary>
    ''' This follows the same rule as the collection: it is Nothing unless a non-shared cGlobal was
    ''' passed in, and GlobalClass then uses CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' A new, unloaded row has ID 0 and empty, non-Nothing strings, so the string setters can
    ''' compare against them without null checks.
    ''' </summary>
    Protected _DepartmentID As Integer = 0
    Protected _DepartmentCode As String = String.Empty
    Protected _DepartmentDescription As String = String.Empty

    ''' <summary>
    ''' The audit fields start at 0 and Date.MinValue. The getdate() and ((0)) defaults appear only
    ''' in the column attributes and are never applied by this class.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

#End Region

#Region " Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

#End Region

#Region " Init "

    Public Overrides Sub Init()
        ' The base Init runs before this row is flagged as having no child tables.
        MyBase.Init()

        'No child tables
        _HasChildTable = False

    End Sub

#End Region

#Region " Parent "

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), _
        ComponentModel.Browsable(False), _
        ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable Shadows ReadOnly Property ParentDepartments() As cDepartments
        Get
            ' Returns Nothing when the row has no parent collection. CType throws
            ' InvalidCastException if ParentCollection holds some other collection type.
            Return CType(MyBase.ParentCollection, cDepartments)
        End Get
    End Property

#End Region

#Region " Overridding ID property to point to identity field in table. "
    ''' <summary>
    ''' Primary key/identity field for tblDepartment.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' The getter and setter both use the same field as DepartmentID.
            Return _DepartmentID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the DepartmentID setter, this one writes the field directly, so it neither
            ' calls ValueChanged nor raises DepartmentIDChanged.
            _DepartmentID = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Primary key/identity field for tblDepartment.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblDepartment.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DepartmentID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Primary key/identity field for tblDepartment.")> _
    Public Overridable Property DepartmentID() As Integer
        Get
            Return _DepartmentID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values do nothing. ValueChanged receives the old value because the field is
            ' overwritten only after the call.
            If _DepartmentID <> Value Then
                Call ValueChanged("DepartmentID", _DepartmentID, Value)
                _DepartmentID = Value
                ' _bSuppressDirty silences only the event, and ValueChanged has already been
                ' called by this point.
                If _bSuppressDirty = False Then RaiseEvent DepartmentIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The code for the department.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The code for the department.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepartmentCode"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The code for the department.")> _
    Public Overridable Property DepartmentCode() As String
        Get
            Return _DepartmentCode
        End Get
        Set(ByVal Value As String)
            ' The incoming value is compared untrimmed against the trimmed stored value. So
            ' "AB " over a stored "AB" counts as a change and reaches ValueChanged, yet "AB"
            ' is stored again. Nothing is treated as an empty string, so it is ignored against
            ' an empty stored code and clears a non-empty one.
            If Value Is Nothing Then Value = String.Empty
            If _DepartmentCode <> Value Then
                ' The length check comes before ValueChanged and the trim, so an over-long value
                ' throws with nothing reported or stored. It counts untrimmed characters, so 50
                ' letters plus a trailing space (51) throws even though the trimmed value would
                ' fit.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Call ValueChanged("DepartmentCode", _DepartmentCode, Value)
                _DepartmentCode = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent DepartmentCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The description of the department.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The description of the department.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepartmentDescription"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The description of the department.")> _
    Public Overridable Property DepartmentDescription() As String
        Get
            Return _DepartmentDescription
        End Get
        Set(ByVal Value As String)
            ' Nothing becomes an empty string, so it clears a non-empty description and is ignored
            ' when the description is already empty.
            If Value Is Nothing Then Value = String.Empty
            ' The raw value is compared with the trimmed stored value, so "Court " over a stored
            ' "Court" counts as a change and is reported, yet "Court" is stored again.
            If _DepartmentDescription <> Value Then
                ' The limit is 500, matching MaxLength in the attribute; a 501-character value
                ' throws before anything is reported or stored.
                If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                Call ValueChanged("DepartmentDescription", _DepartmentDescription, Value)
                _DepartmentDescription = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent DepartmentDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Integer and date setters do no normalization or range check, so any value, including
            ' 0 or Date.MinValue, is accepted.
            If _CreateByUserID <> Value Then
                Call ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Dates are compared exactly, so a value differing only in milliseconds still counts
            ' as a change.
            If _CreateDate <> Value Then
                Call ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                Call ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                ' The event fires after the field is stored, so handlers read the new value from
                ' the property.
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
        ComponentModel.Category("Database Fields"), _
        ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            If _ModifyDate <> Value Then
                Call ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#Region " Event(s) "

    ''' <summary>
    ''' Each of these events is raised only by its own property setter, after the new value is
    ''' stored, and never while _bSuppressDirty is True.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""DepartmentID"" property changes."), _
        ComponentModel.Category("Field Change Events")> _
    Public Event DepartmentIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""DepartmentCode"" property changes."), _
        ComponentModel.Category("Field Change Events")> _
    Public Event DepartmentCodeChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""DepartmentDescription"" property changes."), _
        ComponentModel.Category("Field Change Events")> _
    Public Event DepartmentDescriptionChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
        ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
        ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
        ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
        ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Designer Disposal "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Once disposed, GlobalClass on this row falls back to CourtDataLayer.GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
