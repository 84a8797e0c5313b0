' Loads and looks up rows of tblCaseBondActionTakenTransaction for one database and cGlobal
' context. Each LoadBy method builds a SELECT from the base class's column list and table name,
' filters on a single indexed column through a named parameter, hands the command to the inherited
' Load, disposes it and returns Load's integer result. The GetBy methods pick an item out of the
' collection by column name through GetItemByFieldValue rather than building SQL. The constructor
' keeps a database or cGlobal only when it differs from the CourtDataLayer shared instance. A
' parent cCaseBondActionTaken reference can be attached for navigation and is cleared on Dispose.
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType
Imports FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem

''' <summary>
''' Collection of cCaseBondActionTakenTransaction objects for tblCaseBondActionTakenTransaction Table - Stores info concerning the transactions created/reversed for a bond action taken.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblCaseBondActionTakenTransaction", _
"Stores info concerning the transactions created/reversed for a bond action taken.", _
eClassType.Collection, eCollectionOrItem.Both, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cCaseBondActionTakenTransaction", _
CollectionClassName:="cCaseBondActionTakenTransactions", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False), _
Description("Collection of cCaseBondActionTakenTransaction objects for tblCaseBondActionTakenTransaction Table - Stores info concerning the transactions created/reversed for a bond action taken.")>
Public MustInherit Class cBaseCaseBondActionTakenTransactions
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseBondActionTakenTransaction)

    ''' <summary>
    ''' Stays Nothing unless the constructor received a cGlobal other than
    ''' CourtDataLayer.GlobalsShared, so Nothing here means "use the shared globals".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Resolved on every read rather than cached, so a collection built without its own
            ' cGlobal always reflects whatever CourtDataLayer.GlobalsShared holds at that moment.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    'FK Parent Objects
    Protected _FKP_CaseBondActionTaken As cCaseBondActionTaken = Nothing

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase,
                   ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance itself both leave _GlobalClass empty. For
        ' example, New(db, CourtDataLayer.GlobalsShared) skips this branch, and GlobalClass then
        ' falls back to the shared object on each read.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database is stored in _DB_ only when it is a non-null, non-shared instance,
        ' mirroring the cGlobal rule above. The LoadBy methods below read _DB, not _DB_.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Both constructors end in Init, so any setup it does runs however the collection is
        ' created.
        Init()
    End Sub

    ''' <summary>
    ''' Calls the base class's parameterless constructor implicitly, so no database or cGlobal is
    ''' recorded and GlobalClass returns the shared globals.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    'Index Based Loading
    <Category("IndexBasedLoadBy"), _
    Description("Load a collection based on the PK_tblCaseBondActionTakenTransaction index on the CaseBondActionTakenTransactionID column (PRIMARY KEY)"), _
    IndexInfoItem("PK_tblCaseBondActionTakenTransaction", "", True, True, True, "tblCaseBondActionTakenTransaction", "CaseBondActionTakenTransactionID")> _
    Public Overridable Function LoadByCaseBondActionTakenTransactionID(ByVal pCaseBondActionTakenTransactionID As Integer) As Integer   'Index function on CaseBondActionTakenTransactionID
        ' Only the filter value travels as a parameter. The column list and table name come from
        ' the base class and are concatenated into the text. WITH (NOLOCK) is the SQL Server hint
        ' that reads without taking shared locks, so rows from uncommitted transactions can be
        ' returned.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseBondActionTakenTransactionID = @CaseBondActionTakenTransactionID"

        ' The parameter name added here must match the @ placeholder in strSQL exactly, or the
        ' query will fail to bind.
        Dim cmdX As DbCommand = _DB.GetCommand(strSQL)
        cmdX.Parameters.Add(_DB.Param("@CaseBondActionTakenTransactionID", pCaseBondActionTakenTransactionID))

        ' Load's integer result is passed straight back to the caller unchanged.
        Dim iReturn As Integer = Load(cmdX)
        ' The command is disposed only after Load has returned normally.
        cmdX.Dispose()
        Return iReturn
    End Function

    <Category("IndexBasedLoadBy"), _
    Description("Load a collection based on the IX_tblCaseBondActionTakenTransaction_CaseBondActionTakenID index on the CaseBondActionTakenID column"), _
    IndexInfoItem("IX_tblCaseBondActionTakenTransaction_CaseBondActionTakenID", "", False, False, False, "tblCaseBondActionTakenTransaction", "CaseBondActionTakenID")> _
    Public Overridable Function LoadByCaseBondActionTakenID(ByVal pCaseBondActionTakenID As Integer) As Integer   'Index function on CaseBondActionTakenID
        ' Same pattern as the primary-key load, but CaseBondActionTakenID is a non-unique index,
        ' so one bond action taken can yield several transaction rows.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseBondActionTakenID = @CaseBondActionTakenID"

        Dim cmdX As DbCommand = _DB.GetCommand(strSQL)
        cmdX.Parameters.Add(_DB.Param("@CaseBondActionTakenID", pCaseBondActionTakenID))

        Dim iReturn As Integer = Load(cmdX)
        cmdX.Dispose()
        Return iReturn
    End Function

    <Category("IndexBasedLoadBy"), _
    Description("Load a collection based on the IX_tblCaseBondActionTakenTransaction_TransactionID index on the TransactionID column"), _
    IndexInfoItem("IX_tblCaseBondActionTakenTransaction_TransactionID", "", False, False, False, "tblCaseBondActionTakenTransaction", "TransactionID")> _
    Public Overridable Function LoadByTransactionID(ByVal pTransactionID As Integer) As Integer   'Index function on TransactionID
        ' Filters on TransactionID. For example, pTransactionID = 57 runs "... WHERE TransactionID
        ' = @TransactionID" with @TransactionID bound to 57.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"

        Dim cmdX As DbCommand = _DB.GetCommand(strSQL)
        cmdX.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))

        Dim iReturn As Integer = Load(cmdX)
        cmdX.Dispose()
        Return iReturn
    End Function

    <Category("IndexBasedLoadBy"), _
    Description("Load a collection based on the IX_tblCaseBondActionTakenTransaction_CheckID index on the CheckID column"), _
    IndexInfoItem("IX_tblCaseBondActionTakenTransaction_CheckID", "", False, False, False, "tblCaseBondActionTakenTransaction", "CheckID")> _
    Public Overridable Function LoadByCheckID(ByVal pCheckID As Integer) As Integer   'Index function on CheckID
        ' Same pattern, filtered on CheckID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CheckID = @CheckID"

        Dim cmdX As DbCommand = _DB.GetCommand(strSQL)
        cmdX.Parameters.Add(_DB.Param("@CheckID", pCheckID))

        Dim iReturn As Integer = Load(cmdX)
        cmdX.Dispose()
        Return iReturn
    End Function

    <Category("IndexBasedLoadBy"), _
    Description("Load a collection based on the IX_tblCaseBondActionTakenTransaction_CheckDetailID index on the CheckDetailID column"), _
    IndexInfoItem("IX_tblCaseBondActionTakenTransaction_CheckDetailID", "", False, False, False, "tblCaseBondActionTakenTransaction", "CheckDetailID")> _
    Public Overridable Function LoadByCheckDetailID(ByVal pCheckDetailID As Integer) As Integer  'Index function on CheckDetailID
        ' Same pattern, filtered on CheckDetailID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CheckDetailID = @CheckDetailID"

        Dim cmdX As DbCommand = _DB.GetCommand(strSQL)
        cmdX.Parameters.Add(_DB.Param("@CheckDetailID", pCheckDetailID))

        Dim iReturn As Integer = Load(cmdX)
        cmdX.Dispose()
        Return iReturn
    End Function

    'INDEX-BASED Instance Getters - From loaded Collection...

    <Category("IndexBasedGetBy"), _
    Description("Get an object in this collection based on the PK_tblCaseBondActionTakenTransaction index on the CaseBondActionTakenTransactionID column (PRIMARY KEY)")> _
    Public Overridable Function GetByCaseBondActionTakenTransactionID(ByVal pCaseBondActionTakenTransactionID As Integer) As cCaseBondActionTakenTransaction
        ' Searches by the column name passed as a string. This must match the field name exactly,
        ' because a misspelling is not caught at compile time.
        Return GetItemByFieldValue("CaseBondActionTakenTransactionID", pCaseBondActionTakenTransactionID)
    End Function

    <Category("IndexBasedGetBy"), _
    Description("Get an object in this collection based on the IX_tblCaseBondActionTakenTransaction_CaseBondActionTakenID index on the CaseBondActionTakenID column")> _
    Public Overridable Function GetByCaseBondActionTakenID(ByVal pCaseBondActionTakenID As Integer) As cCaseBondActionTakenTransaction
        ' Returns a single object even though CaseBondActionTakenID is not unique. Which match
        ' wins when several items share the value is decided by GetItemByFieldValue.
        Return GetItemByFieldValue("CaseBondActionTakenID", pCaseBondActionTakenID)
    End Function

    <Category("IndexBasedGetBy"), _
    Description("Get an object in this collection based on the IX_tblCaseBondActionTakenTransaction_TransactionID index on the TransactionID column")> _
    Public Overridable Function GetByTransactionID(ByVal pTransactionID As Integer) As cCaseBondActionTakenTransaction
        ' String-keyed lookup on TransactionID. Keep this name in step with the column used by
        ' LoadByTransactionID.
        Return GetItemByFieldValue("TransactionID", pTransactionID)
    End Function

    <Category("IndexBasedGetBy"), _
    Description("Get an object in this collection based on the IX_tblCaseBondActionTakenTransaction_CheckID index on the CheckID column")> _
    Public Overridable Function GetByCheckID(ByVal pCheckID As Integer) As cCaseBondActionTakenTransaction
        ' String-keyed lookup on CheckID, matching the column filtered by LoadByCheckID.
        Return GetItemByFieldValue("CheckID", pCheckID)
    End Function

    <Category("IndexBasedGetBy"), _
    Description("Get an object in this collection based on the IX_tblCaseBondActionTakenTransaction_CheckDetailID index on the CheckDetailID column")> _
    Public Overridable Function GetByCheckDetailID(ByVal pCheckDetailID As Integer) As cCaseBondActionTakenTransaction
        ' String-keyed lookup on CheckDetailID, matching the column filtered by
        ' LoadByCheckDetailID.
        Return GetItemByFieldValue("CheckDetailID", pCheckDetailID)
    End Function


    'Partial object factory methods based on ForeignKey check...

    <Category("ForeignKeyParent"), _
    Bindable(False), ListBindable(False), _
    Browsable(False), _
    Description("Returns a Single cCaseBondActionTaken Item from tblCaseBondActionTaken (Stores info concerning actions taken on a bond.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblCaseBondActionTakenTransaction", "CaseBondActionTakenID", "tblCaseBondActionTakenTransaction", "CaseBondActionTakenID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCaseBondActionTaken() As cCaseBondActionTaken
        Get
            ' Plain backing field with no lazy loading. It returns only what a caller assigned
            ' through the setter, and Nothing otherwise.
            Return _FKP_CaseBondActionTaken
        End Get
        Set(ByVal value As cCaseBondActionTaken)
            _FKP_CaseBondActionTaken = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the base disposal first, then drops this class's own references.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Releasing the parent keeps a disposed collection from holding the cCaseBondActionTaken
        ' object in memory.
        _FKP_CaseBondActionTaken = Nothing

        ' After this, GlobalClass falls back to CourtDataLayer.GlobalsShared instead of the
        ' instance given at construction.
        _GlobalClass = Nothing
    End Sub
End Class
