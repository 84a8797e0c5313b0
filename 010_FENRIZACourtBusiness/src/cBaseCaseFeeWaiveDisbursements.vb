' Holds a collection of records, each storing the amount of a disbursement waived when a case fee
' is waived. The collection loads rows from its table by the primary key or by either of two
' linked ID columns, and finds already-loaded items by those same fields. The constructors keep
' their own global settings and database only when these differ from the shared ones, and
' GlobalClass otherwise falls back to the shared globals. Each LoadBy method builds a SELECT,
' binds the key as a parameter, runs it through the inherited Load and disposes the command. A
' link to the parent case-fee waive is kept until Dispose clears it.
Imports System
Imports System.Data.Common
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblCaseFeeWaiveDisbursement", "Stores the amount of the disbursement that has been waived when a casefee is waived.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cCaseFeeWaiveDisbursement", _
  CollectionClassName:="cCaseFeeWaiveDisbursements", _
  HasGlobalPointer:=True, _
  IsAdminClass:=False, _
  IsSettingsClass:=False), _
System.ComponentModel.Description("Collection of cCaseFeeWaiveDisbursement objects for tblCaseFeeWaiveDisbursement Table - Stores the amount of the disbursement that has been waived when a casefee is waived.")> _
Public MustInherit Class cBaseCaseFeeWaiveDisbursements
Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseFeeWaiveDisbursement)
''' <summary>
''' Stays Nothing unless the two-argument constructor receives a cGlobal other than the shared one,
''' so Nothing here means "use the shared globals".
''' </summary>
Protected _GlobalClass As cGlobal = Nothing

<System.ComponentModel.Category("Global")> _
Public ReadOnly Property GlobalClass() As cGlobal
    Get
        ' Falls back to the shared globals, so callers always get a cGlobal through this property
        ' even when no instance was supplied.
        If _GlobalClass IsNot Nothing Then
            Return _GlobalClass
        Else
            Return FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
        End If
    End Get
End Property

Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Passing Nothing or the shared instance itself leaves the field empty; either way the
    ' property then returns the shared globals, but no private reference is held.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then
        _GlobalClass = pGlobal
    End If
    ' Same rule for the database: only a distinct, non-Nothing database is stored in _DB_.
    If pDB IsNot FENRIZA.Court.Business.CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
        _DB_ = pDB
    End If
    ' Init is called last, after the global and database references are settled.
    Init()
End Sub

