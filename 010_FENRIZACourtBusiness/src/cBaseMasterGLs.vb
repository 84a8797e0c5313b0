Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Abstract base for the tblMasterGL collection. Each row joins one master account to one
''' master fund. cMasterGLs is the concrete collection and cMasterGL the item type.
''' </summary>
<System.Serializable(), _
FENRIZATableInfo( _
    "tblMasterGL", _
    "Master General Ledger Links the Master Account to the Master Fund Table, the GL number is the combination of the two.", _
    FENRIZATableInfo.eClassType.Base, _
    FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cMasterGL", CollectionClassName:="cMasterGLs", _
    HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cMasterGL objects for tblMasterGL Table - Master General Ledger Links the Master Account to the Master Fund Table, the GL number is the combination of the two.")> _
Public MustInherit Class cBaseMasterGLs
    Inherits FENRIZABaseClassCollection(Of cMasterGL)

#Region " Class Constructor "


    Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing
    Protected _FKP_MasterAccount As cMasterAccount = Nothing
    Protected _FKP_MasterFund As cMasterFund = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Never returns this collection's own Nothing. Without a stored global, the shared
            ' one answers.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property


    ''' <summary>
    ''' Collection of Master General Ledgers
    ''' </summary>
    ''' <param name="pGlobal">Parent Linked Object</param>
    ''' <remarks>Master General Ledger Links the Master Account to the Master Fund Table, the GL number is the combination of the two.</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a caller-specific global is stored. A Nothing or shared global leaves
        ' _GlobalClass empty, so GlobalClass keeps following CourtDataLayer.GlobalsShared
        ' instead of holding its own copy of the reference.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only for a database other than the shared one. Passing Nothing or
        ' CourtDataLayer.DataBaseShared leaves it untouched.
        If Not Object.ReferenceEquals(pDB, CourtDataLayer.DataBaseShared) AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub
    ''' <summary>
    ''' Collection of Master General Ledgers
    ''' </summary>
    ''' <remarks>Master General Ledger Links the Master Account to the Master Fund Table, the GL number is the combination of the two.</remarks>
    Public Sub New()
        ' With no global or database given, _GlobalClass stays Nothing and GlobalClass
        ' resolves to the shared global.
        Call Init()
    End Sub

#End Region

#Region " Database Load Functions "

    ''' <summary>
    ''' Load a collection based on the IX_tblGLMaster_AccountMasterID index on the MasterAccountID column
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the IX_tblGLMaster_AccountMasterID index on the MasterAccountID column"), _
     System.ComponentModel.Category("IndexBasedLoadBy"), _
     IndexInfoItem("IX_tblGLMaster_AccountMasterID", "", False, False, False, "tblMasterGL", "MasterAccountID")> _
    Public Overridable Function LoadByMasterAccountID(ByVal pMasterAccountID As Integer) As Integer
        ' NOLOCK reads without taking shared locks, so rows written by uncommitted
        ' transactions can appear. The account id goes in as a parameter. Only the field list
        ' and table name are concatenated.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MasterAccountID = @MasterAccountID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@MasterAccountID", pMasterAccountID))
        Dim iResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return iResult
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblGLMaster_FundMasterID index on the MasterFundID column
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the IX_tblGLMaster_FundMasterID index on the MasterFundID column"), _
     System.ComponentModel.Category("IndexBasedLoadBy"), _
     IndexInfoItem("IX_tblGLMaster_FundMasterID", "", False, False, False, "tblMasterGL", "MasterFundID")> _
    Public Overridable Function LoadByMasterFundID(ByVal pMasterFundID As Integer) As Integer
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MasterFundID = @MasterFundID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@MasterFundID", pMasterFundID))
        Dim iResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return iResult
    End Function

    ''' <summary>
    ''' Load a collection based on the PK_tblMasterGL index on the MasterGLID column (PRIMARY KEY)
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the PK_tblMasterGL index on the MasterGLID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedLoadBy"), _
     IndexInfoItem("PK_tblMasterGL", "", True, True, True, "tblMasterGL", "MasterGLID")> _
    Public Overridable Function LoadByMasterGLID(ByVal pMasterGLID As Integer) As Integer
        ' Being a primary key lookup, this loads zero or one row.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MasterGLID = @MasterGLID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@MasterGLID", pMasterGLID))
        Dim iResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return iResult
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_CourtID_1 index on the CourtID column
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), _
     System.ComponentModel.Category("IndexBasedLoadBy"), _
     IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblMasterGL", "CourtID")> _
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
        ' One court's rows span all its accounts and funds. Use the GetBy functions afterwards
        ' to pick single links.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        Dim iResult As Integer = Me.Load(cmd)
        cmd.Dispose()
        Return iResult
    End Function

#End Region

#Region " Index Load Row Get Functions "

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLMaster_AccountMasterID index on the MasterAccountID column
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblGLMaster_AccountMasterID index on the MasterAccountID column"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByMasterAccountID(ByVal pMasterAccountID As Integer) As cMasterGL
        ' An account can link to several funds, so a collection loaded by court or fund may
        ' hold many rows with this account. Only the first in collection order comes back, or
        ' Nothing when none match.
        Return Me.Where(Function(x) x.MasterAccountID = pMasterAccountID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblGLMaster_FundMasterID index on the MasterFundID column
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblGLMaster_FundMasterID index on the MasterFundID column"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByMasterFundID(ByVal pMasterFundID As Integer) As cMasterGL
        ' A fund can link to several accounts. Only the first matching row in collection order
        ' is returned, or Nothing.
        Return Me.Where(Function(x) x.MasterFundID = pMasterFundID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblMasterGL index on the MasterGLID column (PRIMARY KEY)
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblMasterGL index on the MasterGLID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByMasterGLID(ByVal pMasterGLID As Integer) As cMasterGL
        ' MasterGLID is the primary key, so rows from the database give at most one match.
        ' Returns Nothing when that id is not loaded.
        Return Me.Where(Function(x) x.MasterGLID = pMasterGLID).FirstOrDefault
    End Function

#End Region

#Region " Master File Parent Table Relationship Objects "


    ''' <summary>
    ''' Returns a Single cMasterAccount Item from tblMasterAccount (Master Account Table for Accounting, Links to the Fund table via the MasterGL table) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cMasterAccount Item from tblMasterAccount (Master Account Table for Accounting, Links to the Fund table via the MasterGL table) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblMasterGL", "MasterAccountID", "tblMasterGL", "MasterAccountID", ParentLink:=True, CascadeSave:=True), _
     System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentMasterAccount() As cMasterAccount
        Get
            ' Stays Nothing unless a parent account assigns itself when loading this
            ' collection as its child.
            Return _FKP_MasterAccount
        End Get
        Set(ByVal value As cMasterAccount)
            _FKP_MasterAccount = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cMasterFund Item from tblMasterFund (Fund Account Numbers, linked to account via the MasterGL table) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cMasterFund Item from tblMasterFund (Fund Account Numbers, linked to account via the MasterGL table) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblMasterGL", "MasterFundID", "tblMasterGL", "MasterFundID", ParentLink:=True, CascadeSave:=True), _
     System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentMasterFund() As cMasterFund
        Get
            ' Stays Nothing unless a parent fund assigns itself when loading this collection
            ' as its child.
            Return _FKP_MasterFund
        End Get
        Set(ByVal value As cMasterFund)
            _FKP_MasterFund = value
        End Set
    End Property

#End Region

#Region " Dispose "


    ''' <summary>
    ''' The base cleanup runs first while the parent and global references are still set. They
    ''' are cleared afterwards so a disposed collection no longer keeps them reachable.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_MasterAccount = Nothing
        _FKP_MasterFund = Nothing
        _GlobalClass = Nothing
    End Sub


#End Region

End Class
