Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Base class for the docket collection. Each LoadBy method adds the tblCaseDocket rows that match
''' one table index. Each GetBy method searches only the items already loaded, using the same
''' columns. The class is MustInherit, so it is used through a derived class.
''' </summary>
<System.Serializable(), FENRIZATableInfo("tblCaseDocket", "Links dockets to cases and stores other docket information.", FENRIZATableInfo.eClassType.TableOrView, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cCaseDocket", CollectionClassName:="cCaseDockets", HasGlobalPointer:=True), Description("Collection of cCaseDocket objects for tblCaseDocket Table - Links dockets to cases and stores other docket information.")> _
Public MustInherit Class cBaseCaseDockets
    Inherits FENRIZABaseClassCollection(Of cCaseDocket)

#Region " Base Class Variables - Foreign Key Parents / Global Class "

    ''' <summary>
    ''' This stays Nothing unless the constructor receives a global that differs from the shared
    ''' one.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Global Pointer - Stores the global settings.
    ''' </summary>
    ''' <returns>cGlobal</returns>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing here means there is no private global, not that there is no global. The
            ' shared instance is returned instead, so callers should read GlobalClass rather than
            ' the field.
            If Me._GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return Me._GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' These are set only through ParentCase and ParentScanBatch. No code here fills them from the
    ''' database.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing
    Protected _FKP_ScanBatch As cScanBatch = Nothing

#End Region

#Region " Overrides Of Collections "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        ' A global that is the shared one is not stored. _GlobalClass stays Nothing, so
        ' GlobalClass reads CourtDataLayer.GlobalsShared on every call. If the shared instance is
        ' replaced later, this object uses the new one instead of holding the old one.
        If pGlobal IsNot Nothing AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            'we have been given a unique global class for this object so use it, else leave it blank and the shared property will be used
            Me._GlobalClass = pGlobal
        End If
        ' The database follows the same rule: only a non-Nothing database that differs from the
        ' shared one is stored in _DB_. The queries below go through _DB, not this field directly.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            'we have been given a unique data class for this object so use it, else leave it and use FENRIZADataBase shared object
            Me._DB_ = pDB
        End If

        ' Init runs last, after the database and global overrides are settled. If Init reads them,
        ' it sees the constructor arguments. Calling it earlier would let it see only the
        ' defaults.
        Init()

    End Sub

    ''' <summary>
    ''' Both overrides stay unset, so for an instance built this way GlobalClass always resolves to
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        Init()

    End Sub

#End Region

#Region " Custom Index Based Collection Loaders "

    ''' <summary>
    ''' Load a collection based on the idx_CaseDocket_forRedact index on the ModifyDate column
    ''' </summary>
    ''' <param name="pModifyDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("idx_CaseDocket_forRedact", "", False, False, False, "tblCaseDocket", "ModifyDate"), Description("Load a collection based on the idx_CaseDocket_forRedact index on the ModifyDate column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByModifyDate(ByVal pModifyDate As DateTime) As Integer

        ' Only the value is sent as a parameter; the column list and table name come from the
        ' class itself. WITH (NOLOCK) reads without shared locks. The result can include
        ' uncommitted rows, and it can miss or repeat rows that move during the scan. The test is
        ' exact equality on a DateTime. A value with a time part matches only rows stored with
        ' that same time, so a midnight value will not find rows modified later that day.
        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ModifyDate = @ModifyDate"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@ModifyDate", pModifyDate))
        ' The result is the count that Load reports, which the documentation describes as the
        ' number of items added. Zero means no row matched.
        LoadByModifyDate = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_ActionRequiredByUserID index on the ActionRequiredByUserID column
    ''' </summary>
    ''' <param name="pActionRequiredByUserID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_ActionRequiredByUserID", "", False, False, False, "tblCaseDocket", "ActionRequiredByUserID"), Description("Load a collection based on the IX_ActionRequiredByUserID index on the ActionRequiredByUserID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByActionRequiredByUserID(ByVal pActionRequiredByUserID As Int32) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ActionRequiredByUserID = @ActionRequiredByUserID"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@ActionRequiredByUserID", pActionRequiredByUserID))
        LoadByActionRequiredByUserID = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_CaseDocket_RedactID index on the RedactID column
    ''' </summary>
    ''' <param name="pRedactID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_CaseDocket_RedactID", "", False, False, False, "tblCaseDocket", "RedactID"), Description("Load a collection based on the IX_CaseDocket_RedactID index on the RedactID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRedactID(ByVal pRedactID As Int32) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE RedactID = @RedactID"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@RedactID", pRedactID))
        LoadByRedactID = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_ActionFinalized_ActionFinalizedDate index on the ActionFinalized,ActionFinalizedDate columns
    ''' </summary>
    ''' <param name="pActionFinalized">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pActionFinalizedDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_ActionFinalized_ActionFinalizedDate", "", False, False, False, "tblCaseDocket", "ActionFinalized,ActionFinalizedDate"), Description("Load a collection based on the IX_tblCaseDocket_ActionFinalized_ActionFinalizedDate index on the ActionFinalized,ActionFinalizedDate columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByActionFinalizedActionFinalizedDate(ByVal pActionFinalized As Boolean, ByVal pActionFinalizedDate As DateTime) As Integer

        ' Both columns must match. pActionFinalized alone cannot fetch every finalized docket,
        ' because ActionFinalizedDate is also compared for exact equality.
        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ActionFinalized = @ActionFinalized AND ActionFinalizedDate = @ActionFinalizedDate"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@ActionFinalized", pActionFinalized))
        lCmd.Parameters.Add(Me._DB.Param("@ActionFinalizedDate", pActionFinalizedDate))
        LoadByActionFinalizedActionFinalizedDate = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_ActionTaken_ActionCompleteDate index on the ActionTaken,ActionCompleteDate columns
    ''' </summary>
    ''' <param name="pActionTaken">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pActionCompleteDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_ActionTaken_ActionCompleteDate", "", False, False, False, "tblCaseDocket", "ActionTaken,ActionCompleteDate"), Description("Load a collection based on the IX_tblCaseDocket_ActionTaken_ActionCompleteDate index on the ActionTaken,ActionCompleteDate columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByActionTakenActionCompleteDate(ByVal pActionTaken As Int16, ByVal pActionCompleteDate As DateTime) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ActionTaken = @ActionTaken AND ActionCompleteDate = @ActionCompleteDate"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@ActionTaken", pActionTaken))
        lCmd.Parameters.Add(Me._DB.Param("@ActionCompleteDate", pActionCompleteDate))
        LoadByActionTakenActionCompleteDate = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_AdditionalScanBatchID index on the AdditionalScanBatchID column
    ''' </summary>
    ''' <param name="pAdditionalScanBatchID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_AdditionalScanBatchID", "", False, False, False, "tblCaseDocket", "AdditionalScanBatchID"), Description("Load a collection based on the IX_tblCaseDocket_AdditionalScanBatchID index on the AdditionalScanBatchID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAdditionalScanBatchID(ByVal pAdditionalScanBatchID As Int32) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE AdditionalScanBatchID = @AdditionalScanBatchID"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@AdditionalScanBatchID", pAdditionalScanBatchID))
        LoadByAdditionalScanBatchID = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_CaseID index on the CaseID column
    ''' </summary>
    ''' <param name="pCaseID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_CaseID", "", False, False, False, "tblCaseDocket", "CaseID"), Description("Load a collection based on the IX_tblCaseDocket_CaseID index on the CaseID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Int32) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@CaseID", pCaseID))
        LoadByCaseID = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_CreateDate index on the CreateDate column
    ''' </summary>
    ''' <param name="pCreateDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_CreateDate", "", False, False, False, "tblCaseDocket", "CreateDate"), Description("Load a collection based on the IX_tblCaseDocket_CreateDate index on the CreateDate column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCreateDate(ByVal pCreateDate As DateTime) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CreateDate = @CreateDate"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@CreateDate", pCreateDate))
        LoadByCreateDate = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_DocketCodeID_DocketStatus index on the DocketCodeID,DocketStatus columns
    ''' </summary>
    ''' <param name="pDocketCodeID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketStatus">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_DocketCodeID_DocketStatus", "", False, False, False, "tblCaseDocket", "DocketCodeID,DocketStatus"), Description("Load a collection based on the IX_tblCaseDocket_DocketCodeID_DocketStatus index on the DocketCodeID,DocketStatus columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDocketCodeIDDocketStatus(ByVal pDocketCodeID As Int32, ByVal pDocketStatus As String) As Integer

        ' Here the DocketStatus comparison follows the column's collation in the database. It does
        ' not follow the case-insensitive rule in GetByDocketCodeIDDocketStatus.
        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE DocketCodeID = @DocketCodeID AND DocketStatus = @DocketStatus"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@DocketCodeID", pDocketCodeID))
        lCmd.Parameters.Add(Me._DB.Param("@DocketStatus", pDocketStatus))
        LoadByDocketCodeIDDocketStatus = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_DocumentCount index on the DocumentCount column
    ''' </summary>
    ''' <param name="pDocumentCount">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_DocumentCount", "", False, False, False, "tblCaseDocket", "DocumentCount"), Description("Load a collection based on the IX_tblCaseDocket_DocumentCount index on the DocumentCount column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDocumentCount(ByVal pDocumentCount As Int32) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE DocumentCount = @DocumentCount"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@DocumentCount", pDocumentCount))
        LoadByDocumentCount = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_RedactStatus index on the RedactStatus column
    ''' </summary>
    ''' <param name="pRedactStatus">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_RedactStatus", "", False, False, False, "tblCaseDocket", "RedactStatus"), Description("Load a collection based on the IX_tblCaseDocket_RedactStatus index on the RedactStatus column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRedactStatus(ByVal pRedactStatus As Int32) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE RedactStatus = @RedactStatus"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@RedactStatus", pRedactStatus))
        LoadByRedactStatus = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_ScanBatchID index on the ScanBatchID column
    ''' </summary>
    ''' <param name="pScanBatchID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_ScanBatchID", "", False, False, False, "tblCaseDocket", "ScanBatchID"), Description("Load a collection based on the IX_tblCaseDocket_ScanBatchID index on the ScanBatchID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByScanBatchID(ByVal pScanBatchID As Int32) As Integer

        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ScanBatchID = @ScanBatchID"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@ScanBatchID", pScanBatchID))
        LoadByScanBatchID = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_SourceTableName_SourceTableID index on the SourceTableName,SourceTableID columns
    ''' </summary>
    ''' <param name="pSourceTableName">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pSourceTableID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_SourceTableName_SourceTableID", "", False, False, False, "tblCaseDocket", "SourceTableName,SourceTableID"), Description("Load a collection based on the IX_tblCaseDocket_SourceTableName_SourceTableID index on the SourceTableName,SourceTableID columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySourceTableNameSourceTableID(ByVal pSourceTableName As String, ByVal pSourceTableID As Int32) As Integer

        ' As with DocketStatus, SourceTableName is matched here by the database collation, but
        ' GetBySourceTableNameSourceTableID matches it without regard to case.
        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE SourceTableName = @SourceTableName AND SourceTableID = @SourceTableID"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@SourceTableName", pSourceTableName))
        lCmd.Parameters.Add(Me._DB.Param("@SourceTableID", pSourceTableID))
        LoadBySourceTableNameSourceTableID = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseDocket_Web index on the CaseID,CaseDocketID,DocketCodeID,DocketDate,DocketSequenceNumber columns
    ''' </summary>
    ''' <param name="pCaseID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pCaseDocketID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketCodeID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketDate">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketSequenceNumber">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("IX_tblCaseDocket_Web", "", False, False, False, "tblCaseDocket", "CaseID,CaseDocketID,DocketCodeID,DocketDate,DocketSequenceNumber"), Description("Load a collection based on the IX_tblCaseDocket_Web index on the CaseID,CaseDocketID,DocketCodeID,DocketDate,DocketSequenceNumber columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseIDCaseDocketIDDocketCodeIDDocketDateDocketSequenceNumber(ByVal pCaseID As Int32, ByVal pCaseDocketID As Int32, ByVal pDocketCodeID As Int32, ByVal pDocketDate As DateTime, ByVal pDocketSequenceNumber As Int32) As Integer

        ' CaseDocketID is the primary key and is part of this filter, so this load returns at most
        ' one row. The other four columns only narrow it further and can turn a hit into zero
        ' rows.
        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID AND CaseDocketID = @CaseDocketID AND DocketCodeID = @DocketCodeID AND DocketDate = @DocketDate AND DocketSequenceNumber = @DocketSequenceNumber"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@CaseID", pCaseID))
        lCmd.Parameters.Add(Me._DB.Param("@CaseDocketID", pCaseDocketID))
        lCmd.Parameters.Add(Me._DB.Param("@DocketCodeID", pDocketCodeID))
        lCmd.Parameters.Add(Me._DB.Param("@DocketDate", pDocketDate))
        lCmd.Parameters.Add(Me._DB.Param("@DocketSequenceNumber", pDocketSequenceNumber))
        LoadByCaseIDCaseDocketIDDocketCodeIDDocketDateDocketSequenceNumber = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the PK_tblCaseDocket index on the CaseDocketID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseDocketID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>Integer - The number of items added to the collection.</returns>
    <IndexInfoItem("PK_tblCaseDocket", "", True, True, True, "tblCaseDocket", "CaseDocketID"), Description("Load a collection based on the PK_tblCaseDocket index on the CaseDocketID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseDocketID(ByVal pCaseDocketID As Int32) As Integer

        ' CaseDocketID is the primary key, so the result is 0 or 1.
        Dim lSql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseDocketID = @CaseDocketID"
        Dim lCmd As System.data.Common.DbCommand
        lCmd = Me._DB.GetCommand(lSql)
        lCmd.Parameters.Add(Me._DB.Param("@CaseDocketID", pCaseDocketID))
        LoadByCaseDocketID = Me.Load(lCmd)
        lCmd.Dispose()

    End Function

#End Region

#Region " Custom Index Based Individual Getters "

    ''' <summary>
    ''' Get an object in this collection based on the idx_CaseDocket_forRedact index on the ModifyDate column
    ''' </summary>
    ''' <param name="pModifyDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the idx_CaseDocket_forRedact index on the ModifyDate column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByModifyDate(ByVal pModifyDate As DateTime) As cCaseDocket

        ' This searches only items already in the collection and never queries the database. It is
        ' a linear scan in collection order. When several items share the value, the first one is
        ' returned; when none do, the result is Nothing.
        Return (From o In Me Where o.ModifyDate = pModifyDate).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_ActionRequiredByUserID index on the ActionRequiredByUserID column
    ''' </summary>
    ''' <param name="pActionRequiredByUserID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_ActionRequiredByUserID index on the ActionRequiredByUserID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByActionRequiredByUserID(ByVal pActionRequiredByUserID As Int32) As cCaseDocket

        Return (From o In Me Where o.ActionRequiredByUserID = pActionRequiredByUserID).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_CaseDocket_RedactID index on the RedactID column
    ''' </summary>
    ''' <param name="pRedactID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_CaseDocket_RedactID index on the RedactID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRedactID(ByVal pRedactID As Int32) As cCaseDocket

        Return (From o In Me Where o.RedactID = pRedactID).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_ActionFinalized_ActionFinalizedDate index on the ActionFinalized,ActionFinalizedDate columns
    ''' </summary>
    ''' <param name="pActionFinalized">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pActionFinalizedDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_ActionFinalized_ActionFinalizedDate index on the ActionFinalized,ActionFinalizedDate columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByActionFinalizedActionFinalizedDate(ByVal pActionFinalized As Boolean, ByVal pActionFinalizedDate As DateTime) As cCaseDocket

        ' The flag and the full DateTime value must both match; a date without the matching time
        ' part finds nothing.
        Return (From o In Me Where o.ActionFinalized = pActionFinalized AndAlso o.ActionFinalizedDate = pActionFinalizedDate).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_ActionTaken_ActionCompleteDate index on the ActionTaken,ActionCompleteDate columns
    ''' </summary>
    ''' <param name="pActionTaken">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pActionCompleteDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_ActionTaken_ActionCompleteDate index on the ActionTaken,ActionCompleteDate columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByActionTakenActionCompleteDate(ByVal pActionTaken As Int16, ByVal pActionCompleteDate As DateTime) As cCaseDocket

        Return (From o In Me Where o.ActionTaken = pActionTaken AndAlso o.ActionCompleteDate = pActionCompleteDate).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_AdditionalScanBatchID index on the AdditionalScanBatchID column
    ''' </summary>
    ''' <param name="pAdditionalScanBatchID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_AdditionalScanBatchID index on the AdditionalScanBatchID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAdditionalScanBatchID(ByVal pAdditionalScanBatchID As Int32) As cCaseDocket

        Return (From o In Me Where o.AdditionalScanBatchID = pAdditionalScanBatchID).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_CaseID index on the CaseID column
    ''' </summary>
    ''' <param name="pCaseID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_CaseID index on the CaseID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Int32) As cCaseDocket

        ' This returns only the first loaded docket for the case, whereas LoadByCaseID adds every
        ' docket of that case. To see them all, walk the collection itself.
        Return (From o In Me Where o.CaseID = pCaseID).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_CreateDate index on the CreateDate column
    ''' </summary>
    ''' <param name="pCreateDate">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_CreateDate index on the CreateDate column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCreateDate(ByVal pCreateDate As DateTime) As cCaseDocket

        Return (From o In Me Where o.CreateDate = pCreateDate).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_DocketCodeID_DocketStatus index on the DocketCodeID,DocketStatus columns
    ''' </summary>
    ''' <param name="pDocketCodeID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketStatus">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_DocketCodeID_DocketStatus index on the DocketCodeID,DocketStatus columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDocketCodeIDDocketStatus(ByVal pDocketCodeID As Int32, ByVal pDocketStatus As String) As cCaseDocket

        ' String.Compare with ignoreCase True uses the current culture, so this match ignores case
        ' even if the database collation does not. LoadByDocketCodeIDDocketStatus and this getter
        ' can therefore disagree on which dockets match. A Nothing pDocketStatus matches only
        ' items whose DocketStatus is also Nothing, because String.Compare treats two null strings
        ' as equal.
        Return (From o In Me Where o.DocketCodeID = pDocketCodeID AndAlso String.Compare(o.DocketStatus, pDocketStatus, True) = 0).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_DocumentCount index on the DocumentCount column
    ''' </summary>
    ''' <param name="pDocumentCount">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_DocumentCount index on the DocumentCount column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDocumentCount(ByVal pDocumentCount As Int32) As cCaseDocket

        Return (From o In Me Where o.DocumentCount = pDocumentCount).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_RedactStatus index on the RedactStatus column
    ''' </summary>
    ''' <param name="pRedactStatus">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_RedactStatus index on the RedactStatus column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRedactStatus(ByVal pRedactStatus As Int32) As cCaseDocket

        Return (From o In Me Where o.RedactStatus = pRedactStatus).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_ScanBatchID index on the ScanBatchID column
    ''' </summary>
    ''' <param name="pScanBatchID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_ScanBatchID index on the ScanBatchID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByScanBatchID(ByVal pScanBatchID As Int32) As cCaseDocket

        Return (From o In Me Where o.ScanBatchID = pScanBatchID).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_SourceTableName_SourceTableID index on the SourceTableName,SourceTableID columns
    ''' </summary>
    ''' <param name="pSourceTableName">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pSourceTableID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_SourceTableName_SourceTableID index on the SourceTableName,SourceTableID columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySourceTableNameSourceTableID(ByVal pSourceTableName As String, ByVal pSourceTableID As Int32) As cCaseDocket

        ' SourceTableName follows the same rule: it ignores case, depends on culture, and Nothing
        ' matches Nothing. SourceTableID must match exactly.
        Return (From o In Me Where String.Compare(o.SourceTableName, pSourceTableName, True) = 0 AndAlso o.SourceTableID = pSourceTableID).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseDocket_Web index on the CaseID,CaseDocketID,DocketCodeID,DocketDate,DocketSequenceNumber columns
    ''' </summary>
    ''' <param name="pCaseID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pCaseDocketID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketCodeID">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketDate">Data for index column given as a guide to what type is needed</param>
    ''' <param name="pDocketSequenceNumber">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the IX_tblCaseDocket_Web index on the CaseID,CaseDocketID,DocketCodeID,DocketDate,DocketSequenceNumber columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseIDCaseDocketIDDocketCodeIDDocketDateDocketSequenceNumber(ByVal pCaseID As Int32, ByVal pCaseDocketID As Int32, ByVal pDocketCodeID As Int32, ByVal pDocketDate As DateTime, ByVal pDocketSequenceNumber As Int32) As cCaseDocket

        ' All five values must match. CaseDocketID is among them, so this can only return an item
        ' with that CaseDocketID, and returns Nothing when any other value differs.
        Return (From o In Me Where o.CaseID = pCaseID AndAlso o.CaseDocketID = pCaseDocketID AndAlso o.DocketCodeID = pDocketCodeID AndAlso o.DocketDate = pDocketDate AndAlso o.DocketSequenceNumber = pDocketSequenceNumber).FirstOrDefault

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseDocket index on the CaseDocketID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseDocketID">Data for index column given as a guide to what type is needed</param>
    ''' <returns>cCaseDocket (or Nothing)</returns>
    <Description("Get an object in this collection based on the PK_tblCaseDocket index on the CaseDocketID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseDocketID(ByVal pCaseDocketID As Int32) As cCaseDocket

        ' This is a linear scan like the other getters, so each lookup on a large collection costs
        ' one full pass.
        Return (From o In Me Where o.CaseDocketID = pCaseDocketID).FirstOrDefault

    End Function

#End Region

#Region " Custom Methods "


#End Region

#Region " Properties Of Foreign Key Parents "

    ''' <summary>
    ''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, 
    ''' Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <returns>cCase</returns>
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseDocket", "CaseID", "tblCaseDocket", "CaseID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            ' This returns only what was assigned through the setter. Nothing here loads the case
            ' from the database, so it stays Nothing unless the code that filled the collection
            ' set it.
            Return Me._FKP_Case
        End Get
        Set(ByVal value As cCase)
            ' The reference is stored as given; nothing here checks it against the CaseID of the
            ' loaded items.
            Me._FKP_Case = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cScanBatch Item from tblScanBatch (Holds infromation for central scanning batches) based on the parent loaded from this Collection, 
    ''' Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <returns>cScanBatch</returns>
    <Description("Returns a Single cScanBatch Item from tblScanBatch (Holds infromation for central scanning batches) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseDocket", "ScanBatchID", "tblCaseDocket", "ScanBatchID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentScanBatch() As cScanBatch
        Get
            Return Me._FKP_ScanBatch
        End Get
        Set(ByVal value As cScanBatch)
            ' The reference is stored as given; nothing here checks it against the ScanBatchID of
            ' the loaded items.
            Me._FKP_ScanBatch = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The parent and global references are dropped after the base class is disposed, so this
    ''' collection no longer keeps those objects reachable.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._FKP_Case = Nothing
        Me._FKP_ScanBatch = Nothing
        Me._GlobalClass = Nothing
    End Sub

End Class
