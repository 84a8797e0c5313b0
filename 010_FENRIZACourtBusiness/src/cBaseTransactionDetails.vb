' A collection of transaction detail rows that fills itself from the database by one of four
' integer key columns and finds single items already held in memory by the same keys. Each LoadBy
' method builds a parameterized SELECT from the base class's field list and table name, hands the
' command to the base Load, and disposes it. The constructor keeps the global and database
' references only when they differ from the shared defaults, and GlobalClass falls back to the
' shared global when none is kept. Callers set the case fee, fee and transaction parent
' references, and Dispose clears them along with the global reference.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Imports System.Data.SqlClient
Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.FENRIZADataBase
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The class is MustInherit, so it is only ever created through a derived collection class, which
''' gets the shared loading and lookup members below.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblTransactionDetail", "Links case fees paid to Transactions.", FENRIZATableInfo.eClassType.OneToMany, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransactionDetail", CollectionClassName:="cTransactionDetails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cTransactionDetail objects for tblTransactionDetail Table - Links case fees paid to Transactions.")> _
Public MustInherit Class cBaseTransactionDetails
	Inherits FENRIZABaseClassCollection(Of cTransactionDetail)

        ''' <summary>
        ''' This stays Nothing when the constructor received no global or the shared one, so the
        ''' shared instance is never stored here.
        ''' </summary>
        Protected _GlobalClass As cGlobal = Nothing
        Public ReadOnly Property GlobalClass As cGlobal
            Get
                ' The fallback is read on every call rather than cached, so a class without its
                ' own global always reflects whatever CourtDataLayer.GlobalsShared holds at that
                ' moment.
                If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
                Return _GlobalClass
            End Get
        End Property

        Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
            MyBase.New(pDB)
            ' A global is stored only when it is non-null and not the shared instance; passing the
            ' shared global gives the same result as passing Nothing.
            If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
            ' pDB has already gone to the base constructor; _DB_ is assigned here only for a
            ' non-null database that is not the shared one.
            If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
                _DB_ = pDB
            End If
            ' Init runs last, after the global and database references are settled.
            Init()
        End Sub

        ''' <summary>
        ''' With no arguments nothing is stored, so GlobalClass returns the shared global and no
        ''' database is passed to the base constructor.
        ''' </summary>
        Public Sub New()
            Init()
        End Sub

        ''' <summary>
        ''' Load a collection based on the IX_tblTransactionDetail_CaseFeeID index on the CaseFeeID column
        ''' </summary>
        ''' <param name="pCaseFeeID"></param>
        <IndexInfoItem("IX_tblTransactionDetail_CaseFeeID", "", False, False, False, "tblTransactionDetail", "CaseFeeID"), Description("Load a collection based on the IX_tblTransactionDetail_CaseFeeID index on the CaseFeeID column"), Category("IndexBasedLoadBy")> _
        Public Overridable Function LoadByCaseFeeID(ByVal pCaseFeeID As Integer) As Integer
            ' The column list and table name come from the base class, and the key value goes in
            ' through the @CaseFeeID parameter instead of being joined into the text. WITH
            ' (NOLOCK) is a SQL Server hint that reads without shared locks, so rows not yet
            ' committed can be returned.
            Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"
            Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@CaseFeeID", pCaseFeeID))
            ' The Integer from the base Load is passed back to the caller unchanged.
            Dim lRet As Integer = Load(cmd)
            ' The command is disposed once Load has returned.
            cmd.Dispose()
            Return lRet
        End Function

        ''' <summary>
        ''' Load a collection based on the IX_tblTransactionDetail_CaseID index on the CaseID column
        ''' </summary>
        ''' <param name="pCaseID"></param>
        <IndexInfoItem("IX_tblTransactionDetail_CaseID", "", False, False, False, "tblTransactionDetail", "CaseID"), Description("Load a collection based on the IX_tblTransactionDetail_CaseID index on the CaseID column"), Category("IndexBasedLoadBy")> _
        Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
            ' Same pattern as LoadByCaseFeeID, filtering on CaseID through the @CaseID parameter.
            Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseID = @CaseID"
            Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
            Dim lRet As Integer = Load(cmd)
            cmd.Dispose()
            Return lRet
        End Function

        ''' <summary>
        ''' Load a collection based on the IX_tblTransactionDetail_TransactionID index on the TransactionID column
        ''' </summary>
        ''' <param name="pTransactionID"></param>
        <IndexInfoItem("IX_tblTransactionDetail_TransactionID", "", False, False, False, "tblTransactionDetail", "TransactionID"), Description("Load a collection based on the IX_tblTransactionDetail_TransactionID index on the TransactionID column"), Category("IndexBasedLoadBy")> _
        Public Overridable Function LoadByTransactionID(ByVal pTransactionID As Integer) As Integer
            ' Same pattern, filtering on TransactionID through the @TransactionID parameter.
            Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
            Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))
            Dim lRet As Integer = Load(cmd)
            cmd.Dispose()
            Return lRet
        End Function

        ''' <summary>
        ''' Load a collection based on the PK_tblTransactionDetail index on the TransactionDetailID column (PRIMARY KEY)
        ''' </summary>
        ''' <param name="pTransactionDetailID"></param>
        <IndexInfoItem("PK_tblTransactionDetail", "", True, True, True, "tblTransactionDetail", "TransactionDetailID"), Description("Load a collection based on the PK_tblTransactionDetail index on the TransactionDetailID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
        Public Overridable Function LoadByTransactionDetailID(ByVal pTransactionDetailID As Integer) As Integer
            ' The filter is on the primary key column, so at most one row can match, although the
            ' result still goes into this collection.
            Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE TransactionDetailID = @TransactionDetailID"
            Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
            cmd.Parameters.Add(_DB.Param("@TransactionDetailID", pTransactionDetailID))
            Dim lRet As Integer = Load(cmd)
            cmd.Dispose()
            Return lRet
        End Function

        ''' <summary>
        ''' Get an object in this collection based on the IX_tblTransactionDetail_CaseFeeID index on the CaseFeeID column
        ''' </summary>
        ''' <param name="pCaseFeeID"></param>
        <Description("Get an object in this collection based on the IX_tblTransactionDetail_CaseFeeID index on the CaseFeeID column"), Category("IndexBasedGetBy")> _
        Public Overridable Function GetByCaseFeeID(ByVal pCaseFeeID As Integer) As cTransactionDetail
            ' Searches only the items already in the collection, with no database call. It returns
            ' the first match in enumeration order or Nothing. For example, if two loaded details
            ' both have CaseFeeID 5, only the one enumerated first is returned.
            Return (From c As cTransactionDetail In Me Where c.CaseFeeID = pCaseFeeID).FirstOrDefault
        End Function

        ''' <summary>
        ''' Get an object in this collection based on the IX_tblTransactionDetail_CaseID index on the CaseID column
        ''' </summary>
        ''' <param name="pCaseID"></param>
        <Description("Get an object in this collection based on the IX_tblTransactionDetail_CaseID index on the CaseID column"), Category("IndexBasedGetBy")> _
        Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cTransactionDetail
            ' Several details in the collection can share a CaseID, and only the first one
            ' enumerated is returned; Nothing if none match.
            Return (From c As cTransactionDetail In Me Where c.CaseID = pCaseID).FirstOrDefault
        End Function

        ''' <summary>
        ''' Get an object in this collection based on the IX_tblTransactionDetail_TransactionID index on the TransactionID column
        ''' </summary>
        ''' <param name="pTransactionID"></param>
        <Description("Get an object in this collection based on the IX_tblTransactionDetail_TransactionID index on the TransactionID column"), Category("IndexBasedGetBy")> _
        Public Overridable Function GetByTransactionID(ByVal pTransactionID As Integer) As cTransactionDetail
            ' Several details can share a TransactionID, and only the first match is returned;
            ' call LoadByTransactionID first if the collection may not hold them yet.
            Return (From c As cTransactionDetail In Me Where c.TransactionID = pTransactionID).FirstOrDefault
        End Function

        ''' <summary>
        ''' Get an object in this collection based on the PK_tblTransactionDetail index on the TransactionDetailID column (PRIMARY KEY)
        ''' </summary>
        ''' <param name="pTransactionDetailID"></param>
        <Description("Get an object in this collection based on the PK_tblTransactionDetail index on the TransactionDetailID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
        Public Overridable Function GetByTransactionDetailID(ByVal pTransactionDetailID As Integer) As cTransactionDetail
            ' The primary key is unique in the table, so this returns the single loaded item with
            ' that ID or Nothing.
            Return (From c As cTransactionDetail In Me Where c.TransactionDetailID = pTransactionDetailID).FirstOrDefault
        End Function

    ''' <summary>
    ''' The getter returns whatever was last assigned through the setter, so the value stays Nothing
    ''' until a caller sets it.
    ''' </summary>
    Protected _FKP_CaseFee As cCaseFee = Nothing
    <ForeignKeyTable("tblTransactionDetail", "CaseFeeID", "tblTransactionDetail", "CaseFeeID", ParentLink:=True, CascadeSave:=True), Description("Returns a Single cCaseFee Item from tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseFee() As cCaseFee
        Get
            Return _FKP_CaseFee 'Return either the object or "nothing" if not on a cCaseFee object and not loaded by LoadParent()
        End Get
        Set(value As cCaseFee)
            _FKP_CaseFee = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the fee parent in the same way, set only through ParentFee and Nothing until assigned.
    ''' </summary>
    Protected _FKP_Fee As cFee = Nothing
    <ForeignKeyTable("tblTransactionDetail", "FeeID", "tblTransactionDetail", "FeeID", ParentLink:=True, CascadeSave:=True), Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentFee() As cFee
        Get
            Return _FKP_Fee 'Return either the object or "nothing" if not on a cFee object and not loaded by LoadParent()
        End Get
        Set(value As cFee)
            _FKP_Fee = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the transaction parent in the same way, set only through ParentTransaction and Nothing
    ''' until assigned.
    ''' </summary>
    Protected _FKP_Transaction As cTransaction = Nothing
    <ForeignKeyTable("tblTransactionDetail", "TransactionID", "tblTransactionDetail", "TransactionID", ParentLink:=True, CascadeSave:=True), Description("Returns a Single cTransaction Item from tblTransaction (Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentTransaction() As cTransaction
        Get
            Return _FKP_Transaction 'Return either the object or "nothing" if not on a cTransaction object and not loaded by LoadParent()
        End Get
        Set(value As cTransaction)
            _FKP_Transaction = value
        End Set
    End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The base Dispose runs first, then the parent and global references are dropped.
            ' After disposal GlobalClass again falls back to the shared global.
            MyBase.Dispose(disposing)
            _FKP_CaseFee = Nothing
            _FKP_Fee = Nothing
            _FKP_Transaction = Nothing
            _GlobalClass = Nothing
        End Sub

End Class
