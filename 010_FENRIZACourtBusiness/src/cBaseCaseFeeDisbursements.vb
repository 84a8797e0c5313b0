Option Explicit On
Option Strict On

Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports System.ComponentModel

<Serializable(), FENRIZATableInfo("tblCaseFeeDisbursement", "Links case fee disbursements to case fees and stores other fee calculation information.", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeDisbursement", CollectionClassName:="cCaseFeeDisbursements", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseFeeDisbursement objects for tblCaseFeeDisbursement Table - Links case fee disbursements to case fees and stores other fee calculation information.")> _
Public MustInherit Class cBaseCaseFeeDisbursements
    Inherits FENRIZABaseClassCollection(Of cCaseFeeDisbursement)

#Region "DB_MODULE_GlobalClass"

''' <summary>
''' Little glue code - for global message handler etc.
''' </summary>
''' <remarks></remarks>
Protected _GlobalClass As cGlobal = Nothing

''' <summary>
''' Return a reference to Global Module represents Code Central.
''' </summary>
''' <value></value>
''' <returns></returns>
''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            ' A stored global wins. Otherwise the shared global is returned, so the getter
            ' never needs a value passed to the constructor.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "DB_MODULE_New"

    ''' <summary>
    ''' Create a new Collectioon object from the passed data
    ''' </summary>
    ''' <param name="pDB">Reference to the PDB to use</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)

        ' A global that is Nothing or the same as the shared one is never stored. The field
        ' stays Nothing, so GlobalClass reads the shared global each time and follows it if it
        ' is replaced.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' Only a non-null database other than the shared one is stored here. The shared one or
        ' Nothing leaves the field as the base constructor set it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso
                Not pDB Is Nothing Then
            _DB_ = pDB
        End If

        ' Init runs after both fields are assigned, so anything it reads from them already
        ' sees the passed values.
        Init()
    End Sub

    ''' <summary>
    ''' Create a New Collection object without refrence to DB, 
    ''' </summary>
    ''' <remarks>Implementing class should Create and or load, *COLLECTION NOT ITEM*</remarks>
    Public Sub New()
        MyBase.New()

        ' No global or database is stored here, so GlobalClass falls back to the shared global
        ' until one is set.
        Init()

    End Sub
#End Region

#Region "DB_MODULE_LoadByIndex"

    ''' <summary>
''' Load a collection based on the IX_tblCaseFeeDisbursement_CaseFeeID index on the CaseFeeID column
''' </summary>
''' <param name="pCaseFeeID">The value of the column to search for.</param>
''' <remarks>Using the IX_tblCaseFeeDisbursement_CaseFeeID index on the CaseFeeID column</remarks>
<IndexInfoItem("IX_tblCaseFeeDisbursement_CaseFeeID", "", False, False, False, "tblCaseFeeDisbursement", "CaseFeeID")> _
<System.ComponentModel.Description("Load a collection based on the IX_tblCaseFeeDisbursement_CaseFeeID index on the CaseFeeID column")> _
<System.ComponentModel.Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByCaseFeeID(ByVal pCaseFeeID As Integer) As Integer
' Only the field list and table name are built into the text. The key value is sent as
' a parameter. WITH (NOLOCK) reads without taking shared locks, so rows from
' uncommitted transactions can be loaded.
Dim strSQLCaseFeeID As String = "SELECT " & GetCSVListofDBFields() & " FROM " & _
GetTableName() & " WITH (NOLOCK) " & _
"WHERE CaseFeeID = @CaseFeeID"

Dim objDBCommand As DbCommand = _DB.GetCommand(strSQLCaseFeeID)

' The parameter name must match the @CaseFeeID placeholder in the query text.
objDBCommand.Parameters.Add(_DB.Param("@CaseFeeID", pCaseFeeID))

' The result of Load is passed straight back to the caller.
LoadByCaseFeeID = Load(objDBCommand)

objDBCommand.Dispose()

