' Abstract base for a collection of cTemplateHighlightTemplateObject items backed by
' tblTemplateHighlightTemplateObject. Each LoadBy method builds a parameterized SELECT from the
' inherited field list and table name, hands it to the inherited Load, disposes the command and
' returns Load's count. The GetBy methods only search items already in the collection and never
' query the database, so a LoadBy call must come first. Each instance also holds an optional
' parent cTemplateHighlight and an optional per-instance cGlobal, and Dispose clears both.
Imports System
Imports System.Drawing
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' MustInherit, so callers use a concrete derived collection, which can override any of the
''' Overridable load, get and parent members below.
''' </summary>
<Serializable(), _
    FENRIZATableInfo("tblTemplateHighlightTemplateObject", "Holds the x,y,h and w data for a highlighting per template highlight...one to one with tblTemplateObject corresponding to the template.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, _
    IsAdminClass:=True, SingleClassName:="cTemplateHighlightTemplateObject", CollectionClassName:="cTemplateHighlightTemplateObjects", HasGlobalPointer:=True), _
    Description("Collection of cTemplateHighlightTemplateObject objects for tblTemplateHighlightTemplateObject Table - Holds the x,y,h and w data for a highlighting per template highlight...one to one with tblTemplateObject corresponding to the template.")> _
Public MustInherit Class cBaseTemplateHighlightTemplateObjects : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cTemplateHighlightTemplateObject)

#Region "Load Methods"

    'Load procs
    <IndexInfoItem("PK_tblTemplateHighlightTemplateObject", "", True, _
        True, True, "tblTemplateHighlightTemplateObject", "TemplateHighlightTemplateObjectID"), _
        Description("Load a collection based on the PK_tblTemplateHighlightTemplateObject index on the TemplateHighlightTemplateObjectID column (PRIMARY KEY)"), _
       Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTemplateHighlightTemplateObjectID(ByVal pTemplateHighlightTemplateObjectID As Integer) As Integer
        ' Only the field list and table name are concatenated into the text; the key value travels
        ' as @TemplateHighlightTemplateObjectID. WITH (NOLOCK) is a SQL Server hint that reads
        ' without shared locks, so rows from uncommitted transactions can be returned.
        Dim SQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateHighlightTemplateObjectID = @TemplateHighlightTemplateObjectID"
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TemplateHighlightTemplateObjectID", pTemplateHighlightTemplateObjectID))
        ' The returned count is whatever the inherited Load reports for this command, passed
        ' straight back to the caller.
        Dim rowsaffected As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return rowsaffected

    End Function

    <IndexInfoItem("IX_tblTemplateHighlightTemplateObject_TemplateHighlightID", "", False, _
        False, False, "tblTemplateHighlightTemplateObject", "TemplateHighlightID"), _
        Description("Load a collection based on the IX_tblTemplateHighlightTemplateObject_TemplateHighlightID index on the TemplateHighlightID column"), _
       Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTemplateHighlightID(ByVal pTemplateHighlightID As Integer) As Integer
        ' TemplateHighlightID is not unique, so one call can bring in many rows for the same
        ' highlight.
        Dim SQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateHighlightID = @TemplateHighlightID"
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TemplateHighlightID", pTemplateHighlightID))
        Dim rowsaffected As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return rowsaffected

    End Function

    <IndexInfoItem("IX_tblTemplateHighlightTemplateObject_TemplateObjectID", "", False, _
        False, False, "tblTemplateHighlightTemplateObject", "TemplateObjectID"), _
        Description("Load a collection based on the IX_tblTemplateHighlightTemplateObject_TemplateObjectID index on the TemplateObjectID column"), _
       Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTemplateObjectID(ByVal pTemplateObjectID As Integer) As Integer
        ' Same pattern as the other loads, filtered on TemplateObjectID, which is also not unique.
        Dim SQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateObjectID = @TemplateObjectID"
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TemplateObjectID", pTemplateObjectID))
        Dim rowsaffected As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return rowsaffected

    End Function

    <IndexInfoItem("IX_tblTemplateHighlightTemplateObject_TemplateHighlightID_TemplateObjectID", "", False, _
        False, False, "tblTemplateHighlightTemplateObject", "TemplateHighlightID,TemplateObjectID"), _
        Description("Load a collection based on the IX_tblTemplateHighlightTemplateObject_TemplateHighlightID_TemplateObjectID index on the TemplateHighlightID,TemplateObjectID columns"), _
       Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTemplateHighlightIDTemplateObjectID(ByVal pTemplateHighlightID As Integer, ByVal pTemplateObjectID As Integer) As Integer
        ' Both conditions must hold, so only rows pairing this highlight with this template object
        ' are loaded.
        Dim SQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateHighlightID = @TemplateHighlightID AND TemplateObjectID = @TemplateObjectID"
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TemplateHighlightID", pTemplateHighlightID))
        cmd.Parameters.Add(_DB.Param("@TemplateObjectID", pTemplateObjectID))
        Dim rowsaffected As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return rowsaffected

    End Function


#End Region

