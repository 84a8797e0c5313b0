''' <summary>
''' Collection of cQuerySave objects for tblQuerySave Table - Stores Entered Values for  Queries (Primarily Form Reports) per base item
''' </summary>
''' <remarks>This is a built class can be overwritten in the folder above this one!</remarks>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblQuerySave", "Stores Entered Values for  Queries (Primarily Form Reports) per base item", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Collection, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cQuerySave", CollectionClassName:="cQuerySaves", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False), _
 System.ComponentModel.Description("Collection of cQuerySave objects for tblQuerySave Table - Stores Entered Values for  Queries (Primarily Form Reports) per base item")>
Public MustInherit Class cBaseQuerySaves
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cQuerySave)
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_QuerySaveHeader As cQuerySaveHeader = Nothing
#Region "Properties"
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A stored global wins; Nothing means fall back to the shared one on every read.
            If Not _GlobalClass Is Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
#End Region
#Region "CollectionTable Routines"

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global equal to the shared one is not stored, so GlobalClass keeps following
        ' CourtDataLayer.GlobalsShared even if that shared value is later replaced.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The database is kept only when it differs from the shared one and is not Nothing;
        ' otherwise _DB_ keeps whatever the base constructor left.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after both overrides are assigned, so anything it reads from GlobalClass or
        ' the database already sees the caller's choice.
        Init()
    End Sub
    Public Sub New()
        ' No global or database is stored here, so GlobalClass always returns
        ' CourtDataLayer.GlobalsShared for this instance.
        Init()
    End Sub
