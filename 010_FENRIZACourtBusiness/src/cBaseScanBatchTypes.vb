' An abstract collection of cScanBatchType records backed by the tblScanBatchType table. The
' LoadBy methods build a parameterized SELECT over the class's own field list and table name, pass
' it to the base Load and return Load's integer result. The GetBy methods only search items
' already in the collection, so a load must come first. An instance may carry its own cGlobal,
' otherwise GlobalsShared is used.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Helper
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblScanBatchType", "Holds data about Batch Types for a county.", ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cScanBatchType", CollectionClassName:="cScanBatchTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cScanBatchType objects for tblScanBatchType Table - Holds data about Batch Types for a county.")>
Public MustInherit Class cBaseScanBatchTypes
    Inherits FENRIZABaseClassCollection(Of cScanBatchType)


    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns the per-instance global when one was stored, else GlobalsShared, so callers never
    ''' have to test for Nothing here.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing = False Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The base dispose runs first; clearing the field afterwards makes GlobalClass fall back
        ' to GlobalsShared.
        _GlobalClass = Nothing
    End Sub

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)


        ' Only a global that is neither Nothing nor the shared one is kept, so in the common case
        ' _GlobalClass stays Nothing.
        If pGlobal Is Nothing = False AndAlso pGlobal Is GlobalsShared = False Then
            _GlobalClass = pGlobal
        End If


        ' Likewise, only a database other than DataBaseShared and not Nothing is stored in _DB_;
        ' otherwise the field keeps whatever the base constructor left.
        If Not pDB Is DataBaseShared AndAlso pDB Is Nothing = False Then
            _DB_ = pDB

        End If

        ' Init is called last, after the per-instance global and database have been stored.
        Me.Init()

    End Sub
    Public Sub New()
        Me.Init()

    End Sub

    <System.ComponentModel.Description("Load a collection based on the IX_tblScanBatchType_ScanBatchTypeCode index on the ScanBatchTypeCode column")> _
<System.ComponentModel.Category("IndexBasedLoadBy"), IndexInfoItem("IX_tblScanBatchType_ScanBatchTypeCode", "", False, False, True, "tblScanBatchType", "ScanBatchTypeCode")> _
Public Overridable Overloads Function LoadByScanBatchTypeCode(ByVal pScanBatchTypeCode As String) As Integer
        ' WITH (NOLOCK) lets this read run without taking shared locks, so it may see uncommitted
        ' rows; the code value goes in as a parameter, not into the SQL text.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() _
        & " FROM " & Me.GetTableName & " WITH (NOLOCK)" _
        & " WHERE ScanBatchTypeCode = @ScanBatchTypeCode"
        Dim Sel As DbCommand = _DB.GetCommand(strSQL)
        Sel.Parameters.Add(_DB.Param("@ScanBatchTypeCode", pScanBatchTypeCode))
        ' The command is built from _DB, and the result is whatever the base Load reports for it.
        LoadByScanBatchTypeCode = Me.Load(Sel)
        Sel.Dispose()
    End Function

    <System.ComponentModel.Description("Load a collection based on the PK_tblScanBatchType index on the ScanBatchTypeID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedLoadBy"), IndexInfoItem("PK_tblScanBatchType", "", True, True, True, "tblScanBatchType", "ScanBatchTypeID")> _
Public Overridable Overloads Function LoadByScanBatchTypeID(ByVal pScanBatchTypeID As Integer) As Integer
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() _
        & " FROM " & Me.GetTableName & " WITH (NOLOCK)" _
        & " WHERE ScanBatchTypeID = @ScanBatchTypeID"
        Dim Sel As DbCommand = _DB.GetCommand(strSQL)
        Sel.Parameters.Add(_DB.Param("@ScanBatchTypeID", pScanBatchTypeID))
        LoadByScanBatchTypeID = Me.Load(Sel)
        Sel.Dispose()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblScanBatchType_ScanBatchTypeCode index on the ScanBatchTypeCode column")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Overloads Function GetByScanBatchTypeCode(ByVal pScanBatchTypeCode As String) As cScanBatchType
        ' Looks only among loaded items, not the database.
        GetByScanBatchTypeCode = GetItemByFieldValue("ScanBatchTypeCode", pScanBatchTypeCode)
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblScanBatchType index on the ScanBatchTypeID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Overloads Function GetByScanBatchTypeID(ByVal pScanBatchTypeID As Integer) As cScanBatchType
        ' Matches the integer primary key against items already loaded.
        GetByScanBatchTypeID = GetItemByFieldValue("ScanBatchTypeID", pScanBatchTypeID)
    End Function


End Class
