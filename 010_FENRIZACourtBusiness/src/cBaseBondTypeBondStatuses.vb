' An abstract base collection of rows from tblBondTypeBondStatus, which links bond types to bond
' statuses per court type, for a subclass to finish. The constructors bind it to a database and a
' global context, and fall back to the shared defaults when those are passed or left out. Each
' LoadBy method builds a SELECT filtered on one indexed column, hands it to the base Load and
' returns that result. The GetBy methods search only the items already loaded. ParentBondType and
' ParentCourtType simply store references that Dispose later clears.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

<Global.System.Serializable(),  _
FENRIZATableInfo("tblBondTypeBondStatus", "Holds data relating bond types to bond statuses per court type.", FENRIZATableInfo.eClassType.SingleClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondTypeBondStatus", CollectionClassName:="cBondTypeBondStatuses", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cBondTypeBondStatus objects for tblBondTypeBondStatus Table - Holds data relating bond types to bond statuses per court type.")> _
Public MustInherit Class cBaseBondTypeBondStatuses
    Inherits FENRIZABaseClassCollection(Of cBondTypeBondStatus)

#Region "Members (Global/DB)"

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global other than the shared one.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to CourtDataLayer.GlobalsShared when no instance global was stored, so a
            ' collection built with the parameterless constructor still resolves a global.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
        End Get
    End Property
    ''' <summary>
    ''' Backing fields for ParentBondType and ParentCourtType; they remain Nothing until those
    ''' properties are assigned.
    ''' </summary>
    Protected _FKP_BondType As cBondType = Nothing
    Protected _FKP_CourtType As cCourtType = Nothing
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Both arguments may be Nothing or the shared instances, and in either case the shared
    ''' defaults stay in effect.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Keeps only a distinct global, so GlobalClass keeps reading whatever GlobalsShared
        ' currently holds rather than a copy of the reference taken at construction.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Overrides the database only with a non-null, non-shared instance; otherwise whatever
        ' MyBase.New(pDB) set is left untouched.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs last, after any database or global assignment above.
        Init()

    End Sub
    ''' <summary>
    ''' Leaves both the database and the global at their defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init()

    End Sub
#End Region

#Region "Index based loaders"

    <IndexInfoItem("PK_tblBondTypeBondStatus", "", True, True, True, "tblBondTypeBondStatus", "BondTypeBondStatusID"), _
    Description("Load a collection based on the PK_tblBondTypeBondStatus index on the BondTypeBondStatusID column (PRIMARY KEY)"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondTypeBondStatusID(ByVal pBondTypeBondStatusID As Integer) As Integer
        ' The column list comes from GetCSVListofDBFields and the table name from GetTableName,
        ' while the key is passed as a parameter rather than joined into the text. The SQL Server
        ' NOLOCK hint reads without taking shared locks, so uncommitted rows can appear.
        Dim cmd As Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE BondTypeBondStatusID = @BondTypeBondStatusID")
        cmd.Parameters.Add(_DB.Param("@BondTypeBondStatusID", pBondTypeBondStatusID))
        ' The command is disposed only after Load has finished using it.
        Dim ret As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return ret
    End Function

    <IndexInfoItem("IX_tblBondTypeBondStatus_BondTypeID", "", False, False, False, "tblBondTypeBondStatus", "BondTypeID"), _
    Description("Load a collection based on the IX_tblBondTypeBondStatus_BondTypeID index on the BondTypeID column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondTypeID(ByVal pBondTypeID As Integer) As Integer
        ' The filter is on an indexed column that is not the primary key, so it can match more
        ' than one row.
        Dim cmd As Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE BondTypeID = @BondTypeID")
        cmd.Parameters.Add(_DB.Param("@BondTypeID", pBondTypeID))
        Dim ret As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return ret
    End Function

    <IndexInfoItem("IX_tblBondTypeBondStatus_CourtTypeID", "", False, False, False, "tblBondTypeBondStatus", "CourtTypeID"), _
    Description("Load a collection based on the IX_tblBondTypeBondStatus_CourtTypeID index on the CourtTypeID column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer
        ' Same pattern as the other loaders, filtered on CourtTypeID.
        Dim cmd As Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID")
        cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        Dim ret As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return ret
    End Function

    <IndexInfoItem("IX_tblBondTypeBondStatus_BondStatusID", "", False, False, False, "tblBondTypeBondStatus", "BondStatusID"), _
    Description("Load a collection based on the IX_tblBondTypeBondStatus_BondStatusID index on the BondStatusID column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondStatusID(ByVal pBondStatusID As Integer) As Integer
        ' Same pattern as the other loaders, filtered on BondStatusID.
        Dim cmd As Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE BondStatusID = @BondStatusID")
        cmd.Parameters.Add(_DB.Param("@BondStatusID", pBondStatusID))
        Dim ret As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return ret
    End Function


#End Region

#Region "Index based getters"

    <Description("Get an object in this collection based on the PK_tblBondTypeBondStatus index on the BondTypeBondStatusID column (PRIMARY KEY)"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeBondStatusID(ByVal pBondTypeBondStatusID As Integer) As cBondTypeBondStatus
        ' Searches the in-memory items by field name and issues no query, so it finds nothing
        ' unless a LoadBy call has filled the collection first.
        Return Me.GetItemByFieldValue("BondTypeBondStatusID", pBondTypeBondStatusID)
    End Function

    <Description("Get an object in this collection based on the IX_tblBondTypeBondStatus_BondTypeID index on the BondTypeID column"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeID(ByVal pBondTypeID As Integer) As cBondTypeBondStatus
        ' BondTypeID is not unique, yet only a single item is returned; which one is chosen when
        ' several match is up to GetItemByFieldValue.
        Return Me.GetItemByFieldValue("BondTypeID", pBondTypeID)
    End Function

    <Description("Get an object in this collection based on the IX_tblBondTypeBondStatus_CourtTypeID index on the CourtTypeID column"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cBondTypeBondStatus
        ' The same single-item limit applies to CourtTypeID.
        Return Me.GetItemByFieldValue("CourtTypeID", pCourtTypeID)
    End Function

    <Description("Get an object in this collection based on the IX_tblBondTypeBondStatus_BondStatusID index on the BondStatusID column"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondStatusID(ByVal pBondStatusID As Integer) As cBondTypeBondStatus
        ' The same single-item limit applies to BondStatusID.
        Return Me.GetItemByFieldValue("BondStatusID", pBondStatusID)
    End Function

#End Region

#Region "Foreign Keys (Parents)"

    <Description("Returns a Single cBondType Item from tblBondType (Holds list of Bond Types) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblBondTypeBondStatus", "BondTypeID", "tblBondTypeBondStatus", "BondTypeID", ParentLink:=True, CascadeSave:=True), _
    Bindable(False), ListBindable(False), Browsable(False), _
    Category("ForeignKeyParent")> _
    Public Overridable Property ParentBondType() As cBondType
        Get
            ' Returns the stored reference as is; nothing is fetched from the database here.
            Return _FKP_BondType
        End Get
        Set(ByVal value As cBondType)
            _FKP_BondType = value
        End Set
    End Property

    <Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblBondTypeBondStatus", "CourtTypeID", "tblBondTypeBondStatus", "CourtTypeID", ParentLink:=True, CascadeSave:=True), _
    Bindable(False), ListBindable(False), Browsable(False), _
    Category("ForeignKeyParent")> _
    Public Overridable Property ParentCourtType() As cCourtType
        Get
            ' Returns the stored reference as is; nothing is fetched from the database here.
            Return _FKP_CourtType
        End Get
        Set(ByVal value As cCourtType)
            _FKP_CourtType = value
        End Set
    End Property

#End Region

#Region "Dispose methods"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class disposes first, and then the references are cleared whatever the
        ' disposing flag is.
        MyBase.Dispose(disposing)
        ' Clearing the parent and global references stops this collection from keeping those
        ' objects reachable.
        _FKP_BondType = Nothing
        _FKP_CourtType = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