#End Region
#Region "Index Based LoadBy Functions (Including PK)"
    ''' <summary>
    ''' Load a collection based on the PK_tblQuerySave index on the QuerySaveID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pQuerySaveID">Input Value to Compare to the QuerySaveID Field</param>
    ''' <returns>Integer Number of Records Loaded</returns>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblQuerySave", "", True, True, True, "tblQuerySave", _
     "QuerySaveID"), System.ComponentModel.Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the PK_tblQuerySave index on the QuerySaveID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByQuerySaveID( _
     ByVal pQuerySaveID As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions
        ' can be returned and must not be treated as final.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() _
         & " FROM " & GetTableName() _
         & " WITH (NOLOCK) WHERE QuerySaveID = @QuerySaveID"
        Dim cmmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        ' The key goes in as a parameter, never concatenated into the SQL text.
        cmmd.Parameters.Add(_DB.Param("@QuerySaveID", pQuerySaveID))
        ' The return value is what Load reports; on the primary key this is at most one row.
        Dim iRes As Integer = Load(cmmd)
        ' The command is disposed here only after Load returns normally.
        cmmd.Dispose()
        Return iRes
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblQuerySave_QueryFieldID index on the QueryFieldID column
    ''' </summary>
    ''' <param name="pQueryFieldID">Input Value to Compare to the QueryFieldID Field</param>
    ''' <returns>Integer Number of Records Loaded</returns>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblQuerySave_QueryFieldID", "", False, False, False, "tblQuerySave", _
     "QueryFieldID"), System.ComponentModel.Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblQuerySave_QueryFieldID index on the QueryFieldID column")> _
    Public Overridable Function LoadByQueryFieldID( _
     ByVal pQueryFieldID As Integer) As Integer
        ' QueryFieldID is not the primary key, so this can load many rows.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() _
         & " FROM " & GetTableName() _
         & " WITH (NOLOCK) WHERE QueryFieldID = @QueryFieldID"
        Dim cmmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmmd.Parameters.Add(_DB.Param("@QueryFieldID", pQueryFieldID))
        Dim iRes As Integer = Load(cmmd)
        cmmd.Dispose()
        Return iRes
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryID index on the SourceTableName,SourceTableID,QueryID columns
    ''' </summary>
    ''' <param name="pSourceTableName">Input Value to Compare to the SourceTableName Field</param>
    ''' <param name="pSourceTableID">Input Value to Compare to the SourceTableID Field</param>
    ''' <param name="pQueryID">Input Value to Compare to the QueryID Field</param>
    ''' <returns>Integer Number of Records Loaded</returns>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblQuerySave_SourceTableName_SourceTableID_QueryID", "", False, False, False, "tblQuerySave", _
     "SourceTableName,SourceTableID,QueryID"), System.ComponentModel.Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryID index on the SourceTableName,SourceTableID,QueryID columns")> _
    Public Overridable Function LoadBySourceTableNameSourceTableIDQueryID( _
     ByVal pSourceTableName As String, _
     ByVal pSourceTableID As Integer, _
     ByVal pQueryID As Integer) As Integer
        ' All three values must match; a Nothing name does not equal a database NULL under the =
        ' comparison in this WHERE clause, so such rows are not loaded.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() _
         & " FROM " & GetTableName() _
         & " WITH (NOLOCK) WHERE SourceTableName = @SourceTableName AND SourceTableID = @SourceTableID AND QueryID = @QueryID"
        Dim cmmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmmd.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
        cmmd.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
        cmmd.Parameters.Add(_DB.Param("@QueryID", pQueryID))
        Dim iRes As Integer = Load(cmmd)
        cmmd.Dispose()
        Return iRes
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryHeaderID index on the SourceTableName,SourceTableID,QuerySaveHeaderID columns
    ''' </summary>
    ''' <param name="pSourceTableName">Input Value to Compare to the SourceTableName Field</param>
    ''' <param name="pSourceTableID">Input Value to Compare to the SourceTableID Field</param>
    ''' <param name="pQuerySaveHeaderID">Input Value to Compare to the QuerySaveHeaderID Field</param>
    ''' <returns>Integer Number of Records Loaded</returns>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblQuerySave_SourceTableName_SourceTableID_QueryHeaderID", "", False, False, False, "tblQuerySave", _
     "SourceTableName,SourceTableID,QuerySaveHeaderID"), System.ComponentModel.Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryHeaderID index on the SourceTableName,SourceTableID,QuerySaveHeaderID columns")> _
    Public Overridable Function LoadBySourceTableNameSourceTableIDQuerySaveHeaderID( _
     ByVal pSourceTableName As String, _
     ByVal pSourceTableID As Integer, _
     ByVal pQuerySaveHeaderID As Integer) As Integer
        ' Same rule as the QueryID variant: all three columns must match, and SQL = never matches
        ' NULL columns.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() _
         & " FROM " & GetTableName() _
         & " WITH (NOLOCK) WHERE SourceTableName = @SourceTableName AND SourceTableID = @SourceTableID AND QuerySaveHeaderID = @QuerySaveHeaderID"
        Dim cmmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmmd.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
        cmmd.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
        cmmd.Parameters.Add(_DB.Param("@QuerySaveHeaderID", pQuerySaveHeaderID))
        Dim iRes As Integer = Load(cmmd)
        cmmd.Dispose()
        Return iRes
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblQuerySave_QuerySaveHeaderID index on the QuerySaveHeaderID column
    ''' </summary>
    ''' <param name="pQuerySaveHeaderID">Input Value to Compare to the QuerySaveHeaderID Field</param>
    ''' <returns>Integer Number of Records Loaded</returns>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblQuerySave_QuerySaveHeaderID", "", False, False, False, "tblQuerySave", _
     "QuerySaveHeaderID"), System.ComponentModel.Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblQuerySave_QuerySaveHeaderID index on the QuerySaveHeaderID column")> _
    Public Overridable Function LoadByQuerySaveHeaderID( _
     ByVal pQuerySaveHeaderID As Integer) As Integer
        ' Loads every saved value under one header, which is the set ParentQuerySaveHeader is
        ' meant to describe.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() _
         & " FROM " & GetTableName() _
         & " WITH (NOLOCK) WHERE QuerySaveHeaderID = @QuerySaveHeaderID"
        Dim cmmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmmd.Parameters.Add(_DB.Param("@QuerySaveHeaderID", pQuerySaveHeaderID))
        Dim iRes As Integer = Load(cmmd)
        cmmd.Dispose()
        Return iRes
    End Function
#End Region
#Region "Index Based GetBy Functions"
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblQuerySave index on the QuerySaveID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pQuerySaveID">Input Value to Compare to the QuerySaveID Field</param>
    ''' <returns>INSTANCE of cQuerySave, null reference if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the PK_tblQuerySave index on the QuerySaveID column (PRIMARY KEY)")> _
    Public Overridable Function GetByQuerySaveID( _
        ByVal pQuerySaveID As Integer) As cQuerySave
        ' The primary key is unique in the table, so at most one loaded item should match.
        Return GetItemByFieldValue("QuerySaveID", pQuerySaveID)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblQuerySave_QueryFieldID index on the QueryFieldID column
    ''' </summary>
    ''' <param name="pQueryFieldID">Input Value to Compare to the QueryFieldID Field</param>
    ''' <returns>INSTANCE of cQuerySave, null reference if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the IX_tblQuerySave_QueryFieldID index on the QueryFieldID column")> _
    Public Overridable Function GetByQueryFieldID( _
        ByVal pQueryFieldID As Integer) As cQuerySave
        ' Several loaded items can share a QueryFieldID; only one is returned.
        Return GetItemByFieldValue("QueryFieldID", pQueryFieldID)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryID index on the SourceTableName,SourceTableID,QueryID columns
    ''' </summary>
    ''' <param name="pSourceTableName">Input Value to Compare to the SourceTableName Field</param>
    ''' <param name="pSourceTableID">Input Value to Compare to the SourceTableID Field</param>
    ''' <param name="pQueryID">Input Value to Compare to the QueryID Field</param>
    ''' <returns>INSTANCE of cQuerySave, null reference if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryID index on the SourceTableName,SourceTableID,QueryID columns")> _
    Public Overridable Function GetBySourceTableNameSourceTableIDQueryID( _
        ByVal pSourceTableName As String, _
        ByVal pSourceTableID As Integer, _
        ByVal pQueryID As Integer) As cQuerySave
        ' Collections under 25 items are scanned directly in enumeration order, so the first
        ' matching item wins when several share the same three values; at 25 or more the lookup
        ' goes to the base GetItemByFieldsValues.
        If Count() < 25 Then
            For Each it As cQuerySave In Me
                ' The name is compared with VB's = operator, so the match depends on the Option
                ' Compare setting of this file rather than on the database collation used by
                ' LoadBySourceTableNameSourceTableIDQueryID.
                If it.SourceTableName = pSourceTableName Then
                    If it.SourceTableID = pSourceTableID Then
                        If it.QueryID = pQueryID Then
                            Return it
                        End If
                    End If
                End If
            Next
        Else
            ' The array order must stay aligned with the field name array: SourceTableName,
            ' SourceTableID, QueryID.
            Return MyBase.GetItemByFieldsValues(New String() {"SourceTableName", "SourceTableID", "QueryID"}, _
            New Object() {pSourceTableName, pSourceTableID, pQueryID})
        End If
        ' Only reached from the small-collection scan when nothing matched, including an empty
        ' collection.
        Return Nothing
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryHeaderID index on the SourceTableName,SourceTableID,QuerySaveHeaderID columns
    ''' </summary>
    ''' <param name="pSourceTableName">Input Value to Compare to the SourceTableName Field</param>
    ''' <param name="pSourceTableID">Input Value to Compare to the SourceTableID Field</param>
    ''' <param name="pQuerySaveHeaderID">Input Value to Compare to the QuerySaveHeaderID Field</param>
    ''' <returns>INSTANCE of cQuerySave, null reference if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the IX_tblQuerySave_SourceTableName_SourceTableID_QueryHeaderID index on the SourceTableName,SourceTableID,QuerySaveHeaderID columns")> _
    Public Overridable Function GetBySourceTableNameSourceTableIDQuerySaveHeaderID( _
        ByVal pSourceTableName As String, _
        ByVal pSourceTableID As Integer, _
        ByVal pQuerySaveHeaderID As Integer) As cQuerySave
        ' Same 25-item threshold as GetBySourceTableNameSourceTableIDQueryID; keep both in step if
        ' it changes.
        If Count() < 25 Then
            For Each it As cQuerySave In Me
                If it.SourceTableName = pSourceTableName Then
                    If it.SourceTableID = pSourceTableID Then
                        If it.QuerySaveHeaderID = pQuerySaveHeaderID Then
                            Return it
                        End If
                    End If
                End If
            Next
        Else
            ' The field names and values are matched by position, so reordering one array without
            ' the other breaks the lookup.
            Return MyBase.GetItemByFieldsValues(New String() {"SourceTableName", "SourceTableID", "QuerySaveHeaderID"}, _
            New Object() {pSourceTableName, pSourceTableID, pQuerySaveHeaderID})
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblQuerySave_QuerySaveHeaderID index on the QuerySaveHeaderID column
    ''' </summary>
    ''' <param name="pQuerySaveHeaderID">Input Value to Compare to the QuerySaveHeaderID Field</param>
    ''' <returns>INSTANCE of cQuerySave, null reference if not found</returns>
    <System.ComponentModel.Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the IX_tblQuerySave_QuerySaveHeaderID index on the QuerySaveHeaderID column")> _
    Public Overridable Function GetByQuerySaveHeaderID( _
        ByVal pQuerySaveHeaderID As Integer) As cQuerySave
        ' Several loaded items can share a header ID, but only one is returned; use
        ' LoadByQuerySaveHeaderID and enumerate to get them all.
        Return GetItemByFieldValue("QuerySaveHeaderID", pQuerySaveHeaderID)
    End Function
