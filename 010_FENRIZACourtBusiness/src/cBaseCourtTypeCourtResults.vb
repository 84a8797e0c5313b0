' Abstract base collection for rows of tblCourtTypeCourtResult. The constructors pick which
' database and global context the instance uses, then call Init. Each LoadBy method builds a
' SELECT over the table's field list, filtered on one column through a single parameter, and
' passes the command to the inherited Load. Each GetBy method searches only the items already in
' memory through GetItemByFieldValue, so a LoadBy call must come first. Two optional parent
' references and the global context are held in fields that Dispose clears.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Description("Collection of cCourtTypeCourtResult objects for tblCourtTypeCourtResult Table - Stores info about court results"), _
FENRIZATableInfo("tblCourtTypeCourtResult", "Stores info about court results", _
            FENRIZATableInfo.eClassType.FullFeature, _
FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cCourtTypeCourtResult", CollectionClassName:="cCourtTypeCourtResults", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Serializable()> _
Public MustInherit Class cBaseCourtTypeCourtResults
    Inherits FENRIZABaseClassCollection(Of cCourtTypeCourtResult)

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global other than GlobalsShared; Nothing
    ''' means the shared global is used.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falling back on read, rather than copying GlobalsShared into the field, means the
            ' field only ever holds a caller-supplied global.
            If _GlobalClass Is Nothing Then Return GlobalsShared
            Return _GlobalClass
        End Get
    End Property

    ''' <summary>
    ''' A Nothing or shared argument is ignored for both the global and the database, so passing
    ''' DataBaseShared and GlobalsShared leaves this instance on the shared defaults.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        'If the Global passed is NOT Nothing and not the Shared version then it is used as the GlobalClass
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        'Don't override the Shared version of the DB but see if one was passed
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after both fields are assigned, so anything it reads from _DB_ or _GlobalClass
        ' already reflects the arguments.
        Init()
    End Sub
    ''' <summary>
    ''' No global is stored here, so GlobalClass resolves to GlobalsShared for instances built this
    ''' way.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblCourtTypeCourtResult", "", True, True, True, _
                  "tblCourtTypeCourtResult", "CourtTypeCourtResultID"), _
 DescriptionAttribute("Load a collection based on the PK_tblCourtTypeCourtResult index on the CourtTypeCourtResultID column (PRIMARY KEY)"), _
 CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeCourtResultID(ByVal pCourtTypeCourtResultID As Integer) As Integer
        Dim strSQL As String
        ' Only the column list and table name come from the class; the filter value is never
        ' concatenated into the SQL. WITH (NOLOCK) lets SQL Server read rows without taking shared
        ' locks, so uncommitted data from other transactions can be returned.
        strSQL = "SELECT " & GetCSVListofDBFields() & _
               " FROM " & Me.GetTableName & _
               " WITH (NOLOCK)" & _
               " WHERE CourtTypeCourtResultID = @CourtTypeCourtResultID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CourtTypeCourtResultID", pCourtTypeCourtResultID))
        ' The integer from Load is returned unchanged, so its meaning is whatever Load reports.
        LoadByCourtTypeCourtResultID = Me.Load(cmd)
        ' The command is disposed once Load has finished reading from it.
        cmd.Dispose()
    End Function
    <IndexInfoItem("IX_tblCourtTypeCourtResult_CourtTypeID", "", False, False, False, _
                  "tblCourtTypeCourtResult", "CourtTypeID"), _
  DescriptionAttribute("Load a collection based on the IX_tblCourtTypeCourtResult_CourtTypeID index on the CourtTypeID column"), _
  CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer
        Dim strSQL As String
        ' Same query shape as the key-based load, but filtering on CourtTypeID, so more than one
        ' row can come back.
        strSQL = "SELECT " & GetCSVListofDBFields() & _
               " FROM " & Me.GetTableName & _
               " WITH (NOLOCK)" & _
               " WHERE CourtTypeID = @CourtTypeID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        LoadByCourtTypeID = Me.Load(cmd)
        cmd.Dispose()
    End Function
    <IndexInfoItem("IX_tblCourtTypeCourtResult_ProcessActionTypeID", "", False, False, False, _
                  "tblCourtTypeCourtResult", "ProcessActionTypeID"), _
   DescriptionAttribute("Load a collection based on the IX_tblCourtTypeCourtResult_ProcessActionTypeID index on the ProcessActionTypeID column"), _
   CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByProcessActionTypeID(ByVal pProcessActionTypeID As Integer) As Integer
        Dim strSQL As String
        ' Filters on ProcessActionTypeID, so this can load every result row tied to one process
        ' action type.
        strSQL = "SELECT " & GetCSVListofDBFields() & _
               " FROM " & Me.GetTableName & _
               " WITH (NOLOCK)" & _
               " WHERE ProcessActionTypeID = @ProcessActionTypeID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@ProcessActionTypeID", pProcessActionTypeID))
        LoadByProcessActionTypeID = Me.Load(cmd)
        cmd.Dispose()
    End Function
    <IndexInfoItem("IX_tblCourtTypeCourtResult_CourtResult", "", False, False, False, _
                  "tblCourtTypeCourtResult", "CourtResult"), _
  DescriptionAttribute("Load a collection based on the IX_tblCourtTypeCourtResult_CourtResult index on the CourtResult column"), _
  CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtResult(ByVal pCourtResult As String) As Integer
        Dim strSQL As String
        ' pCourtResult is sent as a parameter, so quotes or other SQL characters in the text
        ' cannot change the statement. How a match is decided depends on the column's collation in
        ' the database.
        strSQL = "SELECT " & GetCSVListofDBFields() & _
               " FROM " & Me.GetTableName & _
               " WITH (NOLOCK)" & _
               " WHERE CourtResult = @CourtResult"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CourtResult", pCourtResult))
        LoadByCourtResult = Me.Load(cmd)
        cmd.Dispose()
    End Function

    <DescriptionAttribute("Get an object in this collection based on the PK_tblCourtTypeCourtResult index on the CourtTypeCourtResultID column (PRIMARY KEY)"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeCourtResultID(ByVal pCourtTypeCourtResultID As Integer) As cCourtTypeCourtResult
        ' Looks only in the loaded items by column name, with no database round trip; an ID that
        ' was never loaded gives whatever GetItemByFieldValue returns for no match.
        Return GetItemByFieldValue("CourtTypeCourtResultID", pCourtTypeCourtResultID)
    End Function
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeCourtResult_CourtTypeID index on the CourtTypeID column"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cCourtTypeCourtResult
        ' Several loaded items can share one CourtTypeID, yet only one item is returned; which one
        ' is decided by GetItemByFieldValue.
        Return GetItemByFieldValue("CourtTypeID", pCourtTypeID)
    End Function
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeCourtResult_ProcessActionTypeID index on the ProcessActionTypeID column"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByProcessActionTypeID(ByVal pProcessActionTypeID As Integer) As cCourtTypeCourtResult
        Return GetItemByFieldValue("ProcessActionTypeID", pProcessActionTypeID)
    End Function
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeCourtResult_CourtResult index on the CourtResult column"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtResult(ByVal pCourtResult As String) As cCourtTypeCourtResult
        ' String match on the in-memory value, which can differ from the database's
        ' collation-based comparison used by LoadByCourtResult.
        Return GetItemByFieldValue("CourtResult", pCourtResult)
    End Function

    <DescriptionAttribute("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblCourtTypeCourtResult", "CourtTypeID", "tblCourtTypeCourtResult", "CourtTypeID", ParentLink:=True, CascadeSave:=True), _
     Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentCourtType() As cCourtType
        Get
            ' Plain storage: the getter returns only what was last assigned, and nothing here
            ' loads the parent from the database.
            Return _FKP_CourtType
        End Get
        Set(ByVal value As cCourtType)
            ' The setter does not check the value or change the CourtTypeID of the items in the
            ' collection.
            _FKP_CourtType = value
        End Set
    End Property
    Protected _FKP_CourtType As cCourtType = Nothing

    <DescriptionAttribute("Returns a Single cProcessActionType Item from tblProcessActionType (Stores types of Process Actions and information about them.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblCourtTypeCourtResult", "ProcessActionTypeID", "tblCourtTypeCourtResult", "ProcessActionTypeID", ParentLink:=True, CascadeSave:=True), _
     Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentProcessActionType() As cProcessActionType
        Get
            Return _FKP_ProcessActionType
        End Get
        Set(ByVal value As cProcessActionType)
            ' As with ParentCourtType, assigning this does not touch the ProcessActionTypeID of
            ' the items.
            _FKP_ProcessActionType = value
        End Set
    End Property
    Protected _FKP_ProcessActionType As cProcessActionType = Nothing

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class disposes first, and only then are the parent and global references
        ' dropped.
        MyBase.Dispose(disposing)
        _FKP_CourtType = Nothing
        _FKP_ProcessActionType = Nothing
        ' Once this field is cleared, GlobalClass falls back to GlobalsShared instead of the
        ' global passed to the constructor.
        _GlobalClass = Nothing
    End Sub
End Class
