Imports System
Imports System.ComponentModel
Imports System.Linq
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCheckDetailGLDetail objects for tblCheckDetailGLDetail Table - stores gldetailids that are related to the check detail
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCheckDetailGLDetail", "stores gldetailids that are related to the check detail", FENRIZATableInfo.eClassType.SingleItemClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckDetailGLDetail", CollectionClassName:="cCheckDetailGLDetails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cCheckDetailGLDetail objects for tblCheckDetailGLDetail Table - stores gldetailids that are related to the check detail")> _
Public MustInherit Class cBaseCheckDetailGLDetails
    Inherits FENRIZABaseClassCollection(Of cCheckDetailGLDetail)
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Gets the global.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is read on every call, not captured once. A collection built without
            ' its own global follows whatever GlobalsShared holds at the time of the read.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pDB">A FENRIZADataBase object to associate with this object for it's Database access.</param>
    ''' <param name="pGlobal">A cGlobal object to associate with this object for Global access.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A private global is stored only when it differs from the shared one. Passing Nothing or
        ' the shared instance leaves _GlobalClass empty, so GlobalClass falls back to
        ' GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only for a non-shared, non-null database. The shared or missing case relies
        ' on what MyBase.New did with pDB.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, so it can already see _GlobalClass and _DB_ as set above.
        Init()
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        ' With no arguments _GlobalClass stays Nothing, so GlobalClass always returns
        ' GlobalsShared here.
        Init()
    End Sub
    ''' <summary>
    ''' Loads from the the Index on the 'PK_tblCheckDetailGLDetail' index on the CheckDetailGLDetailID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>An integer of the number of records loaded.</returns>
    <IndexInfoItem("PK_tblCheckDetailGLDetail", "", True, True, True, "tblCheckDetailGLDetail", "CheckDetailGLDetailID"), _
    Description("Load a collection based on the PK_tblCheckDetailGLDetail index on the CheckDetailGLDetailID column (PRIMARY KEY)"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCheckDetailGLDetailID(ByVal pCheckDetailGLDetailID As Integer) As Integer
        ' The table name and field list are concatenated into the text. The key value always goes
        ' through the parameter below. WITH (NOLOCK) reads without shared locks, so uncommitted
        ' rows can be returned.
        Dim vSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CheckDetailGLDetailID = @CheckDetailGLDetailID"
        Dim vCmd As System.Data.Common.DbCommand = _DB.GetCommand(vSQL)
        vCmd.Parameters.Add(_DB.Param("@CheckDetailGLDetailID", pCheckDetailGLDetailID))
        ' Load returns the number of rows loaded. Because CheckDetailGLDetailID is the primary
        ' key, this is 0 when no row matches and 1 otherwise.
        Dim iRV As Integer
        Try
            iRV = Load(vCmd)
        Finally
            vCmd.Dispose()
        End Try
        Return iRV
    End Function
    ''' <summary>
    ''' Gets an object from this collection using the 'PK_tblCheckDetailGLDetail' index on the CheckDetailGLDetailID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>A cCheckDetailGLDetail object.</returns>
    <Description("Get an object in this collection based on the PK_tblCheckDetailGLDetail index on the CheckDetailGLDetailID column (PRIMARY KEY)"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCheckDetailGLDetailID(ByVal pCheckDetailGLDetailID As Integer) As cCheckDetailGLDetail
        ' This searches only items already in this collection and never queries the database. It
        ' returns Nothing when no item matches and the first match if several share the ID.
        Return (From o In Me Where o.CheckDetailGLDetailID = pCheckDetailGLDetailID Select o).FirstOrDefault
    End Function
    ''' <summary>
    ''' Parent cCheckDetail from tblCheckDetail when this collection was loaded as a child.
    ''' </summary>
    ''' <value>A cCheckDetail.</value>
    ''' <returns>A cCheckDetail</returns>
    <Description("Returns a Single cCheckDetail Item from tblCheckDetail (Contains detailed linking information about the reason a check was made out for.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent"), _
    ForeignKeyTable("tblCheckDetailGLDetail", "CheckDetailID", "tblCheckDetailGLDetail", "CheckDetailID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCheckDetail() As cCheckDetail
        Get
            ' This is Nothing unless a caller assigned a parent, for example when the collection
            ' was loaded as a child.
            Return _FKP_CheckDetail
        End Get
        Set(ByVal value As cCheckDetail)
            _FKP_CheckDetail = value
        End Set
    End Property
    Protected _FKP_CheckDetail As cCheckDetail = Nothing
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs first, while the parent and global references are still set. They
        ' are cleared afterwards; after that GlobalClass returns GlobalsShared.
        MyBase.Dispose(disposing)
        _FKP_CheckDetail = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
''' <summary>
''' stores gldetailids that are related to the check detail - Individual Row Class for the tblCheckDetailGLDetail Table
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCheckDetailGLDetail", "stores gldetailids that are related to the check detail", FENRIZATableInfo.eClassType.SingleItemClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckDetailGLDetail", CollectionClassName:="cCheckDetailGLDetails", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("stores gldetailids that are related to the check detail - Individual Row Class for the tblCheckDetailGLDetail Table")> _
Public MustInherit Class cBaseCheckDetailGLDetail
    Inherits FENRIZABaseClassItem
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to the shared global whenever no private one was stored by the
            ' constructor, or after Dispose cleared it.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pDB">A FENRIZADataBase object to associate with this object for it's Database access.</param>
    ''' <param name="pGlobal">A cGlobal object to associate with this object for Global access.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Same rule as the collection: only a non-null global that differs from the shared one is
        ' kept.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the global and database are assigned, so overrides can use them.
        Init()
    End Sub
    Protected _CheckDetailGLDetailID As Integer = 0
    Protected _CheckDetailID As Integer = 0
    Protected _GLDetailID As Integer = 0
    ''' <summary>
    ''' The ((0)) database default matches this in-memory 0, but it applies only when the column is
    ''' omitted on insert.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' Nothing for a Date is DateTime.MinValue, not null. The getdate() column default only applies
    ''' when the database fills the value, not to this field in memory.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing


    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        Init()
    End Sub
    Public Overloads Overrides Sub Init()
        ' _HasChildTable is set after MyBase.Init, so the base initialisation cannot overwrite it.
        MyBase.Init()
        _HasChildTable = False
    End Sub
    <Bindable(False), _
    ListBindable(False), _
    Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCheckDetailGLDetails() As cCheckDetailGLDetails
        Get
            Return ParentCollection
        End Get
    End Property
    Public Overrides Property ID() As Integer
        Get
            Return _CheckDetailGLDetailID
        End Get
        Set(ByVal value As Integer)
            ' This setter writes the key field directly. Unlike the CheckDetailGLDetailID setter,
            ' it skips ValueChanged and never raises CheckDetailGLDetailIDChanged.
            _CheckDetailGLDetailID = value
        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the "CheckDetailGLDetailID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CheckDetailGLDetailID"" property changes."), Category("Field Change Events")> _
    Public Event CheckDetailGLDetailIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CheckDetailID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CheckDetailID"" property changes."), Category("Field Change Events")> _
    Public Event CheckDetailIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "GLDetailID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""GLDetailID"" property changes."), Category("Field Change Events")> _
    Public Event GLDetailIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>
    ''' Database field CheckDetailGLDetailID in table tblCheckDetailGLDetail
    ''' </summary>
    ''' <remarks>Primary key/identity field for tblCheckDetailGLDetail</remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCheckDetailGLDetail", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckDetailGLDetailID"), _
    Description("Primary key/identity field for tblCheckDetailGLDetail"), _
    Category("Database Fields")> _
    Public Overridable Property CheckDetailGLDetailID() As Integer
        Get
            Return _CheckDetailGLDetailID
        End Get
        Set(ByVal Value As Integer)
            ' The early exit means an unchanged value never calls ValueChanged or raises the
            ' event. ValueChanged runs before the field is assigned, so it sees the old and new
            ' values.
            If _CheckDetailGLDetailID = Value Then Exit Property
            ValueChanged("CheckDetailGLDetailID", _CheckDetailGLDetailID, Value)
            _CheckDetailGLDetailID = Value
            ' The event is raised after assignment, so handlers read the new value. With
            ' _bSuppressDirty set, only the event is skipped; ValueChanged has already run and the
            ' field is still updated.
            If Not _bSuppressDirty Then RaiseEvent CheckDetailGLDetailIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Database field CheckDetailID in table tblCheckDetailGLDetail
    ''' </summary>
    ''' <remarks>ID from tblCheckDetail to which this record is related.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCheckDetail to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckDetailID"), _
    Description("ID from tblCheckDetail to which this record is related."), _
    Category("Database Fields")> _
    Public Overridable Property CheckDetailID() As Integer
        Get
            Return _CheckDetailID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern as CheckDetailGLDetailID: no change, no ValueChanged call, no event.
            If _CheckDetailID = Value Then Exit Property
            ValueChanged("CheckDetailID", _CheckDetailID, Value)
            _CheckDetailID = Value
            If Not _bSuppressDirty Then RaiseEvent CheckDetailIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Database field GLDetailID in table tblCheckDetailGLDetail
    ''' </summary>
    ''' <remarks>ID from tblGLDetail to which this record is related.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblGLDetail to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="GLDetailID"), _
    Description("ID from tblGLDetail to which this record is related."), _
    Category("Database Fields")> _
    Public Overridable Property GLDetailID() As Integer
        Get
            Return _GLDetailID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern as CheckDetailGLDetailID: no change, no ValueChanged call, no event.
            If _GLDetailID = Value Then Exit Property
            ValueChanged("GLDetailID", _GLDetailID, Value)
            _GLDetailID = Value
            If Not _bSuppressDirty Then RaiseEvent GLDetailIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Database field CreateByUserID in table tblCheckDetailGLDetail
    ''' </summary>
    ''' <remarks>Party ID that created this record.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    Description("Party ID that created this record."), _
    Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Database field CreateDate in table tblCheckDetailGLDetail
    ''' </summary>
    ''' <remarks>The date/time this record was created.</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    Description("The date/time this record was created."), _
    Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date values are compared with DateTime.Compare. An unset date holds
            ' DateTime.MinValue, so setting MinValue on a new item counts as no change.
            If DateTime.Compare(_CreateDate, Value) = 0 Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Database field ModifyByUserID in table tblCheckDetailGLDetail
    ''' </summary>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    Description("Party ID that last modified this record."), _
    Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Database field ModifyDate in table tblCheckDetailGLDetail
    ''' </summary>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    Description("The last date/time this record was modified."), _
    Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same rule as CreateDate: an equal date exits without calling ValueChanged or raising
            ' ModifyDateChanged.
            If DateTime.Compare(_ModifyDate, Value) = 0 Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The global is cleared after the base dispose has run. Afterwards GlobalClass returns
        ' GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
End Class