#End Region
#Region "Dispose Function"
    ''' <summary>
    ''' The base dispose runs first, then the parent and global references are dropped so this
    ''' collection no longer holds them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_QuerySaveHeader = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region
#End Region
#Region "Parent Keys"
#Region "Parent - tblQuerySaveHeader"
    ''' <summary>
    ''' Returns a Single cQuerySaveHeader Item from tblQuerySaveHeader ((tblQuerySaveHeader table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.ListBindable(False), _
        System.ComponentModel.Bindable(False), System.ComponentModel.Category("ForeignKeyParent"), _
        FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblQuerySave", "QuerySaveHeaderID", "tblQuerySave", "QuerySaveHeaderID", _
            ParentLink:=True, CascadeSave:=True), System.ComponentModel.Description("Returns a Single cQuerySaveHeader Item from tblQuerySaveHeader ((tblQuerySaveHeader table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentQuerySaveHeader() As cQuerySaveHeader
        Get
            ' Nothing unless a caller assigned the header, so check before use when the collection
            ' was loaded on its own.
            Return _FKP_QuerySaveHeader
        End Get
        Set(ByVal value As cQuerySaveHeader)
            ' Not checked against the items' QuerySaveHeaderID; the caller must assign the header
            ' that matches the loaded rows.
            _FKP_QuerySaveHeader = value
        End Set
    End Property
#End Region
#End Region
End Class
