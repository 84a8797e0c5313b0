Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Base for the statute collection. The LoadBy methods read rows from the statute table into this
''' collection, and the GetBy methods only search rows already loaded.
''' </summary>
<Serializable(), FENRIZATableInfo("tblStatute", "Stores statute information including state statutes and municipal ordinances.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatute", CollectionClassName:="cStatutes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), Description("Collection of cStatute objects for tblStatute Table - Stores statute information including state statutes and municipal ordinances.")>
Public MustInherit Class cBaseStatutes
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cStatute)


#Region "Globals Access & Auto Generated Code"
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Holds the parent fine group only after it is assigned through ParentStatuteFineGroup.
    ''' Nothing here loads it.
    ''' </summary>
    Protected _FKP_StatuteFineGroup As cStatuteFineGroup = Nothing

    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' A Nothing field means the shared globals are used, so passing Nothing or the shared
            ' instance to the constructor has the same effect.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
            Return _GlobalClass
        End Get
    End Property

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared globals are never stored, so GlobalClass keeps following
        ' CourtDataLayer.GlobalsShared when that instance is passed in.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Only a database other than the shared one is written to _DB_. Nothing or the shared
        ' instance leaves _DB_ as the base constructor set it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Runs after both fields are assigned so that Init sees the chosen globals and database.
        Init()
    End Sub

    Public Sub New()
        ' With no arguments _GlobalClass stays Nothing, so GlobalClass returns the shared globals.
        Init()
    End Sub
#End Region

#Region "Index Based Loading (LoadByXXXX) Methods"

#Region "Index: IX_tblStatute_StatuteFineGroupID"

    ''' <summary>Load a collection based on the IX_tblStatute_StatuteFineGroupID index on the StatuteFineGroupID column</summary>
    ''' <remarks>Not Unique, may want to ensure you don't already have this data loaded before reloading, will result in duplicates</remarks>
    <IndexInfoItem("IX_tblStatute_StatuteFineGroupID", "", False, False, False, "tblStatute", "StatuteFineGroupID"), Description("Load a collection based on the IX_tblStatute_StatuteFineGroupID index on the StatuteFineGroupID column"), Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByStatuteFineGroupID(ByVal pStatuteFineGroupID As Integer) As Integer
        ' The value is bound as a parameter rather than joined into the SQL text. NOLOCK lets the
        ' read see uncommitted rows.
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StatuteFineGroupID = @StatuteFineGroupID"
        Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@StatuteFineGroupID", pStatuteFineGroupID))
        LoadByStatuteFineGroupID = Load(lCmd)
        lCmd.Dispose()
    End Function

#End Region
#Region "Index: IX_tblStatute_StatuteID_ShortDesc"

    ''' <summary>Load a collection based on the IX_tblStatute_StatuteID_ShortDesc index on the StatuteID,StatuteShortDescription columns</summary>
    ''' <remarks>May load Multiple items!  Not Unique!</remarks>
    <IndexInfoItem("IX_tblStatute_StatuteID_ShortDesc", "", False, False, False, "tblStatute", "StatuteID,StatuteShortDescription"), Description("Load a collection based on the IX_tblStatute_StatuteID_ShortDesc index on the StatuteID,StatuteShortDescription columns"), Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByStatuteIDStatuteShortDescription(ByVal pStatuteID As Integer, ByVal pStatuteShortDescription As String) As Integer
        ' Both columns must match. A Nothing description is still sent as a parameter, and SQL
        ' equality never matches a NULL column.
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StatuteID = @StatuteID AND StatuteShortDescription = @StatuteShortDescription"
        Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@StatuteID", pStatuteID))
        lCmd.Parameters.Add(_DB.Param("@StatuteShortDescription", pStatuteShortDescription))
        LoadByStatuteIDStatuteShortDescription = Load(lCmd)
        lCmd.Dispose()
    End Function

#End Region
#Region "Index: IX_tblStatute_StatuteNumber"

    ''' <summary>Load a collection based on the IX_tblStatute_StatuteNumber index on the StatuteNumber column</summary>
    ''' <remarks>May load Multiple items!  Not Unique!</remarks>
    <IndexInfoItem("IX_tblStatute_StatuteNumber", "", False, False, False, "tblStatute", "StatuteNumber"), Description("Load a collection based on the IX_tblStatute_StatuteNumber index on the StatuteNumber column"), Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByStatuteNumber(ByVal pStatuteNumber As String) As Integer
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StatuteNumber = @StatuteNumber"
        Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@StatuteNumber", pStatuteNumber))
        LoadByStatuteNumber = Load(lCmd)
        lCmd.Dispose()
    End Function

