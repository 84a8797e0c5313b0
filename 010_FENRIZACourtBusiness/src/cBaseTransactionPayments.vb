Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
''' Collection of cTransactionPayment objects for tblTransactionPayment Table - Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblTransactionPayment", "Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)", FENRIZATableInfo.eClassType.TableClass, FENRIZATableInfo.eCollectionOrItem.IsCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransactionPayment", CollectionClassName:="cTransactionPayments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cTransactionPayment objects for tblTransactionPayment Table - Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)")>
Public MustInherit Class cBaseTransactionPayments
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cTransactionPayment)
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_Closeout As cCloseout = Nothing
    Protected _FKP_Transaction As cTransaction = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A collection built without its own global, or given the shared one, falls back to
            ' GlobalsShared, so this property never returns Nothing unless GlobalsShared itself is
            ' Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a caller-specific global is stored, so _GlobalClass stays Nothing for the shared
        ' instance and GlobalClass keeps following GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is only overridden for a non-shared, non-null database; a null or shared pDB leaves
        ' whatever MyBase.New(pDB) set up.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last so it sees the global and database chosen above.
        Init()
    End Sub
    Public Sub New()
        MyBase.New()
        ' With no arguments, _GlobalClass stays Nothing, so GlobalClass resolves to GlobalsShared.
        Init()
    End Sub
    '/// TableInfo: tblTransactionPayment
    '/// 	Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)
    '/// Collection of cTransactionPayment objects for tblTransactionPayment Table - Links payments made to Transactions, GMasterGLS, and Bonds (If Applicable)

    ' Loading By Indexes

    ''' <summary>Load a collection based on the IX_tblTransactionPayment_CaseBondID index on the CaseBondID column</summary>
    <IndexInfoItem("IX_tblTransactionPayment_CaseBondID", , False, False, False, "tblTransactionPayment", "CaseBondID")>
    <Description("Load a collection based on the IX_tblTransactionPayment_CaseBondID index on the CaseBondID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCaseBondID(pCaseBondID As Int32) As Int32
        ' The column list and table name come from the class, and the search value is passed as a
        ' parameter. The WITH (NOLOCK) hint lets SQL Server return rows from transactions that
        ' have not committed yet, so the loaded payments may include uncommitted data.
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseBondID = @CaseBondID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@CaseBondID", pCaseBondID))
        ' The count returned here is the value Load reports for this command, and it is passed
        ' straight back to the caller.
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function

    ''' <summary>Load a collection based on the IX_tblTransactionPayment_CashierByUserID index on the CashierByUserID column</summary>
    <IndexInfoItem("IX_tblTransactionPayment_CashierByUserID", , False, False, False, "tblTransactionPayment", "CashierByUserID")>
    <Description("Load a collection based on the IX_tblTransactionPayment_CashierByUserID index on the CashierByUserID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCashierByUserID(pCashierByUserID As Int32) As Int32
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CashierByUserID = @CashierByUserID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@CashierByUserID", pCashierByUserID))
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function

    ''' <summary>Load a collection based on the IX_tblTransactionPayment_CashierDate index on the CashierDate column</summary>
    <IndexInfoItem("IX_tblTransactionPayment_CashierDate", , False, False, False, "tblTransactionPayment", "CashierDate")>
    <Description("Load a collection based on the IX_tblTransactionPayment_CashierDate index on the CashierDate column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCashierDate(pCashierDate As DateTime) As Int32
        ' This is an exact DateTime match, so only rows whose CashierDate equals pCashierDate to
        ' the stored precision are loaded. A date passed at midnight does not match a payment
        ' stored at 10:15 the same day.
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CashierDate = @CashierDate"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@CashierDate", pCashierDate))
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function

    ''' <summary>Load a collection based on the IX_tblTransactionPayment_CloseoutID index on the CloseoutID column</summary>
    <IndexInfoItem("IX_tblTransactionPayment_CloseoutID", , False, False, False, "tblTransactionPayment", "CloseoutID")>
    <Description("Load a collection based on the IX_tblTransactionPayment_CloseoutID index on the CloseoutID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCloseoutID(pCloseoutID As Int32) As Int32
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CloseoutID = @CloseoutID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@CloseoutID", pCloseoutID))
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function

    ''' <summary>Load a collection based on the IX_tblTransactionPayment_PaymentTypeID index on the PaymentTypeID column</summary>
    <IndexInfoItem("IX_tblTransactionPayment_PaymentTypeID", , False, False, False, "tblTransactionPayment", "PaymentTypeID")>
    <Description("Load a collection based on the IX_tblTransactionPayment_PaymentTypeID index on the PaymentTypeID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByPaymentTypeID(pPaymentTypeID As Int32) As Int32
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PaymentTypeID = @PaymentTypeID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@PaymentTypeID", pPaymentTypeID))
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function

    ''' <summary>Load a collection based on the IX_tblTransactionPayment_RestitutionID index on the RestitutionID column</summary>
    <IndexInfoItem("IX_tblTransactionPayment_RestitutionID", , False, False, False, "tblTransactionPayment", "RestitutionID")>
    <Description("Load a collection based on the IX_tblTransactionPayment_RestitutionID index on the RestitutionID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByRestitutionID(pRestitutionID As Int32) As Int32
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE RestitutionID = @RestitutionID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@RestitutionID", pRestitutionID))
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function

    ''' <summary>Load a collection based on the IX_tblTransactionPayment_TransactionID index on the TransactionID column</summary>
    <IndexInfoItem("IX_tblTransactionPayment_TransactionID", , False, False, False, "tblTransactionPayment", "TransactionID")>
    <Description("Load a collection based on the IX_tblTransactionPayment_TransactionID index on the TransactionID column")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByTransactionID(pTransactionID As Int32) As Int32
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function

    ''' <summary>Load a collection based on the PK_tblTransactionPayment index on the TransactionPaymentID column (PRIMARY KEY)</summary>
    <IndexInfoItem("PK_tblTransactionPayment", , True, True, True, "tblTransactionPayment", "TransactionPaymentID")>
    <Description("Load a collection based on the PK_tblTransactionPayment index on the TransactionPaymentID column (PRIMARY KEY)")>
    <Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByTransactionPaymentID(pTransactionPaymentID As Int32) As Int32
        ' TransactionPaymentID is the primary key, so at most one row can match.
        Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE TransactionPaymentID = @TransactionPaymentID"
        Dim oCmd As System.Data.Common.DbCommand = _DB.GetCommand(Sql)
        oCmd.Parameters.Add(_DB.Param("@TransactionPaymentID", pTransactionPaymentID))
        Dim count As Int32 = Load(oCmd)
        oCmd.Dispose()
        Return count
    End Function


    ' Getting By Indexes

    ''' <summary>Get an object in this collection based on the IX_tblTransactionPayment_CaseBondID index on the CaseBondID column</summary>
    <Description("Get an object in this collection based on the IX_tblTransactionPayment_CaseBondID index on the CaseBondID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByCaseBondID(pCaseBondID As Int32) As cTransactionPayment
        ' This searches only the items already in this collection and never queries the database.
        ' FirstOrDefault returns Nothing when no item matches. When several items match, it
        ' returns the first one in collection order, which is common for a non-unique column like
        ' CaseBondID.
        Return Me.Where(Function(x) x.CaseBondID = pCaseBondID).FirstOrDefault()
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblTransactionPayment_CashierByUserID index on the CashierByUserID column</summary>
    <Description("Get an object in this collection based on the IX_tblTransactionPayment_CashierByUserID index on the CashierByUserID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByCashierByUserID(pCashierByUserID As Int32) As cTransactionPayment
        Return Me.Where(Function(x) x.CashierByUserID = pCashierByUserID).FirstOrDefault()
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblTransactionPayment_CashierDate index on the CashierDate column</summary>
    <Description("Get an object in this collection based on the IX_tblTransactionPayment_CashierDate index on the CashierDate column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByCashierDate(pCashierDate As DateTime) As cTransactionPayment
        ' The comparison is exact, so the time part must match as well. A payment at 10:15 is not
        ' found by a value for the same day at 00:00.
        Return Me.Where(Function(x) x.CashierDate = pCashierDate).FirstOrDefault()
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblTransactionPayment_CloseoutID index on the CloseoutID column</summary>
    <Description("Get an object in this collection based on the IX_tblTransactionPayment_CloseoutID index on the CloseoutID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByCloseoutID(pCloseoutID As Int32) As cTransactionPayment
        ' Many payments can share a CloseoutID, so only the first loaded match comes back. Use
        ' LoadByCloseoutID and then the collection itself when all of them are needed.
        Return Me.Where(Function(x) x.CloseoutID = pCloseoutID).FirstOrDefault()
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblTransactionPayment_PaymentTypeID index on the PaymentTypeID column</summary>
    <Description("Get an object in this collection based on the IX_tblTransactionPayment_PaymentTypeID index on the PaymentTypeID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByPaymentTypeID(pPaymentTypeID As Int32) As cTransactionPayment
        Return Me.Where(Function(x) x.PaymentTypeID = pPaymentTypeID).FirstOrDefault()
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblTransactionPayment_RestitutionID index on the RestitutionID column</summary>
    <Description("Get an object in this collection based on the IX_tblTransactionPayment_RestitutionID index on the RestitutionID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByRestitutionID(pRestitutionID As Int32) As cTransactionPayment
        Return Me.Where(Function(x) x.RestitutionID = pRestitutionID).FirstOrDefault()
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblTransactionPayment_TransactionID index on the TransactionID column</summary>
    <Description("Get an object in this collection based on the IX_tblTransactionPayment_TransactionID index on the TransactionID column")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByTransactionID(pTransactionID As Int32) As cTransactionPayment
        ' A transaction can have several payments, so this gives the first loaded one, not every
        ' payment for the transaction.
        Return Me.Where(Function(x) x.TransactionID = pTransactionID).FirstOrDefault()
    End Function

    ''' <summary>Get an object in this collection based on the PK_tblTransactionPayment index on the TransactionPaymentID column (PRIMARY KEY)</summary>
    <Description("Get an object in this collection based on the PK_tblTransactionPayment index on the TransactionPaymentID column (PRIMARY KEY)")>
    <Category("IndexBasedGetBy")>
    Public Overridable Function GetByTransactionPaymentID(pTransactionPaymentID As Int32) As cTransactionPayment
        ' Returns Nothing when the payment has not been loaded into this collection, even if the
        ' row exists in the database.
        Return Me.Where(Function(x) x.TransactionPaymentID = pTransactionPaymentID).FirstOrDefault()
    End Function


    ' Foreign Key Parents (Child has functions to get the Parent, and these are functions to get the Child from the Parent.)

    ''' <summary>
    ''' Returns a Single cCloseout Item from tblCloseout (Contains Information about daily Closeouts for a cashier) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <ForeignKeyTable("tblTransactionPayment", "CloseoutID", "tblTransactionPayment", "CloseoutID", ParentLink:=True, CascadeSave:=True)>
    <Description("Returns a Single cCloseout Item from tblCloseout (Contains Information about daily Closeouts for a cashier) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <Category("ForeignKeyParent")>
    <Bindable(False)> <ListBindable(False)> <Browsable(False)>
    Public Overridable Property ParentCloseout() As cCloseout
        Get
            ' This only returns what was assigned through the setter. Nothing in this class loads
            ' the closeout, so it stays Nothing unless a caller sets it.
            Return _FKP_Closeout
        End Get
        Set(value As cCloseout)
            _FKP_Closeout = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cTransaction Item from tblTransaction (Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <ForeignKeyTable("tblTransactionPayment", "TransactionID", "tblTransactionPayment", "TransactionID", ParentLink:=True, CascadeSave:=True)>
    <Description("Returns a Single cTransaction Item from tblTransaction (Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <Category("ForeignKeyParent")>
    <Bindable(False)> <ListBindable(False)> <Browsable(False)>
    Public Overridable Property ParentTransaction() As cTransaction
        Get
            ' This is set only by a caller and is Nothing otherwise. Loading by TransactionID does
            ' not fill it in.
            Return _FKP_Transaction
        End Get
        Set(value As cTransaction)
            _FKP_Transaction = value
        End Set
    End Property

    ' FKParent Destruction
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs before the references are cleared, so it still sees the parents
        ' and global while it runs.
        MyBase.Dispose(disposing)
        ' Clearing the parent references means a disposed collection no longer keeps its closeout
        ' and transaction reachable through this object.
        _FKP_Closeout = Nothing
        _FKP_Transaction = Nothing
        ' After disposal, GlobalClass falls back to GlobalsShared because _GlobalClass is Nothing.
        Me._GlobalClass = Nothing
    End Sub

End Class