End Function

    ''' <summary>
''' Load a collection based on the PK_tblCaseFeeDisbursement index on the CaseFeeDisbursementID column (PRIMARY KEY)
''' </summary>
''' <param name="pCaseFeeDisbursementID">The value of the column to search for.</param>
''' <remarks>Using the PK_tblCaseFeeDisbursement index on the CaseFeeDisbursementID column (PRIMARY KEY)</remarks>
<IndexInfoItem("PK_tblCaseFeeDisbursement", "", True, True, True, "tblCaseFeeDisbursement", "CaseFeeDisbursementID")> _
<System.ComponentModel.Description("Load a collection based on the PK_tblCaseFeeDisbursement index on the CaseFeeDisbursementID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByCaseFeeDisbursementID(ByVal pCaseFeeDisbursementID As Integer) As Integer
' This filters on the primary key, so at most one row is loaded.
Dim strSQLCaseFeeDisbursementID As String = "SELECT " & GetCSVListofDBFields() & " FROM " & _
GetTableName() & " WITH (NOLOCK) " & _
"WHERE CaseFeeDisbursementID = @CaseFeeDisbursementID"

Dim objDBCommand As DbCommand = _DB.GetCommand(strSQLCaseFeeDisbursementID)

objDBCommand.Parameters.Add(_DB.Param("@CaseFeeDisbursementID", pCaseFeeDisbursementID))

LoadByCaseFeeDisbursementID = Load(objDBCommand)

objDBCommand.Dispose()

End Function

#End Region

#Region "DB_MODULE_GetByIndex"

''' <summary>
''' Get an object in this collection based on the IX_tblCaseFeeDisbursement_CaseFeeID index on the CaseFeeID column
''' </summary>
''' <param name="pCaseFeeID">The value of the column to search for</param>
''' <remarks>This is a Get from the collection *NOT a load from the database*, this requires column value matching a index containing that column used in the collection.</remarks>
<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseFeeDisbursement_CaseFeeID index on the CaseFeeID column")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Overloads Function GetByCaseFeeID(ByVal pCaseFeeID As Integer) As cCaseFeeDisbursement
        ' This searches only the items already in this collection, not the database. CaseFeeID
        ' is not the key, so several loaded items can share a value and only one item is
        ' returned.
        Return GetItemByFieldValue("CaseFeeID", (pCaseFeeID))
End Function

''' <summary>
''' Get an object in this collection based on the PK_tblCaseFeeDisbursement index on the CaseFeeDisbursementID column (PRIMARY KEY)
''' </summary>
''' <param name="pCaseFeeDisbursementID">The value of the column to search for</param>
''' <remarks>This is a Get from the collection *NOT a load from the database*, this requires column value matching a index containing that column used in the collection.</remarks>
<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseFeeDisbursement index on the CaseFeeDisbursementID column (PRIMARY KEY)")> _
<System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Overloads Function GetByCaseFeeDisbursementID(ByVal pCaseFeeDisbursementID As Integer) As cCaseFeeDisbursement
        ' This searches in memory only. An item that was never loaded is not found, even if
        ' the row exists.
        Return GetItemByFieldValue("CaseFeeDisbursementID", (pCaseFeeDisbursementID))
End Function

#End Region

#Region "DB_MODULE_ForeignKey"

    ''' <summary>
    ''' This is set only through ParentCaseFee. It stays Nothing unless a caller assigns the
    ''' parent, such as when the collection is loaded as a child.
    ''' </summary>
    Protected _FKP_CaseFee As cCaseFee = Nothing
    ''' <summary>
    ''' Returns a Single cCaseFee Item from tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cCaseFee Item from tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseFeeDisbursement", "CaseFeeID", "tblCaseFeeDisbursement", "CaseFeeID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseFee() As cCaseFee
        Get
            Return _FKP_CaseFee
        End Get
        Set(ByVal value As cCaseFee)
            _FKP_CaseFee = value
        End Set
    End Property

    ''' <summary>
    ''' This is set only through ParentFeeDisbursement and is Nothing until assigned.
    ''' </summary>
    Protected _FKP_FeeDisbursement As cFeeDisbursement = Nothing
    ''' <summary>
    ''' Returns a Single cFeeDisbursement Item from tblFeeDisbursement (Stores fee type disbursement and fee calculation information, child of tblFee) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cFeeDisbursement Item from tblFeeDisbursement (Stores fee type disbursement and fee calculation information, child of tblFee) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCaseFeeDisbursement", "FeeDisbursementID", "tblCaseFeeDisbursement", "FeeDisbursementID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentFeeDisbursement() As cFeeDisbursement
        Get
            Return _FKP_FeeDisbursement
        End Get
        Set(ByVal value As cFeeDisbursement)
            _FKP_FeeDisbursement = value
        End Set
    End Property

#End Region

#Region "DB_MODULE_Dispose"

    ''' <summary>
    ''' Free any memory still allocated (you're done with it).
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base collection is disposed first. Then the parent and global references are
        ' dropped so this object no longer holds them.
        MyBase.Dispose(disposing)
        _FKP_CaseFee = Nothing
        _FKP_FeeDisbursement = Nothing
        _GlobalClass = Nothing

    End Sub
#End Region

End Class
