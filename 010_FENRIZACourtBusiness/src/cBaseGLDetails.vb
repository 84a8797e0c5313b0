Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cGLDetail objects for tblGLDetail Table - Links fee disbursements to Transaction fees.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblGLDetail", "Links fee disbursements to Transaction fees.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cGLDetail", CollectionClassName:="cGLDetails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cGLDetail objects for tblGLDetail Table - Links fee disbursements to Transaction fees.")> _
Public MustInherit Class cBaseGLDetails
    Inherits FENRIZABaseClassCollection(Of cGLDetail)

#Region " Standard Variables "

    ''' <summary>
    ''' Field Variable for the Global Single Class Object
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Get the GlobalClass for this Item/Collection Class (will reset to a new Global if/when the variable is null)
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' When no instance global was given, the shared global is returned on every read
            ' without being stored. So this collection keeps following
            ' CourtDataLayer.GlobalsShared if that reference is later replaced.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' These parent references are only held here. Nothing in this class loads them, so they
    ''' stay Nothing unless a caller assigns them through the Parent properties.
    ''' </summary>
    Protected _FKP_CaseFeeDisbursement As cCaseFeeDisbursement = Nothing
    Protected _FKP_FeeDisbursement As cFeeDisbursement = Nothing
    Protected _FKP_TransactionDetail As cTransactionDetail = Nothing

#End Region

#Region " Standard Methods "

    ''' <summary>
    ''' Standard Constructor that can handle setting the Global Class, a DB Connection and a Logged in User
    ''' </summary>
    ''' <param name="pDB">A FENRIZA.SharedRemoting.FENRIZADataBase object (dont leave null)</param>
    ''' <param name="pGlobal">A cGlobal object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' pDB always goes to the base constructor. _GlobalClass is kept only for a non-null
        ' global other than the shared one, so Nothing there means "use the shared global",
        ' and GlobalClass resolves that on each read. _DB_ follows the same rule for the
        ' connection. Init runs last so an override sees both fields set. Because Init is
        ' called from a constructor, an override in a derived class runs before that class's
        ' own field initializers and constructor body.
        MyBase.New(pDB)
        ' Set the Global Class
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then Me._GlobalClass = pGlobal
        ' Set the Db Connection
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then Me._DB_ = pDB
        ' Call the Overridable Init Method
        Init()
    End Sub
    ''' <summary>
    ''' Standard Constructor...
    ''' </summary>
    Public Sub New()
        ' Call the Overridable Init Method
        Init()
    End Sub
#End Region

