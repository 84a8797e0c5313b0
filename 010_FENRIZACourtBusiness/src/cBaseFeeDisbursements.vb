' Holds a collection of fee disbursement rows from tblFeeDisbursement, filled by parameterized
' SELECT queries and searched in memory by key. Each LoadBy method builds its SQL from the
' inherited field list and table name, binds its arguments as parameters, passes the command to
' the inherited Load and then disposes the command. The GetBy methods only search items already in
' the collection, so a LoadBy call or other filling must come first. Optional parent fee and
' jurisdiction objects and a per-instance global object are kept in fields that Dispose clears.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.SQL
Imports FENRIZA.SharedRemoting.Attributes
Imports Microsoft.VisualBasic
Imports System.Data.Common
Imports System.Data.SqlClient
Imports FENRIZA.Court

<Serializable()> _
<FENRIZATableInfo("tblFeeDisbursement", "Stores fee type disbursement and fee calculation information, child of tblFee", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cFeeDisbursement", CollectionClassName:="cFeeDisbursements", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cFeeDisbursement objects for tblFeeDisbursement Table - Stores fee type disbursement and fee calculation information, child of tblFee")> _
Public MustInherit Class cBaseFeeDisbursements
    Inherits FENRIZABaseClassCollection(Of cFeeDisbursement)

	''' <summary>
	''' Stays Nothing unless the constructor receives a global object other than the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' When no per-instance global was stored, the shared global object is used instead.
            If _GlobalClass Is Nothing Then Return GlobalsShared Else Return _GlobalClass
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so GlobalClass falls
        ' back to the shared object.
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' The instance database field is assigned only for a database that is neither Nothing nor
        ' the shared one.
        If (pDB IsNot DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs only after the global and database fields are settled, so it can rely on them.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("IX_tblFeeDisbursement_DisbursementCode_FeeID", "", False, False, False, "tblFeeDisbursement", "DisbursementCode,FeeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblFeeDisbursement_DisbursementCode_FeeID index on the DisbursementCode,FeeID columns")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDisbursementCodeFeeID(ByVal pDisbursementCode As String, ByVal pFeeID As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks on SQL Server, so the loaded rows may
        ' include uncommitted changes. The result is whatever Load returns for the command.
        Dim szSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
                              " WITH (NOLOCK) " & _
                              "WHERE DisbursementCode = @DisbursementCode AND FeeID = @FeeID"
        Dim cmdToExecute As DbCommand = _DB.GetCommand(szSQL)
        ' Values are bound as parameters rather than concatenated, so a code containing quotes
        ' does not alter the SQL text.
        cmdToExecute.Parameters.Add(_DB.Param("@DisbursementCode", pDisbursementCode))
        cmdToExecute.Parameters.Add(_DB.Param("@FeeID", pFeeID))
        LoadByDisbursementCodeFeeID = Load(cmdToExecute)
        cmdToExecute.Dispose()
    End Function

    <IndexInfoItem("IX_tblFeeDisbursement_FeeID", "", False, False, False, "tblFeeDisbursement", "FeeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblFeeDisbursement_FeeID index on the FeeID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeID(ByVal pFeeID As Integer) As Integer
        ' FeeID is not the primary key here, so this can load several disbursements for one fee.
        Dim szSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
                              " WITH (NOLOCK) " & _
                              "WHERE FeeID = @FeeID"
        Dim cmdToExecute As DbCommand = _DB.GetCommand(szSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@FeeID", pFeeID))
        LoadByFeeID = Load(cmdToExecute)
        cmdToExecute.Dispose()
    End Function

    <IndexInfoItem("PK_tblFeeDisbursement", "", True, True, True, "tblFeeDisbursement", "FeeDisbursementID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblFeeDisbursement index on the FeeDisbursementID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeDisbursementID(ByVal pFeeDisbursementID As Integer) As Integer
        ' FeeDisbursementID is the primary key, so this matches at most one row.
        Dim szSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
                              " WITH (NOLOCK) " & _
                              "WHERE FeeDisbursementID = @FeeDisbursementID"
        Dim cmdToExecute As DbCommand = _DB.GetCommand(szSQL)
        cmdToExecute.Parameters.Add(_DB.Param("@FeeDisbursementID", pFeeDisbursementID))
        LoadByFeeDisbursementID = Load(cmdToExecute)
        cmdToExecute.Dispose()
    End Function


    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblFeeDisbursement_DisbursementCode_FeeID index on the DisbursementCode,FeeID columns")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDisbursementCodeFeeID(ByVal pDisbursementCode As String, ByVal pFeeID As Integer) As cFeeDisbursement
        ' DisbursementCode is compared ignoring case and FeeID exactly, so code "ab" with fee 5
        ' matches an item holding "AB" and 5. Nothing is returned when no item matches.
        Return Where(Function(x) (String.Compare(x.DisbursementCode, pDisbursementCode, True) = 0) AndAlso _
                          (x.FeeID = pFeeID)).FirstOrDefault()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblFeeDisbursement_FeeID index on the FeeID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeID(ByVal pFeeID As Integer) As cFeeDisbursement
        ' Several loaded items can share a FeeID. The first one in collection order is returned,
        ' or Nothing if none.
        Return Where(Function(x) (x.FeeID = pFeeID)).FirstOrDefault()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblFeeDisbursement index on the FeeDisbursementID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeDisbursementID(ByVal pFeeDisbursementID As Integer) As cFeeDisbursement
        ' Searches only the loaded items. It returns Nothing rather than querying the database
        ' when the key is absent.
        Return Where(Function(x) (x.FeeDisbursementID = pFeeDisbursementID)).FirstOrDefault()
    End Function


#Region "Foreign Key Tables Optional Relationship"
    ''' <summary>
    ''' Filled only when a caller assigns the parent fee, for example when loading this collection
    ''' as children of a fee. Otherwise it stays Nothing.
    ''' </summary>
    Protected _FKP_Fee As cFee = Nothing
    <System.ComponentModel.Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblFeeDisbursement", "FeeID", "tblFeeDisbursement", "FeeID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentFee() As cFee
        Get
            Return _FKP_Fee
        End Get
        Set(ByVal value As cFee)
            _FKP_Fee = value
        End Set
    End Property
    ''' <summary>
    ''' Like the fee parent, this is Nothing unless a caller sets the parent jurisdiction.
    ''' </summary>
    Protected _FKP_Jurisdiction As cJurisdiction = Nothing
    <System.ComponentModel.Description("Returns a Single cJurisdiction Item from tblJurisdiction (Stores jurisdiction information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblFeeDisbursement", "JurisdictionID", "tblFeeDisbursement", "JurisdictionID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentJurisdiction() As cJurisdiction
        Get
            Return _FKP_Jurisdiction
        End Get
        Set(ByVal value As cJurisdiction)
            _FKP_Jurisdiction = value
        End Set
    End Property
#End Region

	Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, then the parent and global references are cleared so
        ' the collection no longer holds those objects.
        MyBase.Dispose(disposing)
        _FKP_Fee = Nothing
        _FKP_Jurisdiction = Nothing
        _GlobalClass = Nothing
	End Sub

End Class
