' Loads and looks up rows of tblScanBatchQueueType as a collection of cScanBatchQueueType items,
' and keeps links to a global context and a parent cScanBatchType. The LoadBy functions query the
' database through the collection's database object and fill the collection with Load. The GetBy
' functions then search the items already held in memory, without going to the database. A
' constructor must have run Init before any of these is used, and Dispose clears the held
' references.
Imports System.Collections.ObjectModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <remarks>
''' tblScanBatchQueueType
''' </remarks>
<Serializable()> _
<FENRIZATableInfo("tblScanBatchQueueType", "Stores the queuetypes used in central batch scan.", ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cScanBatchQueueType", CollectionClassName:="cScanBatchQueueTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cScanBatchQueueType objects for tblScanBatchQueueType Table - Stores the queuetypes used in central batch scan.")> _
Public MustInherit Class cBaseScanBatchQueueTypes
    Inherits FENRIZABaseClassCollection(Of cScanBatchQueueType)

#Region "Class Variables"
    'Parent Pointers (Parents of this Object)
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Set only through ParentScanBatchType, so it stays Nothing unless a caller assigns a parent.
    ''' </summary>
    Protected _FKP_ScanBatchType As cScanBatchType = Nothing
#End Region

#Region "Class Properties"
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A collection built without its own context, or with the shared one, reports
            ' CourtDataLayer.GlobalsShared, so callers never get Nothing here.
            If (_GlobalClass Is Nothing) Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region

#Region "Class Constructors"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is never stored, so _GlobalClass holds only a context that differs
        ' from it, and the GlobalClass getter falls back to the shared one otherwise.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The database object is assigned to _DB_ only when it is not Nothing and differs from
        ' CourtDataLayer.DataBaseShared; otherwise the base constructor's handling of pDB stands.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub
    'When this object has NO globalclass or db object available!
    Public Sub New()
        ' Runs the same Init as the other constructor, so both paths end in the same setup.
        Init()
    End Sub
#End Region

#Region "Find By Methods"
#Region "PK_tblScanBatchQueueType"
    <IndexInfoItem("IX_tblScanBatchQueueType_BatchTypeCode", "", False, False, False, "tblScanBatchQueueType", "ScanBatchTypeID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblScanBatchQueueType_BatchTypeCode index on the ScanBatchTypeID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByScanBatchTypeID(ByVal pScanBatchTypeID As Integer) As Integer
        ' The column list and table name come from the base class, and the value is passed as a
        ' parameter rather than joined into the text. WITH (NOLOCK) reads without shared locks, so
        ' rows from uncommitted transactions may be returned.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ScanBatchTypeID = @ScanBatchTypeID"
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@ScanBatchTypeID", pScanBatchTypeID))
        ' Returns whatever Load reports for the command. The command is disposed only after Load
        ' has finished with it.
        LoadByScanBatchTypeID = Load(cmd)
        cmd.Dispose()
    End Function
    <IndexInfoItem("IX_tblScanBatchQueueType_BatchTypeCode_Sequence", "", False, False, True, "tblScanBatchQueueType", "ScanBatchTypeID,Sequence")> _
    <ComponentModel.Description("Load a collection based on the IX_tblScanBatchQueueType_BatchTypeCode_Sequence index on the ScanBatchTypeID,Sequence columns")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByScanBatchTypeIDSequence(ByVal pScanBatchTypeID As Integer, ByVal pSequence As Integer) As Integer
        ' Both columns must match, which narrows the result to one ScanBatchTypeID and Sequence
        ' pair.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ScanBatchTypeID = @ScanBatchTypeID AND Sequence = @Sequence"
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@ScanBatchTypeID", pScanBatchTypeID))
        cmd.Parameters.Add(_DB.Param("@Sequence", pSequence))
        LoadByScanBatchTypeIDSequence = Load(cmd)
        cmd.Dispose()
    End Function
    <IndexInfoItem("PK_tblScanBatchQueueType", "", True, True, True, "tblScanBatchQueueType", "ScanBatchQueueTypeID")> _
    <ComponentModel.Description("Load a collection based on the PK_tblScanBatchQueueType index on the ScanBatchQueueTypeID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByScanBatchQueueTypeID(ByVal pScanBatchQueueTypeID As Integer) As Integer
        ' Filters on the primary key column, so at most one row matches.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ScanBatchQueueTypeID = @ScanBatchQueueTypeID"
        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@ScanBatchQueueTypeID", pScanBatchQueueTypeID))
        LoadByScanBatchQueueTypeID = Load(cmd)
        cmd.Dispose()
    End Function
#End Region
    <ComponentModel.Description("Get an object in this collection based on the IX_tblScanBatchQueueType_BatchTypeCode index on the ScanBatchTypeID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByScanBatchTypeID(ByVal pScanBatchTypeID As Integer) As cScanBatchQueueType
        ' Searches only the items already loaded. It returns whatever single match
        ' GetItemByFieldValue yields for the column name and value.
        Return GetItemByFieldValue("ScanBatchTypeID", pScanBatchTypeID)
    End Function
    <ComponentModel.Description("Get an object in this collection based on the IX_tblScanBatchQueueType_BatchTypeCode_Sequence index on the ScanBatchTypeID,Sequence columns")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByScanBatchTypeIDSequence(ByVal pScanBatchTypeID As Integer, ByVal pSequence As Integer) As cScanBatchQueueType
        ' Small collections are scanned directly. For example, with 10 items the loop checks each
        ' item's ScanBatchTypeID and then its Sequence, while with 30 items the work goes to
        ' GetItemByFieldsValues.
        If Count() < 25 Then
            For Each Item As cScanBatchQueueType In Me
                If Item.ScanBatchTypeID = pScanBatchTypeID Then
                    If Item.Sequence = pSequence Then
                        Return Item
                    End If
                End If
            Next
        Else
            Return GetItemByFieldsValues(New String() {"ScanBatchTypeID", "Sequence"}, New Object() {pScanBatchTypeID, pSequence})
        End If
        ' This is reached only after the loop finds no item matching both values.
        Return Nothing
    End Function
    <ComponentModel.Description("Get an object in this collection based on the PK_tblScanBatchQueueType index on the ScanBatchQueueTypeID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByScanBatchQueueTypeID(ByVal pScanBatchQueueTypeID As Integer) As cScanBatchQueueType
        Return GetItemByFieldValue("ScanBatchQueueTypeID", pScanBatchQueueTypeID)
    End Function
#End Region

#Region "Foreign Key Parents"
    <ForeignKeyTable("tblScanBatchQueueType", "ScanBatchTypeID", "tblScanBatchQueueType", "ScanBatchTypeID", ParentLink:=True, CascadeSave:=True)> _
    <ComponentModel.Description("Returns a Single cScanBatchType Item from tblScanBatchType (Holds data about Batch Types for a county.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentScanBatchType() As cScanBatchType
        Get
            Return _FKP_ScanBatchType
        End Get
        Set(ByVal value As cScanBatchType)
            ' This is a plain reference assignment: no load or check takes place, and Dispose
            ' clears it again.
            _FKP_ScanBatchType = value
        End Set
    End Property
#End Region
#Region "Disposable Support"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs first, and then the parent and global references are dropped so
        ' this collection no longer holds them.
        MyBase.Dispose(disposing)
        _FKP_ScanBatchType = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
