' Base collection for scan-batch records: it loads rows from the scan-batch table through
' parameterized SELECT commands on indexed columns, and it finds items that are already loaded by
' the same columns. Each LoadBy method builds a command from the collection's field list and table
' name, passes it to the inherited Load, disposes the command and returns Load's integer result.
' The GetBy methods search only items already held in memory, so a LoadBy call (or other filling)
' must come first. The collection also keeps an optional per-instance global context and a parent
' court-type link, and clears both on disposal.
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblScanBatch", "Holds infromation for central scanning batches", FENRIZATableInfo.eClassType.SingleRecord, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cScanBatch", CollectionClassName:="cScanBatches", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False),
Serializable(), System.ComponentModel.Description("Collection of cScanBatch objects for tblScanBatch Table - Holds infromation for central scanning batches")>
Public MustInherit Class cBaseScanBatches
  Inherits SharedRemoting.FENRIZABaseClassCollection(Of cScanBatch)

  ''' <summary>
  ''' Stays Nothing unless a constructor receives a context that differs from the shared one, so the
  ''' GlobalClass property can fall back to the shared value.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' With no private context, this returns whatever the shared global holds at the time of the
      ' call, not a copy taken at construction.
      If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
    End Get
  End Property

  ''' <summary>
  ''' The base constructor receives pDB first, and the lines below then decide what this instance
  ''' keeps locally.
  ''' </summary>
  Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing Nothing or the shared global leaves the field empty, so the instance keeps following
    ' the shared context.
    If (Not (pGlobal Is Nothing) AndAlso Not (pGlobal Is CourtDataLayer.GlobalsShared)) Then _GlobalClass = pGlobal
    ' _DB_ is assigned only for a database that is neither Nothing nor the shared one, matching
    ' the rule used for the global context.
    If (Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso Not (pDB Is Nothing)) Then _DB_ = pDB
    ' Init is called last so that it runs after both optional fields are assigned.
    Init()
  End Sub

  ''' <summary>
  ''' Leaves both optional fields at Nothing, so GlobalClass resolves to the shared global.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init()
  End Sub

  <IndexInfoItem("PK_tblScanBatch", "", True, True, True, "tblScanBatch", "ScanBatchID"),
  System.ComponentModel.Category("IndexBasedLoadBy"),
  System.ComponentModel.Description("Load a collection based on the PK_tblScanBatch index on the ScanBatchID column (PRIMARY KEY)")>
  Public Overridable Function LoadByScanBatchID(ByVal pScanBatchID As Integer) As Integer
    ' WITH (NOLOCK) makes SQL Server read without shared locks, so rows in uncommitted
    ' transactions can be returned. The key value travels as a parameter rather than being
    ' concatenated into the text.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ScanBatchID = @ScanBatchID"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    cmd.Parameters.Add(_DB.Param("@ScanBatchID", pScanBatchID))
    ' Load's integer result is passed through unchanged; the variable name suggests a list, but it
    ' holds only that integer.
    Dim aryList As Integer = Load(cmd)
    cmd.Dispose()
    Return aryList
  End Function
  <IndexInfoItem("IX_tblScanBatch_ScanBatchID_BatchTypeCode", "", False, False, True, "tblScanBatch", "ScanBatchID,ScanBatchTypeID"),
  System.ComponentModel.Category("IndexBasedLoadBy"),
  System.ComponentModel.Description("Load a collection based on the IX_tblScanBatch_ScanBatchID_BatchTypeCode index on the ScanBatchID,ScanBatchTypeID columns")>
  Public Overridable Function LoadByScanBatchIDScanBatchTypeID(ByVal pScanBatchID As Integer, ByVal pScanBatchTypeID As Integer) As Integer
    ' Both columns must match, so a batch ID with a different type ID returns no rows.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ScanBatchID = @ScanBatchID AND ScanBatchTypeID = @ScanBatchTypeID"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    cmd.Parameters.Add(_DB.Param("@ScanBatchID", pScanBatchID))
    cmd.Parameters.Add(_DB.Param("@ScanBatchTypeID", pScanBatchTypeID))
    Dim aryList As Integer = Load(cmd)
    cmd.Dispose()
    Return aryList
  End Function
  <IndexInfoItem("IX_tblScanBatch_FileDate", "", False, False, False, "tblScanBatch", "FileDate"),
  System.ComponentModel.Category("IndexBasedLoadBy"),
  System.ComponentModel.Description("Load a collection based on the IX_tblScanBatch_FileDate index on the FileDate column")>
  Public Overridable Function LoadByFileDate(ByVal pFileDate As Date) As Integer
    ' This is an exact equality test, so a pFileDate carrying a time of day matches only rows
    ' stored with that same time.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE FileDate = @FileDate"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    cmd.Parameters.Add(_DB.Param("@FileDate", pFileDate))
    Dim aryList As Integer = Load(cmd)
    cmd.Dispose()
    Return aryList
  End Function
  <IndexInfoItem("IX_tblScanBatch_CheckedOutDate", "", False, False, False, "tblScanBatch", "CheckedOutDate"),
  System.ComponentModel.Category("IndexBasedLoadBy"),
  System.ComponentModel.Description("Load a collection based on the IX_tblScanBatch_CheckedOutDate index on the CheckedOutDate column")>
  Public Overridable Function LoadByCheckedOutDate(ByVal pCheckedOutDate As Date) As Integer
    ' Same exact-match rule as FileDate: the time part of pCheckedOutDate takes part in the
    ' comparison.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CheckedOutDate = @CheckedOutDate"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    cmd.Parameters.Add(_DB.Param("@CheckedOutDate", pCheckedOutDate))
    Dim aryList As Integer = Load(cmd)
    cmd.Dispose()
    Return aryList
  End Function
  <IndexInfoItem("IX_tblScanBatch_CheckedOutByUserID", "", False, False, False, "tblScanBatch", "CheckedOutByUserID"),
  System.ComponentModel.Category("IndexBasedLoadBy"),
  System.ComponentModel.Description("Load a collection based on the IX_tblScanBatch_CheckedOutByUserID index on the CheckedOutByUserID column")>
  Public Overridable Function LoadByCheckedOutByUserID(ByVal pCheckedOutByUserID As Integer) As Integer
    ' Rows where CheckedOutByUserID is NULL never match an equality test, whatever integer is
    ' passed.
    Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CheckedOutByUserID = @CheckedOutByUserID"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
    cmd.Parameters.Add(_DB.Param("@CheckedOutByUserID", pCheckedOutByUserID))
    Dim aryList As Integer = Load(cmd)
    cmd.Dispose()
    Return aryList
  End Function

  <System.ComponentModel.Category("IndexBasedGetBy"),
  System.ComponentModel.Description("Get an object in this collection based on the PK_tblScanBatch index on the ScanBatchID column (PRIMARY KEY)")>
  Public Overridable Function GetByScanBatchID(ByVal pScanBatchID As Integer) As cScanBatch
    ' Searches only the in-memory items through the base helper and issues no database query.
    Return Me.GetItemByFieldValue("ScanBatchID", pScanBatchID)
  End Function
  <System.ComponentModel.Category("IndexBasedGetBy"),
  System.ComponentModel.Description("Get an object in this collection based on the IX_tblScanBatch_ScanBatchID_BatchTypeCode index on the ScanBatchID,ScanBatchTypeID columns")>
  Public Overridable Function GetByScanBatchIDScanBatchTypeID(ByVal pScanBatchID As Integer, ByVal pScanBatchTypeID As Integer) As cScanBatch
    ' Small collections are scanned directly by comparing the two properties. For example, with 24
    ' items the loop runs, and with 25 the base multi-field lookup is used instead.
    If Me.Count < 25 Then
      For Each item As cScanBatch In Me
        ' Returns the first match in enumeration order and stops scanning.
        If item.ScanBatchID = pScanBatchID AndAlso item.ScanBatchTypeID = pScanBatchTypeID Then Return item
      Next
    Else
      ' The field names and values are paired by position, so both arrays must keep the same
      ' order.
      Dim aryFields As String() = {"ScanBatchID", "ScanBatchTypeID"}
      Dim arValues() As Object = {pScanBatchID, pScanBatchTypeID}
      Return MyBase.GetItemByFieldsValues(aryFields, arValues)
    End If
    ' This line is reached only when the direct scan finds no match; the larger-collection branch
    ' always returns from within the If.
    Return Nothing
  End Function
  <System.ComponentModel.Category("IndexBasedGetBy"),
  System.ComponentModel.Description("Get an object in this collection based on the IX_tblScanBatch_FileDate index on the FileDate column")>
  Public Overridable Function GetByFileDate(ByVal pFileDate As Date) As cScanBatch
    ' Same in-memory lookup as GetByScanBatchID, with the same exact date comparison as
    ' LoadByFileDate.
    Return Me.GetItemByFieldValue("FileDate", pFileDate)
  End Function
  <System.ComponentModel.Category("IndexBasedGetBy"),
  System.ComponentModel.Description("Get an object in this collection based on the IX_tblScanBatch_CheckedOutDate index on the CheckedOutDate column")>
  Public Overridable Function GetByCheckedOutDate(ByVal pCheckedOutDate As Date) As cScanBatch
    Return Me.GetItemByFieldValue("CheckedOutDate", pCheckedOutDate)
  End Function
  <System.ComponentModel.Category("IndexBasedGetBy"),
  System.ComponentModel.Description("Get an object in this collection based on the IX_tblScanBatch_CheckedOutByUserID index on the CheckedOutByUserID column")>
  Public Overridable Function GetByCheckedOutByUserID(ByVal pCheckedOutByUserID As Integer) As cScanBatch
    Return Me.GetItemByFieldValue("CheckedOutByUserID", pCheckedOutByUserID)
  End Function

  ''' <summary>
  ''' Nothing in this class fills this field; it holds only what is assigned through
  ''' ParentCourtType.
  ''' </summary>
  Protected _FKP_CourtType As cCourtType = Nothing
  <System.ComponentModel.Category("ForeignKeyParent"),
   System.ComponentModel.Bindable(False),
   System.ComponentModel.ListBindable(False),
   System.ComponentModel.Browsable(False),
   System.ComponentModel.Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
   ForeignKeyTable("tblScanBatch", "CourtTypeID", "tblScanBatch", "CourtTypeID", ParentLink:=True, CascadeSave:=True)>
  Public Overridable Property ParentCourtType() As cCourtType
    Get
      Return _FKP_CourtType
    End Get
    Set(ByVal pCourtType As cCourtType)
      _FKP_CourtType = pCourtType
    End Set
  End Property

  ''' <summary>
  ''' The base disposal runs first, and then the parent link and the private context are released,
  ''' so GlobalClass afterwards falls back to the shared global.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _FKP_CourtType = Nothing
    _GlobalClass = Nothing
  End Sub


End Class