#End Region
#Region "Index: PK_tblStatute"

    ''' <summary>Load a collection based on the PK_tblStatute index on the StatuteID column (PRIMARY KEY)</summary>
    ''' <remarks>Should Load one item 0 if not found Unique!</remarks>
    <IndexInfoItem("PK_tblStatute", "", True, True, True, "tblStatute", "StatuteID"), Description("Load a collection based on the PK_tblStatute index on the StatuteID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByStatuteID(ByVal pStatuteID As Integer) As Integer
        ' StatuteID is the primary key, so at most one row comes back.
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StatuteID = @StatuteID"
        Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@StatuteID", pStatuteID))
        LoadByStatuteID = Load(lCmd)
        lCmd.Dispose()
    End Function

#End Region
#Region "Index: IX_CourtID_1"

    ''' <summary>Load a collection based on the IX_CourtID_1 index on the CourtID column</summary>
    ''' <remarks>May load Multiple items!  Not Unique!</remarks>
    <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblStatute", "CourtID"), Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
        Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim lCmd As Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        LoadByCourtID = Load(lCmd)
        lCmd.Dispose()
    End Function

#End Region
#End Region
#Region "Index Based GetByXXXX (Single Item) Methods"

#Region "Index: IX_tblStatute_StatuteFineGroupID"

    ''' <summary>Get an object in this collection based on the IX_tblStatute_StatuteFineGroupID index on the StatuteFineGroupID column</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblStatute_StatuteFineGroupID index on the StatuteFineGroupID column"), System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteFineGroupID(ByVal pStatuteFineGroupID As Integer) As cStatute
        ' Searches memory only and returns the first match in collection order, or Nothing when
        ' none matches. Many statutes can share a fine group, so the others are ignored.
        Return Me.Where(Function(x) x.StatuteFineGroupID = pStatuteFineGroupID).FirstOrDefault
    End Function

#End Region
#Region "Index: IX_tblStatute_StatuteID_ShortDesc"

    ''' <summary>Get an object in this collection based on the IX_tblStatute_StatuteID_ShortDesc index on the StatuteID,StatuteShortDescription columns</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblStatute_StatuteID_ShortDesc index on the StatuteID,StatuteShortDescription columns"), System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteIDStatuteShortDescription(ByVal pStatuteID As Integer, ByVal pStatuteShortDescription As String) As cStatute
        ' VB's = on strings treats Nothing and an empty string as equal, so either argument
        ' matches both kinds of description.
        Return Me.Where(Function(x) x.StatuteID = pStatuteID AndAlso x.StatuteShortDescription = pStatuteShortDescription).FirstOrDefault
    End Function

#End Region
#Region "Index: IX_tblStatute_StatuteNumber"

    ''' <summary>Get an object in this collection based on the IX_tblStatute_StatuteNumber index on the StatuteNumber column</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblStatute_StatuteNumber index on the StatuteNumber column"), System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteNumber(ByVal pStatuteNumber As String) As cStatute
        ' Statute numbers are not unique, so this returns the first loaded statute with the
        ' number, not necessarily the only one.
        Return Me.Where(Function(x) x.StatuteNumber = pStatuteNumber).FirstOrDefault
    End Function

#End Region
#Region "Index: PK_tblStatute"

    ''' <summary>Get an object in this collection based on the PK_tblStatute index on the StatuteID column (PRIMARY KEY)</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblStatute index on the StatuteID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteID(ByVal pStatuteID As Integer) As cStatute
        ' After a reload the same StatuteID can appear twice, and the earlier loaded copy is
        ' returned.
        Return Me.Where(Function(x) x.StatuteID = pStatuteID).FirstOrDefault
    End Function

#End Region
#End Region
#Region "Get Foreign Key Parent Object"

    ''' <summary>Returns a Single cStatuteFineGroup Item from tblStatuteFineGroup (Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
    <ForeignKeyTable("tblStatute", "StatuteFineGroupID", "tblStatute", "StatuteFineGroupID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Description("Returns a Single cStatuteFineGroup Item from tblStatuteFineGroup (Stores fine groups for the purposes of maintaining fines by groups rather than per statute.  The statute table will reference this table to assign a statute to a statute fine group.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent")>
    Public Overridable Property ParentStatuteFineGroup() As cStatuteFineGroup
        Get
            ' Returns only what was assigned. It stays Nothing unless a caller set it.
            Return _FKP_StatuteFineGroup
        End Get
        Set(value As cStatuteFineGroup)
            _FKP_StatuteFineGroup = value
        End Set
    End Property

#End Region
#Region "Dispose & Finalize"
    ''' <summary>
    ''' The base is disposed first, then the parent and globals references are released so the
    ''' collection no longer keeps them alive.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_StatuteFineGroup = Nothing
        _GlobalClass = Nothing
    End Sub


#End Region
End Class
