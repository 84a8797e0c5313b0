Imports System.Data.Common

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Collection of cTransaction objects for tblTransaction Table - Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.
''' </summary>
<Serializable(), ComponentModel.Description("Collection of cTransaction objects for tblTransaction Table - Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also."), _
 FENRIZATableInfo(gcTableName:="tblTransaction", ExcludeAudit:=False, ExcludeModify:=False, HasGlobalPointer:=True, _
                Description:="Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.", SingleClassName:="cTransaction", _
                    CollectionClassName:="cTransactions", IsAdminClass:=False, IsSettingsClass:=False)> _
Public MustInherit Class cBaseTransactions
	Inherits FENRIZABaseClassCollection(Of cTransaction)
    'Declare Collection 

	Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Parent payment plan reference, set only through ParentPaymentPlan. It stays Nothing unless a
    ''' caller assigns it, and Dispose clears it.
    ''' </summary>
    Protected _FKP_PaymentPlan As cPaymentPlan = Nothing


	''' <summary>
	''' Resolves the global settings object. A per-instance object wins, otherwise the shared
	''' CourtDataLayer.GlobalsShared is used, so this never returns the stored Nothing.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				' Read on every call rather than cached, so the caller sees whatever GlobalsShared
				' holds at that moment.
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

    ''' <summary>
    ''' pGlobal and pDB are kept only when they are set and differ from the shared instances.
    ''' Passing Nothing or the shared object leaves the instance tied to the shared defaults.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is not stored, so _GlobalClass stays Nothing and GlobalClass keeps
		' following GlobalsShared even if that shared reference is replaced later.
		If pGlobal Is Nothing = False AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then
			_GlobalClass = pGlobal
		End If
        ' _DB_ is assigned only for a non-shared, non-Nothing database. Otherwise it keeps
        ' whatever MyBase.New(pDB) left there.
        If pDB Is CourtDataLayer.DataBaseShared = False AndAlso pDB Is Nothing = False Then
            _DB_ = pDB
        End If
        ' Init runs after both fields are set, so anything it reads from _GlobalClass or _DB_
        ' already reflects the arguments.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments there is no own global, and GlobalClass always returns GlobalsShared.
    ''' </summary>
    Public Sub New()
		MyBase.New()
		Init()
	End Sub