#Region "Collection Property methods"


#End Region
#Region "Get Methods for Concurrent Indexes"


    <Description("Get an object in this collection based on the PK_tblTemplateHighlightTemplateObject index on the TemplateHighlightTemplateObjectID column (PRIMARY KEY)"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTemplateHighlightTemplateObjectID(ByVal pTemplateHighlightTemplateObjectID As Integer) As FENRIZA.Court.Business.cTemplateHighlightTemplateObject
        ' The lookup is by the column name as a string, so the text must match the field name the
        ' base collection knows; only items already loaded are searched.
        Return Me.GetItemByFieldValue("TemplateHighlightTemplateObjectID", pTemplateHighlightTemplateObjectID)
    End Function

    <Description("Get an object in this collection based on the IX_tblTemplateHighlightTemplateObject_TemplateHighlightID index on the TemplateHighlightID column"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTemplateHighlightID(ByVal pTemplateHighlightID As Integer) As FENRIZA.Court.Business.cTemplateHighlightTemplateObject
        ' Several loaded items can share a TemplateHighlightID, yet only one item is returned.
        Return Me.GetItemByFieldValue("TemplateHighlightID", pTemplateHighlightID)
    End Function

    <Description("Get an object in this collection based on the IX_tblTemplateHighlightTemplateObject_TemplateObjectID index on the TemplateObjectID column"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTemplateObjectID(ByVal pTemplateObjectID As Integer) As FENRIZA.Court.Business.cTemplateHighlightTemplateObject
        Return Me.GetItemByFieldValue("TemplateObjectID", pTemplateObjectID)
    End Function

    <Description("Get an object in this collection based on the IX_tblTemplateHighlightTemplateObject_TemplateHighlightID_TemplateObjectID index on the TemplateHighlightID,TemplateObjectID columns"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTemplateHighlightIDTemplateObjectID(ByVal pTemplateHighlightID As Integer, ByVal pTemplateObjectID As Integer) As FENRIZA.Court.Business.cTemplateHighlightTemplateObject
        ' Small collections are scanned with a direct typed comparison; from 25 items up the
        ' generic multi-field lookup is used. For example, Count 24 takes the loop and Count 25
        ' takes the else branch.
        If Me.Count < 25 Then
            For Each loItem As cTemplateHighlightTemplateObject In Me
                If loItem.TemplateHighlightID = pTemplateHighlightID AndAlso _
                    loItem.TemplateObjectID = pTemplateObjectID Then
                    Return loItem
                End If
            Next
        Else
            ' The names and values arrays are parallel: position 0 pairs TemplateHighlightID with
            ' pTemplateHighlightID and position 1 pairs TemplateObjectID with pTemplateObjectID,
            ' so their order must stay aligned.
            Dim loFields() As String = {"TemplateHighlightID", "TemplateObjectID"}
            Dim loValues() As Object = {pTemplateHighlightID, pTemplateObjectID}
            Return Me.GetItemByFieldsValues(loFields, loValues)
        End If
        ' Reached only from the loop branch when no loaded item matches both IDs.
        Return Nothing
    End Function
#End Region
#Region "Parent Collections"


    ''' <summary>
    ''' Plain getter and setter with no loading of its own: the value is Nothing unless something
    ''' assigns the parent.
    ''' </summary>
    <Description("Returns a Single cTemplateHighlight Item from tblTemplateHighlight (Holds data about the highlights to use for a template.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
       ForeignKeyTable("tblTemplateHighlightTemplateObject", "TemplateHighlightID", "tblTemplateHighlightTemplateObject", "TemplateHighlightID", ParentLink:=True, CascadeSave:=True), _
       Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentTemplateHighlight() As FENRIZA.Court.Business.cTemplateHighlight
        Get
            Return _FKP_TemplateHighlight
        End Get
        Set(ByVal value As FENRIZA.Court.Business.cTemplateHighlight)
            _FKP_TemplateHighlight = value
        End Set
    End Property
    'FK Parent Collections
    Protected _FKP_TemplateHighlight As FENRIZA.Court.Business.cTemplateHighlight = Nothing
#End Region


    ''' <summary>
    ''' pGlobal is kept only when it is set and differs from GlobalsShared, so passing the shared
    ''' instance or Nothing leaves _GlobalClass empty and GlobalClass falls back to the shared one.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is overwritten only for a non-Nothing database that is not DataBaseShared; the base
        ' constructor has already received pDB either way.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after the global and database fields are settled.
        Me.Init()
    End Sub

    ''' <summary>
    ''' No database or global is supplied here, so _GlobalClass stays Nothing and GlobalClass
    ''' reports GlobalsShared.
    ''' </summary>
    Public Sub New()
        Me.Init()
    End Sub

    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            ' Falls back to the shared global whenever no per-instance global was stored,
            ' including after Dispose.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
    Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing


    ''' <summary>
    ''' The base class is disposed first, then the parent and global references are released;
    ''' afterwards GlobalClass again returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_TemplateHighlight = Nothing

        _GlobalClass = Nothing

    End Sub


End Class
