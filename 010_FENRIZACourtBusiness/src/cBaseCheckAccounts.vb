' Holds and loads cCheckAccount rows from tblCheckAccount, and is meant to be subclassed. The
' constructor keeps its own database and global context only when they differ from the shared
' instances, then calls Init. Each LoadBy function builds a parameterized SELECT for one indexed
' column and returns whatever Load returns. Each GetBy function searches only the items already
' loaded, without touching the database. ParentBank holds a parent link that Dispose clears along
' with the global reference.
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
''' The attribute ties the collection to tblCheckAccount and names cCheckAccount as its item class;
''' nothing in this class reads these flags itself.
''' </summary>
<Serializable(), FENRIZATableInfo("tblCheckAccount", "Contains Check Account information for the source of the checks", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cCheckAccount", CollectionClassName:="cCheckAccounts", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False, ExcludeModify:=False, ExcludeAudit:=False), Description("Collection of cCheckAccount objects for tblCheckAccount Table - Contains Check Account information for the source of the checks")> _
Public MustInherit Class cBaseCheckAccounts
    Inherits FENRIZABaseClassCollection(Of cCheckAccount)

    ''' <summary>
    ''' Stays Nothing when the caller passes Nothing or GlobalsShared itself, so GlobalClass falls
    ''' back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Resolved on every read, so a context set later by a subclass takes effect at once, and a
    ''' Nothing field always yields GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
    ''' <summary>
    ''' The base constructor receives pDB first, _DB_ is then set again only for a non-null database
    ''' other than DataBaseShared, and Init runs last so it sees both fields already assigned.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        Init()
    End Sub

    ''' <summary>
    ''' Sets no database or global context here, so GlobalClass returns GlobalsShared until a
    ''' subclass sets _GlobalClass.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    <IndexInfoItem("IX_tblCheckAccount_BankID", "", False, False, False, "tblCheckAccount", "BankID"), Description("Load a collection based on the IX_tblCheckAccount_BankID index on the BankID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBankID(ByVal pBankID As Integer) As Integer
        ' The column list and table name come from the base class, and WITH (NOLOCK) is the SQL
        ' Server hint that reads without taking shared locks. The ID travels as the @BankID
        ' parameter, so the SQL text never contains the value.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BankID = @BankID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

        cmd.Parameters.Add(_DB.Param("@BankID", pBankID))
        ' Assigning to the function name sets the return value, and the command is disposed only
        ' after Load has consumed it.
        LoadByBankID = Load(cmd)
        cmd.Dispose()
    End Function

    <IndexInfoItem("IX_tblCheckAccount_FeeID", "", False, False, False, "tblCheckAccount", "FeeID"), Description("Load a collection based on the IX_tblCheckAccount_FeeID index on the FeeID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeID(ByVal pFeeID As Integer) As Integer
        ' Same pattern as LoadByBankID, filtered on FeeID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE FeeID = @FeeID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

        cmd.Parameters.Add(_DB.Param("@FeeID", pFeeID))
        LoadByFeeID = Load(cmd)
        cmd.Dispose()
    End Function

    <IndexInfoItem("IX_tblCheckAccount_MasterGLID", "", False, False, False, "tblCheckAccount", "MasterGLID"), Description("Load a collection based on the IX_tblCheckAccount_MasterGLID index on the MasterGLID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByMasterGLID(ByVal pMasterGLID As Integer) As Integer
        ' Same pattern as LoadByBankID, filtered on MasterGLID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MasterGLID = @MasterGLID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

        cmd.Parameters.Add(_DB.Param("@MasterGLID", pMasterGLID))
        LoadByMasterGLID = Load(cmd)
        cmd.Dispose()
    End Function

    <IndexInfoItem("IX_tblCheckAccount_ReportID", "", False, False, False, "tblCheckAccount", "ReportID"), Description("Load a collection based on the IX_tblCheckAccount_ReportID index on the ReportID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByReportID(ByVal pReportID As Integer) As Integer
        ' Same pattern as LoadByBankID, filtered on ReportID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ReportID = @ReportID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

        cmd.Parameters.Add(_DB.Param("@ReportID", pReportID))
        LoadByReportID = Load(cmd)
        cmd.Dispose()
    End Function

    <IndexInfoItem("IX_tblCheckAccount_SequenceID", "", False, False, False, "tblCheckAccount", "SequenceID"), Description("Load a collection based on the IX_tblCheckAccount_SequenceID index on the SequenceID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySequenceID(ByVal pSequenceID As Integer) As Integer
        ' Same pattern as LoadByBankID, filtered on SequenceID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SequenceID = @SequenceID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

        cmd.Parameters.Add(_DB.Param("@SequenceID", pSequenceID))
        LoadBySequenceID = Load(cmd)
        cmd.Dispose()
    End Function

    <IndexInfoItem("PK_tblCheckAccount", "", True, True, True, "tblCheckAccount", "CheckAccountID"), Description("Load a collection based on the PK_tblCheckAccount index on the CheckAccountID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCheckAccountID(ByVal pCheckAccountID As Integer) As Integer
        ' CheckAccountID is the primary key, so this query matches at most one row.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CheckAccountID = @CheckAccountID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

        cmd.Parameters.Add(_DB.Param("@CheckAccountID", pCheckAccountID))
        LoadByCheckAccountID = Load(cmd)
        cmd.Dispose()
    End Function

    <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblCheckAccount", "CourtID"), Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
        ' The index is named IX_CourtID_1, but the query follows the same parameterized pattern on
        ' CourtID.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)

        cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        LoadByCourtID = Load(cmd)
        cmd.Dispose()
    End Function

#Region "Special Get By Methods"
    <Description("Get an object in this collection based on the IX_tblCheckAccount_BankID index on the BankID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBankID(ByVal pBankID As Integer) As cCheckAccount
        ' The LINQ query runs over items already in memory and is only evaluated by
        ' FirstOrDefault. When several items share a value, the first in enumeration order wins:
        ' for BankIDs 5, 7, 5, GetByBankID(5) returns the first item. No match, or an empty
        ' collection, gives Nothing.
        Dim col As IEnumerable(Of cCheckAccount) = From x In Me Where x.BankID = pBankID
        Return col.FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCheckAccount_FeeID index on the FeeID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeID(ByVal pFeeID As Integer) As cCheckAccount
        ' Same in-memory first-match search, on FeeID.
        Dim col As IEnumerable(Of cCheckAccount) = From x In Me Where x.FeeID = pFeeID
        Return col.FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCheckAccount_MasterGLID index on the MasterGLID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByMasterGLID(ByVal pMasterGLID As Integer) As cCheckAccount
        ' Same in-memory first-match search, on MasterGLID.
        Dim col As IEnumerable(Of cCheckAccount) = From x In Me Where x.MasterGLID = pMasterGLID
        Return col.FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCheckAccount_ReportID index on the ReportID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByReportID(ByVal pReportID As Integer) As cCheckAccount
        ' Same in-memory first-match search, on ReportID.
        Dim col As IEnumerable(Of cCheckAccount) = From x In Me Where x.ReportID = pReportID
        Return col.FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCheckAccount_SequenceID index on the SequenceID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySequenceID(ByVal pSequenceID As Integer) As cCheckAccount
        ' Same in-memory first-match search, on SequenceID.
        Dim col As IEnumerable(Of cCheckAccount) = From x In Me Where x.SequenceID = pSequenceID
        Return col.FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the PK_tblCheckAccount index on the CheckAccountID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCheckAccountID(ByVal pCheckAccountID As Integer) As cCheckAccount
        ' Because CheckAccountID is the primary key, a loaded collection should hold at most one
        ' match, but this still returns only the first.
        Dim col As IEnumerable(Of cCheckAccount) = From x In Me Where x.CheckAccountID = pCheckAccountID
        Return col.FirstOrDefault
    End Function

#End Region

#Region "Parent Collections"
    ''' <summary>
    ''' Within this class, only the ParentBank setter assigns this field and Dispose clears it.
    ''' </summary>
    Protected _FKP_Bank As cBank = Nothing
    <ForeignKeyTable("tblCheckAccount", "BankID", "tblCheckAccount", "BankID", ParentLink:=True, CascadeSave:=True), Description("Returns a Single cBank Item from tblBank (Stores information about the banks used by a county.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Browsable(False), ListBindable(False), Bindable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentBank() As cBank
        Get
            ' Returns Nothing unless something has assigned a parent, as the attribute's
            ' description notes for collections not loaded as children.
            Return _FKP_Bank
        End Get
        Set(ByVal value As cBank)
            ' Stores the reference as given, with no check against the BankID values of the loaded
            ' items.
            _FKP_Bank = value
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs first, while the parent and global references are still available
        ' to it.
        MyBase.Dispose(disposing)
        ' Dropping the parent keeps a disposed collection from holding its bank.
        _FKP_Bank = Nothing
        ' After disposal, GlobalClass falls back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub
End Class