#Region " Collection Based Load Method(s) "

    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_CaseBondID index on the CaseBondID column (Non-Unique)
    ''' </summary>
    ''' <param name="pCaseBondID">Value for CaseBondID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].CaseBondID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_CaseBondID", "", False, False, False, "tblGLDetail", "CaseBondID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_CaseBondID index on the CaseBondID column")> _
    Public Overridable Function LoadByCaseBondID(ByVal pCaseBondID As Integer) As Integer
        ' Only the table name and the column list are concatenated into the SQL; the ID
        ' travels as a parameter, whose name must match the @CaseBondID placeholder. WITH
        ' (NOLOCK) is the SQL Server read-uncommitted hint, so rows from transactions still in
        ' progress, including ones later rolled back, can be loaded.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseBondID = @CaseBondID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@CaseBondID", pCaseBondID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_CaseFeeDisbursementID index on the CaseFeeDisbursementID column (Non-Unique)
    ''' </summary>
    ''' <param name="pCaseFeeDisbursementID">Value for CaseFeeDisbursementID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].CaseFeeDisbursementID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_CaseFeeDisbursementID", "", False, False, False, "tblGLDetail", "CaseFeeDisbursementID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_CaseFeeDisbursementID index on the CaseFeeDisbursementID column")> _
    Public Overridable Function LoadByCaseFeeDisbursementID(ByVal pCaseFeeDisbursementID As Integer) As Integer
        ' This follows the same pattern as LoadByCaseBondID. The index is non-unique, so any
        ' number of rows can load, including none.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeDisbursementID = @CaseFeeDisbursementID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@CaseFeeDisbursementID", pCaseFeeDisbursementID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_CaseFeeDisbursementID_GLDetailID_incl_All index on the CaseFeeDisbursementID,GLDetailID columns (Non-Unique)
    ''' </summary>
    ''' <param name="pCaseFeeDisbursementID">Value for CaseFeeDisbursementID to Match.</param>
    ''' <param name="pGLDetailID">Value for GLDetailID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].CaseFeeDisbursementID = Param And [tblGLDetail].GLDetailID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_CaseFeeDisbursementID_GLDetailID_incl_All", "", False, False, False, "tblGLDetail", "CaseFeeDisbursementID,GLDetailID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_CaseFeeDisbursementID_GLDetailID_incl_All index on the CaseFeeDisbursementID,GLDetailID columns")> _
    Public Overridable Function LoadByCaseFeeDisbursementIDGLDetailID(ByVal pCaseFeeDisbursementID As Integer, ByVal pGLDetailID As Integer) As Integer
        ' GLDetailID is the primary key, so at most one row can load. The
        ' CaseFeeDisbursementID condition only drops that row when it belongs to a different
        ' disbursement. Both parameter names must match their placeholders.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeDisbursementID = @CaseFeeDisbursementID AND GLDetailID = @GLDetailID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@CaseFeeDisbursementID", pCaseFeeDisbursementID))
        cmdTemp.Parameters.Add(_DB.Param("@GLDetailID", pGLDetailID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_CashierDate index on the CashierDate column (Non-Unique)
    ''' </summary>
    ''' <param name="pCashierDate">Value for CashierDate to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].CashierDate = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_CashierDate", "", False, False, False, "tblGLDetail", "CashierDate")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_CashierDate index on the CashierDate column")> _
    Public Overridable Function LoadByCashierDate(ByVal pCashierDate As Date) As Integer
        ' This is an equality test, not a day range. A row matches only when its stored
        ' CashierDate equals the passed value exactly, so any time part in pCashierDate takes
        ' part in the match.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CashierDate = @CashierDate"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@CashierDate", pCashierDate))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_CashierID index on the CashierID column (Non-Unique)
    ''' </summary>
    ''' <param name="pCashierID">Value for CashierID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].CashierID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_CashierID", "", False, False, False, "tblGLDetail", "CashierID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_CashierID index on the CashierID column")> _
    Public Overridable Function LoadByCashierID(ByVal pCashierID As Integer) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CashierID = @CashierID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@CashierID", pCashierID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_FeeDisbursementID index on the FeeDisbursementID column (Non-Unique)
    ''' </summary>
    ''' <param name="pFeeDisbursementID">Value for FeeDisbursementID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].FeeDisbursementID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_FeeDisbursementID", "", False, False, False, "tblGLDetail", "FeeDisbursementID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_FeeDisbursementID index on the FeeDisbursementID column")> _
    Public Overridable Function LoadByFeeDisbursementID(ByVal pFeeDisbursementID As Integer) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE FeeDisbursementID = @FeeDisbursementID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@FeeDisbursementID", pFeeDisbursementID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_MasterGLID index on the MasterGLID column (Non-Unique)
    ''' </summary>
    ''' <param name="pMasterGLID">Value for MasterGLID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].MasterGLID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_MasterGLID", "", False, False, False, "tblGLDetail", "MasterGLID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_MasterGLID index on the MasterGLID column")> _
    Public Overridable Function LoadByMasterGLID(ByVal pMasterGLID As Integer) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MasterGLID = @MasterGLID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@MasterGLID", pMasterGLID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_TransactionDetailID index on the TransactionDetailID column (Non-Unique)
    ''' </summary>
    ''' <param name="pTransactionDetailID">Value for TransactionDetailID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].TransactionDetailID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_TransactionDetailID", "", False, False, False, "tblGLDetail", "TransactionDetailID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_TransactionDetailID index on the TransactionDetailID column")> _
    Public Overridable Function LoadByTransactionDetailID(ByVal pTransactionDetailID As Integer) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionDetailID = @TransactionDetailID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@TransactionDetailID", pTransactionDetailID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblGLDetail_TransactionPaymentID index on the TransactionPaymentID column (Non-Unique)
    ''' </summary>
    ''' <param name="pTransactionPaymentID">Value for TransactionPaymentID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].TransactionPaymentID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("IX_tblGLDetail_TransactionPaymentID", "", False, False, False, "tblGLDetail", "TransactionPaymentID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblGLDetail_TransactionPaymentID index on the TransactionPaymentID column")> _
    Public Overridable Function LoadByTransactionPaymentID(ByVal pTransactionPaymentID As Integer) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionPaymentID = @TransactionPaymentID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@TransactionPaymentID", pTransactionPaymentID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function
    ''' <summary>
    ''' Load a collection based on the PK_tblGLDetail index on the GLDetailID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pGLDetailID">Value for GLDetailID to Match.</param>
    ''' <returns>Integer value indicating success.  > 0 on success.</returns>
    ''' <remarks>Calls the load method using this SQL statement
    ''' <para>SELECT [tblGLDetail].* WHERE ([tblGLDetail].GLDetailID = Param)</para>
    ''' </remarks>
    <IndexInfoItem("PK_tblGLDetail", "", True, True, True, "tblGLDetail", "GLDetailID")> _
    <Category("IndexBasedLoadBy"), Description("Load a collection based on the PK_tblGLDetail index on the GLDetailID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByGLDetailID(ByVal pGLDetailID As Integer) As Integer
        ' This is a primary key lookup, so at most one row loads, and an unknown ID loads
        ' none.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE GLDetailID = @GLDetailID"
        Dim cmdTemp As DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@GLDetailID", pGLDetailID))
        Dim iTemp As Integer = Load(cmdTemp)
        cmdTemp.Dispose()
        Return iTemp
    End Function

#End Region

#Region " GetBy Methods "

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_CaseBondID index on the CaseBondID column (Non-Unique)
    ''' </summary>
    ''' <param name="pCaseBondID">Value for CaseBondID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_CaseBondID index on the CaseBondID column")> _
    Public Overridable Function GetByCaseBondID(ByVal pCaseBondID As Integer) As cGLDetail
        ' GetBy methods search only the items already in this collection, never the database,
        ' by scanning them in order. On a non-unique column, the first match in collection
        ' order is returned and later matches are ignored. An empty collection or no match
        ' gives Nothing.
        Return Me.Where(Function(x) x.CaseBondID = pCaseBondID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_CaseFeeDisbursementID index on the CaseFeeDisbursementID column (Non-Unique)
    ''' </summary>
    ''' <param name="pCaseFeeDisbursementID">Value for CaseFeeDisbursementID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_CaseFeeDisbursementID index on the CaseFeeDisbursementID column")> _
    Public Overridable Function GetByCaseFeeDisbursementID(ByVal pCaseFeeDisbursementID As Integer) As cGLDetail
        Return Me.Where(Function(x) x.CaseFeeDisbursementID = pCaseFeeDisbursementID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_CaseFeeDisbursementID_GLDetailID_incl_All index on the CaseFeeDisbursementID,GLDetailID columns (Non-Unique)
    ''' </summary>
    ''' <param name="pCaseFeeDisbursementID">Value for CaseFeeDisbursementID to match.</param>
    ''' <param name="pGLDetailID">Value for GLDetailID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_CaseFeeDisbursementID_GLDetailID_incl_All index on the CaseFeeDisbursementID,GLDetailID columns")> _
    Public Overridable Function GetByCaseFeeDisbursementIDGLDetailID(ByVal pCaseFeeDisbursementID As Integer, ByVal pGLDetailID As Integer) As cGLDetail
        ' GLDetailID is unique, so the CaseFeeDisbursementID test can only turn a match into
        ' Nothing, when that item carries a different disbursement ID.
        Return Me.Where(Function(x) x.CaseFeeDisbursementID = pCaseFeeDisbursementID AndAlso x.GLDetailID = pGLDetailID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_CashierDate index on the CashierDate column (Non-Unique)
    ''' </summary>
    ''' <param name="pCashierDate">Value for CashierDate to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_CashierDate index on the CashierDate column")> _
    Public Overridable Function GetByCashierDate(ByVal pCashierDate As Date) As cGLDetail
        ' Date equality includes the time part. An item whose CashierDate differs from
        ' pCashierDate only in time is not found.
        Return Me.Where(Function(x) x.CashierDate = pCashierDate).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_CashierID index on the CashierID column (Non-Unique)
    ''' </summary>
    ''' <param name="pCashierID">Value for CashierID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_CashierID index on the CashierID column")> _
    Public Overridable Function GetByCashierID(ByVal pCashierID As Integer) As cGLDetail
        Return Me.Where(Function(x) x.CashierID = pCashierID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_FeeDisbursementID index on the FeeDisbursementID column (Non-Unique)
    ''' </summary>
    ''' <param name="pFeeDisbursementID">Value for FeeDisbursementID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_FeeDisbursementID index on the FeeDisbursementID column")> _
    Public Overridable Function GetByFeeDisbursementID(ByVal pFeeDisbursementID As Integer) As cGLDetail
        Return Me.Where(Function(x) x.FeeDisbursementID = pFeeDisbursementID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_MasterGLID index on the MasterGLID column (Non-Unique)
    ''' </summary>
    ''' <param name="pMasterGLID">Value for MasterGLID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_MasterGLID index on the MasterGLID column")> _
    Public Overridable Function GetByMasterGLID(ByVal pMasterGLID As Integer) As cGLDetail
        Return Me.Where(Function(x) x.MasterGLID = pMasterGLID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_TransactionDetailID index on the TransactionDetailID column (Non-Unique)
    ''' </summary>
    ''' <param name="pTransactionDetailID">Value for TransactionDetailID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_TransactionDetailID index on the TransactionDetailID column")> _
    Public Overridable Function GetByTransactionDetailID(ByVal pTransactionDetailID As Integer) As cGLDetail
        Return Me.Where(Function(x) x.TransactionDetailID = pTransactionDetailID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLDetail_TransactionPaymentID index on the TransactionPaymentID column (Non-Unique)
    ''' </summary>
    ''' <param name="pTransactionPaymentID">Value for TransactionPaymentID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblGLDetail_TransactionPaymentID index on the TransactionPaymentID column")> _
    Public Overridable Function GetByTransactionPaymentID(ByVal pTransactionPaymentID As Integer) As cGLDetail
        Return Me.Where(Function(x) x.TransactionPaymentID = pTransactionPaymentID).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblGLDetail index on the GLDetailID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pGLDetailID">Value for GLDetailID to match.</param>
    ''' <remarks>Will Return Nothing if no match is found</remarks>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the PK_tblGLDetail index on the GLDetailID column (PRIMARY KEY)")> _
    Public Overridable Function GetByGLDetailID(ByVal pGLDetailID As Integer) As cGLDetail
        ' Only loaded rows are searched. Call LoadByGLDetailID first to fetch a row from the
        ' database.
        Return Me.Where(Function(x) x.GLDetailID = pGLDetailID).FirstOrDefault()
    End Function

#End Region

#Region " Present Properties / Methods "

    ''' <summary>
    ''' Returns a Single cCaseFeeDisbursement Item from tblCaseFeeDisbursement (Links case fee disbursements to case fees and stores other fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Category("ForeignKeyParent"), Description("Returns a Single cCaseFeeDisbursement Item from tblCaseFeeDisbursement (Links case fee disbursements to case fees and stores other fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False), Bindable(False), ListBindable(False)> _
    <ForeignKeyTable("tblGLDetail", "CaseFeeDisbursementID", "tblGLDetail", "CaseFeeDisbursementID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCaseFeeDisbursement() As cCaseFeeDisbursement
        Get
            Return _FKP_CaseFeeDisbursement
        End Get
        Set(ByVal value As cCaseFeeDisbursement)
            ' The setter stores any reference, including Nothing, without checking it against
            ' the CaseFeeDisbursementID of the items. Keeping parent and items consistent is
            ' up to the caller.
            _FKP_CaseFeeDisbursement = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a Single cFeeDisbursement Item from tblFeeDisbursement (Stores fee type disbursement and fee calculation information, child of tblFee) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Category("ForeignKeyParent"), Description("Returns a Single cFeeDisbursement Item from tblFeeDisbursement (Stores fee type disbursement and fee calculation information, child of tblFee) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False), Bindable(False), ListBindable(False)> _
    <ForeignKeyTable("tblGLDetail", "FeeDisbursementID", "tblGLDetail", "FeeDisbursementID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentFeeDisbursement() As cFeeDisbursement
        Get
            Return _FKP_FeeDisbursement
        End Get
        Set(ByVal value As cFeeDisbursement)
            ' The setter performs no ID check against FeeDisbursementID; consistency is up to
            ' the caller.
            _FKP_FeeDisbursement = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a Single cTransactionDetail Item from tblTransactionDetail (Links case fees paid to Transactions.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Category("ForeignKeyParent"), Description("Returns a Single cTransactionDetail Item from tblTransactionDetail (Links case fees paid to Transactions.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False), Bindable(False), ListBindable(False)> _
    <ForeignKeyTable("tblGLDetail", "TransactionDetailID", "tblGLDetail", "TransactionDetailID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentTransactionDetail() As cTransactionDetail
        Get
            Return _FKP_TransactionDetail
        End Get
        Set(ByVal value As cTransactionDetail)
            ' The setter performs no ID check against TransactionDetailID; consistency is up
            ' to the caller.
            _FKP_TransactionDetail = value
        End Set
    End Property

#End Region

#Region " Dispose Logic "

    ''' <summary>
    ''' Base disposal runs first. Then the parent and global references are dropped, not
    ''' disposed; this class only holds them and never creates them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CaseFeeDisbursement = Nothing
        _FKP_FeeDisbursement = Nothing
        _FKP_TransactionDetail = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