''' <summary>
''' With no arguments, _GlobalClass stays Nothing, so GlobalClass resolves to the shared globals.
''' </summary>
Public Sub New()
    MyBase.New()
    Init()
End Sub

#Region "Index Based"

#Region "Loads By"

<System.ComponentModel.Description("Load a collection based on the PK_tblCaseFeeWaiveDisbursement index on the CaseFeeWaiveDisbursementID column (PRIMARY KEY)"), _
  System.ComponentModel.Category("IndexBasedLoadBy"), _
  FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseFeeWaiveDisbursement", "", True, True, True, "tblCaseFeeWaiveDisbursement", "CaseFeeWaiveDisbursementID")> _
Public Overridable Function LoadByCaseFeeWaiveDisbursementID(ByVal pCaseFeeWaiveDisbursementID As Integer) As Integer
    ' The column list and table name come from inherited methods, and only the key value is a
    ' parameter. WITH (NOLOCK) lets SQL Server read without shared locks, so uncommitted rows can
    ' be returned.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
         " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
         "WHERE CaseFeeWaiveDisbursementID = @CaseFeeWaiveDisbursementID"
    Dim cmd As DbCommand
    cmd = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@CaseFeeWaiveDisbursementID", pCaseFeeWaiveDisbursementID))
    ' Assigning to the function name sets the return value to what Load returns; the command is
    ' disposed before the function exits.
    LoadByCaseFeeWaiveDisbursementID = Me.Load(cmd)
    cmd.Dispose()
End Function

<System.ComponentModel.Description("Load a collection based on the IX_tblCaseFeeWaiveDisbursement_CaseFeeWaiveID index on the CaseFeeWaiveID column"), _
 System.ComponentModel.Category("IndexBasedLoadBy"), _
 FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseFeeWaiveDisbursement_CaseFeeWaiveID", "", False, False, False, "tblCaseFeeWaiveDisbursement", "CaseFeeWaiveID")> _
Public Overridable Function LoadByCaseFeeWaiveID(ByVal pCaseFeeWaiveID As Integer) As Integer
    ' Same pattern as the primary-key load, filtered on CaseFeeWaiveID instead.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
         " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
         "WHERE CaseFeeWaiveID = @CaseFeeWaiveID"
    Dim cmd As DbCommand
    cmd = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@CaseFeeWaiveID", pCaseFeeWaiveID))
    LoadByCaseFeeWaiveID = Me.Load(cmd)
    cmd.Dispose()
End Function

<System.ComponentModel.Description("Load a collection based on the IX_tblCaseFeeWaiveDisbursement_CaseFeeDisbursementID index on the CaseFeeDisbursementID column"), _
 System.ComponentModel.Category("IndexBasedLoadBy"), _
 FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseFeeWaiveDisbursement_CaseFeeDisbursementID", "", False, False, False, "tblCaseFeeWaiveDisbursement", "CaseFeeDisbursementID")> _
Public Overridable Function LoadByCaseFeeDisbursementID(ByVal pCaseFeeDisbursementID As Integer) As Integer
    ' Same pattern again, filtered on CaseFeeDisbursementID.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & _
         " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
         "WHERE CaseFeeDisbursementID = @CaseFeeDisbursementID"
    Dim cmd As DbCommand
    cmd = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@CaseFeeDisbursementID", pCaseFeeDisbursementID))
    LoadByCaseFeeDisbursementID = Me.Load(cmd)
    cmd.Dispose()
End Function

#End Region

#Region "GetBy Based"

<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseFeeWaiveDisbursement index on the CaseFeeWaiveDisbursementID column (PRIMARY KEY)"), _
System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByCaseFeeWaiveDisbursementID(ByVal pCaseFeeWaiveDisbursementID As Integer) As cCaseFeeWaiveDisbursement
    ' Searches only items already in this collection and runs no query, so a matching LoadBy must
    ' have filled it first.
    Return GetItemByFieldValue("CaseFeeWaiveDisbursementID", pCaseFeeWaiveDisbursementID)
End Function

<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseFeeWaiveDisbursement_CaseFeeWaiveID index on the CaseFeeWaiveID column"), _
System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByCaseFeeWaiveID(ByVal pCaseFeeWaiveID As Integer) As cCaseFeeWaiveDisbursement
    ' Returns a single item, so if several loaded rows share this CaseFeeWaiveID, which one comes
    ' back depends on GetItemByFieldValue.
    Return GetItemByFieldValue("CaseFeeWaiveID", pCaseFeeWaiveID)
End Function

<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseFeeWaiveDisbursement_CaseFeeDisbursementID index on the CaseFeeDisbursementID column"), _
System.ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByCaseFeeDisbursementID(ByVal pCaseFeeDisbursementID As Integer) As cCaseFeeWaiveDisbursement
    Return GetItemByFieldValue("CaseFeeDisbursementID", pCaseFeeDisbursementID)
End Function


#End Region

#End Region

#Region "ForeignKey Based Classes"

#Region "ForeignKey Parents"

''' <summary>
''' Nothing unless set through ParentCaseFeeWaive; per its description it is filled only when this
''' collection is loaded as a child of a waive.
''' </summary>
Protected _FKP_CaseFeeWaive As cCaseFeeWaive = Nothing

<System.ComponentModel.Description("Returns a Single cCaseFeeWaive Item from tblCaseFeeWaive (Stores information on the portions of the casefee that have been waived.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
 System.ComponentModel.Category("ForeignKeyParent"), _
 System.ComponentModel.Bindable(False), _
 System.ComponentModel.ListBindable(False), _
 System.ComponentModel.Browsable(False), _
 FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseFeeWaiveDisbursement", "CaseFeeWaiveID", "tblCaseFeeWaiveDisbursement", "CaseFeeWaiveID", ParentLink:=True, CascadeSave:=True)> _
Public Overridable Property ParentCaseFeeWaive() As cCaseFeeWaive
    Get
        Return _FKP_CaseFeeWaive
    End Get
    Set(ByVal value As cCaseFeeWaive)
        _FKP_CaseFeeWaive = value
    End Set
End Property

#End Region

#End Region

#Region " IDisposable Support "


''' <summary>
''' Disposes the specified disposing.
''' </summary>
''' <param name="disposing">if set to <c>true</c> [disposing].</param>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base dispose runs first, then the parent and global references are dropped so the
    ' disposed collection no longer holds them.
    MyBase.Dispose(disposing)

    _FKP_CaseFeeWaive = Nothing
    _GlobalClass = Nothing
End Sub

#End Region

End Class