#Region "IndexBasedLoadBys"

    ''' <summary>
    ''' Load a collection based on the IX_tblTransaction_AgentID index on the AgentID column
    ''' </summary>
    <IndexInfoItem("IX_tblTransaction_AgentID", "", False, False, False, "tblTransaction", "AgentID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblTransaction_AgentID index on the AgentID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAgentID(ByVal pAgentID As Integer) As Integer
        Dim lSQL As String
        Dim lCMD As DbCommand

        ' 12/09/2010 CTYPE Removed, parameter should be the same type as the field
        lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE AgentID = @AgentID"
        ' Only the column list and table name are concatenated, and both come from the class
        ' itself. The AgentID value travels as a parameter. WITH (NOLOCK) lets SQL Server return
        ' rows from transactions that have not committed yet.
        lCMD = _DB.GetCommand(lSQL)
        lCMD.Parameters.Add(_DB.Param("@AgentID", pAgentID))
        ' The return value is whatever Load returns for the filled command. The command is
        ' disposed only after Load has finished with it.
        LoadByAgentID = Me.Load(lCMD)
        lCMD.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblTransaction_CashierByUserID index on the CashierByUserID column
    ''' </summary>
    <IndexInfoItem("IX_tblTransaction_CashierByUserID", "", False, False, False, "tblTransaction", "CashierByUserID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblTransaction_CashierByUserID index on the CashierByUserID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCashierByUserID(ByVal pCashierByUserID As Integer) As Integer
        Dim lSQL As String
        Dim lCMD As DbCommand

        ' 12/09/2010 CTYPE Removed, parameter should be the same type as the field
        lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CashierByUserID = @CashierByUserID"
        ' Same pattern as LoadByAgentID, filtered on the cashier user. The result may hold many
        ' transactions.
        lCMD = _DB.GetCommand(lSQL)
        lCMD.Parameters.Add(_DB.Param("@CashierByUserID", pCashierByUserID))
        LoadByCashierByUserID = Me.Load(lCMD)
        lCMD.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblTransaction_PaymentPlanID_incl_All index on the PaymentPlanID column
    ''' </summary>
    <IndexInfoItem("IX_tblTransaction_PaymentPlanID_incl_All", "", False, False, False, "tblTransaction", "PaymentPlanID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblTransaction_PaymentPlanID_incl_All index on the PaymentPlanID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentPlanID(ByVal pPaymentPlanID As Integer) As Integer
        Dim lSQL As String
        Dim lCMD As DbCommand

        ' 12/09/2010 CTYPE Removed, parameter should be the same type as the field
        lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
        ' Same pattern, filtered on PaymentPlanID. A plan can have many transactions, and all of
        ' them are loaded.
        lCMD = _DB.GetCommand(lSQL)
        lCMD.Parameters.Add(_DB.Param("@PaymentPlanID", pPaymentPlanID))
        LoadByPaymentPlanID = Me.Load(lCMD)
        lCMD.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblTransaction_VoidByUserID index on the VoidByUserID column
    ''' </summary>
    <IndexInfoItem("IX_tblTransaction_VoidByUserID", "", False, False, False, "tblTransaction", "VoidByUserID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblTransaction_VoidByUserID index on the VoidByUserID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByVoidByUserID(ByVal pVoidByUserID As Integer) As Integer
        Dim lSQL As String
        Dim lCMD As DbCommand

        ' 12/09/2010 CTYPE Removed, parameter should be the same type as the field
        lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE VoidByUserID = @VoidByUserID"
        ' Same pattern, filtered on the voiding user.
        lCMD = _DB.GetCommand(lSQL)
        lCMD.Parameters.Add(_DB.Param("@VoidByUserID", pVoidByUserID))
        LoadByVoidByUserID = Me.Load(lCMD)
        lCMD.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the PK_tblTransaction index on the TransactionID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblTransaction", "", True, True, True, "tblTransaction", "TransactionID")> _
    <ComponentModel.Description("Load a collection based on the PK_tblTransaction index on the TransactionID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTransactionID(ByVal pTransactionID As Integer) As Integer
        Dim lSQL As String
        Dim lCMD As DbCommand

        ' 12/09/2010 CTYPE Removed, parameter should be the same type as the field
        lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
        ' TransactionID is the primary key, so this query matches at most one row. A missing ID
        ' loads nothing.
        lCMD = _DB.GetCommand(lSQL)
        lCMD.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))
        LoadByTransactionID = Me.Load(lCMD)
        lCMD.Dispose()
    End Function

#End Region

#Region "IndexBasedGetBys"
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblTransaction_AgentID index on the AgentID column
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblTransaction_AgentID index on the AgentID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAgentID(ByVal pAgentID As Integer) As cTransaction
        ' Localized Delegate to capture AgentID
        Dim predicate = (Function(x As cTransaction) x.AgentID = pAgentID)
         ' Pass our function as Argument to Where(..) clause defining the Capture Delegate Function() x.AgentID = pAgentID
        Return Me.Where(predicate).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblTransaction_CashierByUserID index on the CashierByUserID column
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblTransaction_CashierByUserID index on the CashierByUserID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCashierByUserID(ByVal pCashierByUserID As Integer) As cTransaction
        ' Localized Delegate to capture CashierByUserID
        Dim predicate = (Function(x As cTransaction) x.CashierByUserID = pCashierByUserID)
         ' Pass our function as Argument to Where(..) clause defining the Capture Delegate Function() x.CashierByUserID = pCashierByUserID
        Return Me.Where(predicate).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblTransaction_PaymentPlanID_incl_All index on the PaymentPlanID column
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblTransaction_PaymentPlanID_incl_All index on the PaymentPlanID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPaymentPlanID(ByVal pPaymentPlanID As Integer) As cTransaction
        ' Localized Delegate to capture PaymentPlanID
        Dim predicate = (Function(x As cTransaction) x.PaymentPlanID = pPaymentPlanID)
         ' Pass our function as Argument to Where(..) clause defining the Capture Delegate Function() x.PaymentPlanID = pPaymentPlanID
        Return Me.Where(predicate).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblTransaction_VoidByUserID index on the VoidByUserID column
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblTransaction_VoidByUserID index on the VoidByUserID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByVoidByUserID(ByVal pVoidByUserID As Integer) As cTransaction
        ' Localized Delegate to capture VoidByUserID
        Dim predicate = (Function(x As cTransaction) x.VoidByUserID = pVoidByUserID)
         ' Pass our function as Argument to Where(..) clause defining the Capture Delegate Function() x.VoidByUserID = pVoidByUserID
        Return Me.Where(predicate).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblTransaction index on the TransactionID column (PRIMARY KEY)
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblTransaction index on the TransactionID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTransactionID(ByVal pTransactionID As Integer) As cTransaction
        ' Localized Delegate to capture TransactionID
        Dim predicate = (Function(x As cTransaction) x.TransactionID = pTransactionID)
         ' Pass our function as Argument to Where(..) clause defining the Capture Delegate Function() x.TransactionID = pTransactionID
        Return Me.Where(predicate).FirstOrDefault
    End Function

#End Region

#Region "ForeignKeys"

	''' <summary>
	''' Returns a Single cPaymentPlan Item from tblPaymentPlan (Stores information about a payment plan.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
    <ComponentModel.Description("Returns a Single cPaymentPlan Item from tblPaymentPlan (Stores information about a payment plan.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable(gcParentTableName:="tblTransaction", gcParentColumnName:="PaymentPlanID", _
        gcChildTableName:="tblTransaction", gcChildColumnName:="PaymentPlanID", ParentLink:=True, CascadeSave:=True), _
    ComponentModel.Bindable(False), _
    ComponentModel.ListBindable(False), _
    ComponentModel.Browsable(False), _
    ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentPaymentPlan() As cPaymentPlan
		Get
			' Returns only what was assigned. Nothing is read from tblPaymentPlan here, so it is
			' Nothing unless the collection was loaded as a child.
			Return _FKP_PaymentPlan
		End Get
		Set(ByVal value As cPaymentPlan)
			' Stores the reference as given. Nothing is checked against the PaymentPlanID of the
			' loaded transactions.
			_FKP_PaymentPlan = Value
		End Set
	End Property

#End Region






#Region "CustomCode"
	''' <summary>
	''' The base class is disposed first, then the references are dropped. The payment plan and the
	''' global object are not disposed here, only released from this collection.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		_FKP_PaymentPlan = Nothing
		_GlobalClass = Nothing
	End Sub
#End Region

End Class
