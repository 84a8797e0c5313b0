' Provides a collection of tblSupremeCourtReport rows. Each LoadBy method builds a parameterized
' SELECT from the base class's column list and table name, runs it through the inherited Load and
' returns Load's count. The GetBy methods then search only the items already held in memory. The
' constructor decides which database and global context to keep, falling back to the shared
' CourtDataLayer instances. Dispose clears the parent case and global references after the base
' class is disposed.
Option Strict On
Option Explicit On
Option Infer Off

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Linq

<Serializable()> _
<FENRIZATableInfo("tblSupremeCourtReport", _
    "(tblSupremeCourtReport table has no MS_Description Extended Property)", _
    FENRIZATableInfo.eClassType.Table, _
    FENRIZATableInfo.eCollectionOrItem.Collection, _
    SingleClassName:="cSupremeCourtReport", CollectionClassName:="cSupremeCourtReports", HasGlobalPointer:=True)> _
<Description("Collection of cSupremeCourtReport objects for tblSupremeCourtReport Table - (tblSupremeCourtReport table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseSupremeCourtReports
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cSupremeCourtReport)


#Region " Class Global Variables "
    ''' <summary>
    ''' Stays Nothing unless the constructor received a global that is neither Nothing nor
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region " Class Collection Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is read on every access, so the property returns whatever
            ' CourtDataLayer.GlobalsShared holds at that moment.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region


#Region " Construction logic  "

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance itself leaves the field empty, so GlobalClass
        ' resolves to the shared global.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' MyBase.New already received pDB; _DB_ is assigned only when pDB is neither Nothing nor
        ' CourtDataLayer.DataBaseShared.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs only after the database and global fields are settled.
        Init()
    End Sub

    ''' <summary>
    ''' Sets neither field, so GlobalClass always resolves to CourtDataLayer.GlobalsShared for this
    ''' instance.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub
#End Region

#Region " Load By Index Methods "

    <IndexInfoItem("PK_tblSupremeCourtReport", "", True, True, True, "tblSupremeCourtReport", "SupremeCourtReportID")> _
    <Description("Load a collection based on the PK_tblSupremeCourtReport index on the SupremeCourtReportID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySupremeCourtReportID(ByVal pSupremeCourtReportID As Integer) As Integer
        ' The key value is bound as a parameter rather than concatenated into the SQL. NOLOCK
        ' reads without taking shared locks, so uncommitted rows can be returned.
        Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE SupremeCourtReportID = @SupremeCourtReportID"
        Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@SupremeCourtReportID", pSupremeCourtReportID))
        ' The command is disposed only after Load has returned, so the command must stay alive
        ' until loading finishes.
        LoadBySupremeCourtReportID = Load(lCmd)
        lCmd.Dispose()
        lCmd = Nothing
    End Function

    <IndexInfoItem("IX_tblSupremeCourtReport_CaseID", "", False, False, False, "tblSupremeCourtReport", "CaseID")> _
    <Description("Load a collection based on the IX_tblSupremeCourtReport_CaseID index on the CaseID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
        ' The CaseID index is not unique, so one case can load several reports into the
        ' collection.
        Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        LoadByCaseID = Load(lCmd)
        lCmd.Dispose()
        lCmd = Nothing
    End Function

    <IndexInfoItem("IX_tblSupremeCourtReport_SCRDate", "", False, False, False, "tblSupremeCourtReport", "SCRDate")> _
    <Description("Load a collection based on the IX_tblSupremeCourtReport_SCRDate index on the SCRDate column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySCRDate(ByVal pSCRDate As Date) As Integer
        ' The filter uses equality, not a range, so only rows whose stored SCRDate equals the
        ' parameter exactly are loaded.
        Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE SCRDate = @SCRDate"
        Dim lCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@SCRDate", pSCRDate))
        LoadBySCRDate = Load(lCmd)
        lCmd.Dispose()
        lCmd = Nothing
    End Function

#End Region

#Region " Get By Index Methods "
    <Description("Get an object in this collection based on the PK_tblSupremeCourtReport index on the SupremeCourtReportID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySupremeCourtReportID(pSupremeCourtReportID As Integer) As cSupremeCourtReport
        ' Queries the items already in the collection with no database call, returning the first
        ' match or Nothing if none was loaded.
        Return (From x In Me _
                Where x.SupremeCourtReportID = pSupremeCourtReportID _
                Select x).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblSupremeCourtReport_CaseID index on the CaseID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(pCaseID As Integer) As cSupremeCourtReport
        ' CaseID can repeat, so only the first matching item in enumeration order is returned and
        ' any others are skipped.
        Return (From x In Me _
                Where x.CaseID = pCaseID _
                Select x).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblSupremeCourtReport_SCRDate index on the SCRDate column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySCRDate(pSCRDate As Date) As cSupremeCourtReport
        ' Same in-memory search, and the equality test compares the full Date value, including any
        ' time part.
        Return (From x In Me _
                Where x.SCRDate = pSCRDate _
                Select x).FirstOrDefault
    End Function

#End Region

#Region " ForeignKeyParent & ForeignKeyCollectionLookups "

    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <ForeignKeyTable("tblSupremeCourtReport", "CaseID", "tblSupremeCourtReport", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            ' Returns only a stored reference. Nothing here loads the case, so it is Nothing until
            ' a caller sets it.
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property
    Protected _FKP_Case As cCase = Nothing

#End Region


#Region " Base and Overrides"
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base class is disposed first, and then the parent case and global references are
        ' cleared.
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
