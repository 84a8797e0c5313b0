Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Base collection of cCaseFee rows from tblCaseFee. Each LoadBy method fills the collection from
''' the database, and each GetBy method searches only the items already loaded.
''' </summary>
<FENRIZATableInfo("tblCaseFee", "Links fees to cases and stores other case fee calculation information.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFee", CollectionClassName:="cCaseFees", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseFee objects for tblCaseFee Table - Links fees to cases and stores other case fee calculation information.")> _
<Serializable()> _
Public MustInherit Class cBaseCaseFees
    Inherits FENRIZABaseClassCollection(Of cCaseFee)

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' An instance global is stored only when the caller passed one other than the shared
            ' global, so every other case falls through to GlobalsShared.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property

    Protected _FKP_Case As cCase = Nothing
    Protected _FKP_Fee As cFee = Nothing
    Protected _FKP_PartyFromDisplayPayeePartyID As cParty = Nothing
    Protected _FKP_PartyFromCheckPayeePartyID As cParty = Nothing
    Protected _FKP_PaymentPlan As cPaymentPlan = Nothing

    ''' <summary>
    ''' Uses an existing DB object and connection / transaction, does not clean up or commit / rollback
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is never stored here, so GlobalClass keeps following GlobalsShared
        ' rather than holding its own reference to it.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        'Do not create a connection, assign incoming object
        'But because of the custom caching behavior we must also call Init
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            ' Only a caller-supplied database other than the shared one is kept. Nothing or the
            ' shared object leaves the base class choice in place.
            _DB_ = pDB
        End If
        ' Init runs after the database and global are assigned, so it sees the caller's objects
        ' rather than the defaults.
        Init()
    End Sub

    '<summary>Uses a Shared DB object and connection (Does not pass in a connection)</summary>
    Public Sub New()
        ' This constructor leaves _GlobalClass as Nothing, so GlobalClass always returns
        ' GlobalsShared for collections built this way.
        MyBase.New()
        'please do not use global here, this is meant only for name caching
        Init()
    End Sub






    'LoadBy / WHERE Clause Methods

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFee_Assessed_CaseID index on the Assessed,CaseID columns
    ''' </summary>
    <IndexInfoItem("IX_tblCaseFee_Assessed_CaseID", "", False, False, False, "tblCaseFee", "Assessed,CaseID")> _
    <Description("Load a collection based on the IX_tblCaseFee_Assessed_CaseID index on the Assessed,CaseID columns")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAssessedCaseID(ByVal pAssessed As Boolean, ByVal pCaseID As Integer) As Integer
        ' WITH (NOLOCK) reads without shared locks, so rows from uncommitted transactions can be
        ' returned. The column list and table name come from the class, and only the filter values
        ' go in as parameters.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE Assessed = @Assessed AND CaseID = @CaseID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        ' A Boolean parameter matches the Assessed bit column, so True selects assessed fees and
        ' False selects unassessed ones.
        cmdToExecute.Parameters.Add(_DB.Param("@Assessed", pAssessed))
        cmdToExecute.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        ' The command must stay undisposed until Load has finished reading through it. The value
        ' returned is whatever Load reports.
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFee_CaseChargeID index on the CaseChargeID column
    ''' </summary>
    <IndexInfoItem("IX_tblCaseFee_CaseChargeID", "", False, False, False, "tblCaseFee", "CaseChargeID")> _
    <Description("Load a collection based on the IX_tblCaseFee_CaseChargeID index on the CaseChargeID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseChargeID(ByVal pCaseChargeID As Integer) As Integer
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFee_CaseID index on the CaseID column
    ''' </summary>
    <IndexInfoItem("IX_tblCaseFee_CaseID", "", False, False, False, "tblCaseFee", "CaseID")> _
    <Description("Load a collection based on the IX_tblCaseFee_CaseID index on the CaseID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
        ' CaseID is not unique, so one case can load many fee rows.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFee_FeeID index on the FeeID column
    ''' </summary>
    <IndexInfoItem("IX_tblCaseFee_FeeID", "", False, False, False, "tblCaseFee", "FeeID")> _
    <Description("Load a collection based on the IX_tblCaseFee_FeeID index on the FeeID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeID(ByVal pFeeID As Integer) As Integer
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE FeeID = @FeeID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@FeeID", pFeeID))
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFee_ParentCaseFeeID index on the ParentCaseFeeID column
    ''' </summary>
    <IndexInfoItem("IX_tblCaseFee_ParentCaseFeeID", "", False, False, False, "tblCaseFee", "ParentCaseFeeID")> _
    <Description("Load a collection based on the IX_tblCaseFee_ParentCaseFeeID index on the ParentCaseFeeID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByParentCaseFeeID(ByVal pParentCaseFeeID As Integer) As Integer
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ParentCaseFeeID = @ParentCaseFeeID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@ParentCaseFeeID", pParentCaseFeeID))
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFee_PaymentPlanID_incl_All index on the PaymentPlanID column
    ''' </summary>
    <IndexInfoItem("IX_tblCaseFee_PaymentPlanID_incl_All", "", False, False, False, "tblCaseFee", "PaymentPlanID")> _
    <Description("Load a collection based on the IX_tblCaseFee_PaymentPlanID_incl_All index on the PaymentPlanID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentPlanID(ByVal pPaymentPlanID As Integer) As Integer
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@PaymentPlanID", pPaymentPlanID))
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseFee_Web_CaseFees index on the CaseID,Assessed,CaseFeeID,FeeID,CaseChargeID columns
    ''' </summary>
    <IndexInfoItem("IX_tblCaseFee_Web_CaseFees", "", False, False, False, "tblCaseFee", "CaseID,Assessed,CaseFeeID,FeeID,CaseChargeID")> _
    <Description("Load a collection based on the IX_tblCaseFee_Web_CaseFees index on the CaseID,Assessed,CaseFeeID,FeeID,CaseChargeID columns")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseIDAssessedCaseFeeIDFeeIDCaseChargeID(ByVal pCaseID As Integer, ByVal pAssessed As Boolean, ByVal pCaseFeeID As Integer, ByVal pFeeID As Integer, ByVal pCaseChargeID As Integer) As Integer
        ' CaseFeeID is the primary key, so at most one row can match. The other four conditions
        ' only drop that row when any of them differs.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID AND Assessed = @Assessed AND CaseFeeID = @CaseFeeID AND FeeID = @FeeID AND CaseChargeID = @CaseChargeID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        cmdToExecute.Parameters.Add(_DB.Param("@Assessed", pAssessed))
        cmdToExecute.Parameters.Add(_DB.Param("@CaseFeeID", pCaseFeeID))
        cmdToExecute.Parameters.Add(_DB.Param("@FeeID", pFeeID))
        cmdToExecute.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function

    ''' <summary>
    ''' Load a collection based on the PK_tblCaseFee index on the CaseFeeID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblCaseFee", "", True, True, True, "tblCaseFee", "CaseFeeID")> _
    <Description("Load a collection based on the PK_tblCaseFee index on the CaseFeeID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseFeeID(ByVal pCaseFeeID As Integer) As Integer
        ' Primary key lookup: the collection receives zero or one row.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"
        Dim cmdToExecute As Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@CaseFeeID", pCaseFeeID))
        Dim iReturn As Integer = Load(cmdToExecute)
        cmdToExecute.Dispose()
        Return iReturn
    End Function



    'Remember that you are working with a collection when you call GetBy...() methods.
    'The best way to handle single objects is to create your object first.  Example: cCaseFee, then find it in the collection and set your reference.
    'Check for null before using!

    <Description("Get an object in this collection based on the IX_tblCaseFee_Assessed_CaseID index on the Assessed,CaseID columns")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAssessedCaseID(ByVal pAssessed As Boolean, ByVal pCaseID As Integer) As cCaseFee
        ' This searches the loaded items in collection order without touching the database. It
        ' returns the first match or Nothing, and any later matches are ignored.
        Return (From item As cCaseFee In Me Where item.Assessed = pAssessed AndAlso item.CaseID = pCaseID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFee_CaseChargeID index on the CaseChargeID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseChargeID(ByVal pCaseChargeID As Integer) As cCaseFee
        ' More than one loaded fee can share a CaseChargeID, and only the first in collection
        ' order is returned.
        Return (From item As cCaseFee In Me Where item.CaseChargeID = pCaseChargeID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFee_CaseID index on the CaseID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cCaseFee
        ' One case usually has several fees, so this gives just the first loaded one for that
        ' case.
        Return (From item As cCaseFee In Me Where item.CaseID = pCaseID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFee_FeeID index on the FeeID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeID(ByVal pFeeID As Integer) As cCaseFee
        ' FeeID is a fee type, and many case fees can share it. Only the first loaded match comes
        ' back.
        Return (From item As cCaseFee In Me Where item.FeeID = pFeeID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFee_ParentCaseFeeID index on the ParentCaseFeeID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByParentCaseFeeID(ByVal pParentCaseFeeID As Integer) As cCaseFee
        ' This returns one child of the given parent fee. Use LoadByParentCaseFeeID and iterate to
        ' see all of them.
        Return (From item As cCaseFee In Me Where item.ParentCaseFeeID = pParentCaseFeeID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFee_PaymentPlanID_incl_All index on the PaymentPlanID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPaymentPlanID(ByVal pPaymentPlanID As Integer) As cCaseFee
        ' Every fee on a payment plan shares its PaymentPlanID, so this returns only the first of
        ' them.
        Return (From item As cCaseFee In Me Where item.PaymentPlanID = pPaymentPlanID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCaseFee_Web_CaseFees index on the CaseID,Assessed,CaseFeeID,FeeID,CaseChargeID columns")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseIDAssessedCaseFeeIDFeeIDCaseChargeID(ByVal pCaseID As Integer, ByVal pAssessed As Boolean, ByVal pCaseFeeID As Integer, ByVal pFeeID As Integer, ByVal pCaseChargeID As Integer) As cCaseFee
        ' All five values must match on the same item. Because CaseFeeID is unique, this finds at
        ' most the item GetByCaseFeeID would find.
        Return (From item As cCaseFee In Me Where item.CaseID = pCaseID AndAlso item.Assessed = pAssessed AndAlso item.CaseFeeID = pCaseFeeID AndAlso item.FeeID = pFeeID AndAlso item.CaseChargeID = pCaseChargeID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the PK_tblCaseFee index on the CaseFeeID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseFeeID(ByVal pCaseFeeID As Integer) As cCaseFee
        ' Nothing means the row was not loaded into this collection, not that it is missing from
        ' the table.
        Return (From item As cCaseFee In Me Where item.CaseFeeID = pCaseFeeID).FirstOrDefault
    End Function


    ''' <summary>
    ''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.)
    ''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblCaseFee", "CaseID", "tblCaseFee", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCase As cCase
        Get
            ' This is a plain field. Loading rows never sets it, so it stays Nothing until a
            ' caller assigns it.
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.)
    ''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblCaseFee", "FeeID", "tblCaseFee", "FeeID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentFee As cFee
        Get
            ' Set only by assignment, never by the LoadBy methods.
            Return _FKP_Fee
        End Get
        Set(ByVal value As cFee)
            _FKP_Fee = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.)
    ''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblCaseFee", "DisplayPayeePartyID", "tblCaseFee", "PartyID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentPartyFromDisplayPayeePartyID As cParty
        Get
            ' This display payee and the check payee below are separate fields. Assigning one
            ' never changes the other.
            Return _FKP_PartyFromDisplayPayeePartyID
        End Get
        Set(ByVal value As cParty)
            _FKP_PartyFromDisplayPayeePartyID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.)
    ''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblCaseFee", "CheckPayeePartyID", "tblCaseFee", "PartyID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentPartyFromCheckPayeePartyID As cParty
        Get
            Return _FKP_PartyFromCheckPayeePartyID
        End Get
        Set(ByVal value As cParty)
            _FKP_PartyFromCheckPayeePartyID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cPaymentPlan Item from tblPaymentPlan (Stores information about a payment plan.)
    ''' based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <Description("Returns a Single cPaymentPlan Item from tblPaymentPlan (Stores information about a payment plan.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <Browsable(False)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Category("ForeignKeyParent")> _
    <ForeignKeyTable("tblCaseFee", "PaymentPlanID", "tblCaseFee", "PaymentPlanID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentPaymentPlan As cPaymentPlan
        Get
            ' This is not derived from the items' PaymentPlanID values. It is whatever was last
            ' assigned.
            Return _FKP_PaymentPlan
        End Get
        Set(ByVal value As cPaymentPlan)
            _FKP_PaymentPlan = value
        End Set
    End Property


    ''' <summary>
    ''' The base collection is disposed first, then the parent references and the instance global
    ''' are released. After this, GlobalClass returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _FKP_Fee = Nothing
        _FKP_PartyFromDisplayPayeePartyID = Nothing
        _FKP_PartyFromCheckPayeePartyID = Nothing
        _FKP_PaymentPlan = Nothing
        _GlobalClass = Nothing
    End Sub


End Class
