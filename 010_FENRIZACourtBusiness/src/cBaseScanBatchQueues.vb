' Abstract base collection of cScanBatchQueue items read from the tblScanBatchQueue table. Each
' LoadBy method builds a parameterized SELECT from the collection's own column list and table
' name, passes the command to the inherited Load and returns what Load returns. The GetBy methods
' only search items already in the collection and never query the database. The constructor keeps
' a database or cGlobal only when it differs from the shared CourtDataLayer instance, so
' GlobalClass falls back to the shared globals otherwise. ParentScanBatch holds the cScanBatch a
' caller assigns as the parent, and Dispose clears it.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
<System.Serializable(), System.ComponentModel.Description("Collection of cScanBatchQueue objects for tblScanBatchQueue Table - (tblScanBatchQueue table has no MS_Description Extended Property)"),
 SharedRemoting.Attributes.FENRIZATableInfo("tblScanBatchQueue",
                                         "(tblScanBatchQueue table has no MS_Description Extended Property)",
                                         SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal,
                                         SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection,
                                         ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cScanBatchQueue",
                                         CollectionClassName:="cScanBatchQueues", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseScanBatchQueues

    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cScanBatchQueue)

    ''' <summary>
    ''' Stays Nothing when the constructor receives Nothing or the shared globals, which is what
    ''' makes GlobalClass fall back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for ParentScanBatch; nothing here loads it, so it stays Nothing until a caller
    ''' sets it.
    ''' </summary>
    Protected _FKP_ScanBatch As cScanBatch = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A private cGlobal wins; otherwise each read returns the current shared instance
            ' rather than a copy captured at construction.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance leaves _GlobalClass unset, so the collection
        ' keeps following the shared globals.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The base constructor already received pDB; _DB_ is assigned only for a database other
        ' than the shared one.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after both overrides above have been stored.
        Init()
    End Sub

    Public Sub New()
        ' Leaves _GlobalClass at Nothing, so GlobalClass resolves to the shared globals.
        MyBase.New()
        Init()
    End Sub

    <Description("Load a collection based on the PK_tblScanBatchQueue index on the ScanBatchQueueID column (PRIMARY KEY)"),
     Category("IndexBasedLoadBy"),
     SharedRemoting.Attributes.IndexInfoItem("PK_tblScanBatchQueue", "", True, True, True, "tblScanBatchQueue", "ScanBatchQueueID")>
    Public Overridable Function LoadByScanBatchQueueID(pScanBatchQueueID As Integer) As Integer
        Dim SQL As String
        ' The table and column names come from the collection itself, and the key is bound through
        ' @ScanBatchQueueID rather than concatenated. WITH (NOLOCK) lets SQL Server return
        ' uncommitted rows.
        SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & _
              Me.GetTableName & " WITH (NOLOCK) WHERE ScanBatchQueueID = @ScanBatchQueueID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@ScanBatchQueueID", pScanBatchQueueID))
        ' Assigning to the function name sets the return value without leaving the function, so
        ' the command is still disposed on the next line.
        LoadByScanBatchQueueID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the IX_tblScanBatchQueue_ScanBatchID index on the ScanBatchID column"),
     Category("IndexBasedLoadBy"),
     SharedRemoting.Attributes.IndexInfoItem("IX_tblScanBatchQueue_ScanBatchID", "", False, False, False, "tblScanBatchQueue", "ScanBatchID")>
    Public Overridable Function LoadByScanBatchID(pScanBatchID As Integer) As Integer
        Dim SQL As String
        ' ScanBatchID is not the primary key, so one call can load every queue row belonging to a
        ' single batch.
        SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & _
              Me.GetTableName & " WITH (NOLOCK) WHERE ScanBatchID = @ScanBatchID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@ScanBatchID", pScanBatchID))
        LoadByScanBatchID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the IX_tblScanBatchQueue_ScanBatchQueueTypeID index on the ScanBatchQueueTypeID column"),
     Category("IndexBasedLoadBy"),
     SharedRemoting.Attributes.IndexInfoItem("IX_tblScanBatchQueue_ScanBatchQueueTypeID", "", False, False, False, "tblScanBatchQueue", "ScanBatchQueueTypeID")>
    Public Overridable Function LoadByScanBatchQueueTypeID(pScanBatchQueueTypeID As Integer) As Integer
        Dim SQL As String
        SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & _
              Me.GetTableName & " WITH (NOLOCK) WHERE ScanBatchQueueTypeID = @ScanBatchQueueTypeID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@ScanBatchQueueTypeID", pScanBatchQueueTypeID))
        LoadByScanBatchQueueTypeID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the IX_tblScanBatchQueue_CompleteDate index on the CompleteDate column"),
     Category("IndexBasedLoadBy"),
     SharedRemoting.Attributes.IndexInfoItem("IX_tblScanBatchQueue_CompleteDate", "", False, False, False, "tblScanBatchQueue", "CompleteDate")>
    Public Overridable Function LoadByCompleteDate(pCompleteDate As Date) As Integer
        Dim SQL As String
        ' SQL equality on CompleteDate matches only rows whose stored value equals the full date
        ' and time passed in.
        SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & _
              Me.GetTableName & " WITH (NOLOCK) WHERE CompleteDate = @CompleteDate"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CompleteDate", pCompleteDate))
        LoadByCompleteDate = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Load a collection based on the IX_tblScanBatchQueue_CompleteByUserID index on the CompleteByUserID column"),
     Category("IndexBasedLoadBy"),
     SharedRemoting.Attributes.IndexInfoItem("IX_tblScanBatchQueue_CompleteByUserID", "", False, False, False, "tblScanBatchQueue", "CompleteByUserID")>
    Public Overridable Function LoadByCompleteByUserID(pCompleteByUserID As Integer) As Integer
        Dim SQL As String
        SQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & _
              Me.GetTableName & " WITH (NOLOCK) WHERE CompleteByUserID = @CompleteByUserID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CompleteByUserID", pCompleteByUserID))
        LoadByCompleteByUserID = Load(cmd)
        cmd.Dispose()
    End Function
    <Description("Get an object in this collection based on the PK_tblScanBatchQueue index on the ScanBatchQueueID column (PRIMARY KEY)"),
     Category("IndexBasedGetBy")>
    Public Overridable Function GetByScanBatchQueueID(pScanBatchQueueID As Integer) As cScanBatchQueue
        ' Searches only what a LoadBy call has already put in the collection.
        Return Me.GetItemByFieldValue("ScanBatchQueueID", pScanBatchQueueID)
    End Function
    <Description("Get an object in this collection based on the IX_tblScanBatchQueue_ScanBatchID index on the ScanBatchID column"),
     Category("IndexBasedGetBy")>
    Public Overridable Function GetByScanBatchID(pScanBatchID As Integer) As cScanBatchQueue
        ' Returns a single item even though several loaded rows can share a ScanBatchID; which one
        ' comes back is up to GetItemByFieldValue.
        Return Me.GetItemByFieldValue("ScanBatchID", pScanBatchID)
    End Function
    <Description("Get an object in this collection based on the IX_tblScanBatchQueue_ScanBatchQueueTypeID index on the ScanBatchQueueTypeID column"),
     Category("IndexBasedGetBy")>
    Public Overridable Function GetByScanBatchQueueTypeID(pScanBatchQueueTypeID As Integer) As cScanBatchQueue
        Return Me.GetItemByFieldValue("ScanBatchQueueTypeID", pScanBatchQueueTypeID)
    End Function
    <Description("Get an object in this collection based on the IX_tblScanBatchQueue_CompleteDate index on the CompleteDate column"),
     Category("IndexBasedGetBy")>
    Public Overridable Function GetByCompleteDate(pCompleteDate As Date) As cScanBatchQueue
        Return Me.GetItemByFieldValue("CompleteDate", pCompleteDate)
    End Function
    <Description("Get an object in this collection based on the IX_tblScanBatchQueue_CompleteByUserID index on the CompleteByUserID column"),
     Category("IndexBasedGetBy")>
    Public Overridable Function GetByCompleteByUserID(pCompleteByUserID As Integer) As cScanBatchQueue
        Return Me.GetItemByFieldValue("CompleteByUserID", pCompleteByUserID)
    End Function

    <Description("Returns a Single cScanBatch Item from tblScanBatch ((tblScanBatch table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
     Category("ForeignKeyParent"),
     System.ComponentModel.Browsable(False),
     System.ComponentModel.Bindable(False),
     System.ComponentModel.ListBindable(False),
     SharedRemoting.Attributes.ForeignKeyTable("tblScanBatchQueue", "ScanBatchID", "tblScanBatchQueue", "ScanBatchID", ParentLink:=True, CascadeSave:=True)>
    Public Overridable Property ParentScanBatch As cScanBatch
        Get
            Return _FKP_ScanBatch
        End Get
        Set(value As cScanBatch)
            _FKP_ScanBatch = value
        End Set
    End Property

    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base collection is disposed first, then the parent and globals references are
        ' dropped.
        MyBase.Dispose(disposing)
        _FKP_ScanBatch = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
