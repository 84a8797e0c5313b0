' Serves as the abstract base collection for check records. It loads rows from the check table
' filtered by account, party or check ID, and finds already loaded items by the same keys. The
' constructor stores a global or database object only when it differs from the shared one, and
' GlobalClass falls back to GlobalsShared otherwise. Each LoadBy function builds a parameterized
' SELECT, hands the command to the inherited Load, disposes it and returns Load's result. The
' GetBy functions search only items already in the collection, so a matching LoadBy call must run
' first.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCheck objects for tblCheck Table - Contains data regarding Checks that will be printed or need to be made out.
''' </summary>
<Serializable()>
<Description("Collection of cCheck objects for tblCheck Table - Contains data regarding Checks that will be printed or need to be made out.")>
<FENRIZATableInfo("tblCheck", "Contains data regarding Checks that will be printed or need to be made out.",
     FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection,
     ExcludeAudit:=False,
     ExcludeModify:=False,
     SingleClassName:="cCheck",
     CollectionClassName:="cChecks",
     HasGlobalPointer:=True,
     IsAdminClass:=False,
     IsSettingsClass:=False)>
Public MustInherit Class cBaseChecks
  Inherits FENRIZABaseClassCollection(Of cCheck)

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' A Nothing or shared global leaves _GlobalClass unset, so GlobalClass resolves to
    ' GlobalsShared each time it is read.
    If Not pGlobal Is Nothing AndAlso Not (pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
    ' The database is stored in _DB_ only when it is neither Nothing nor DataBaseShared.
    If Not pDB Is DataBaseShared AndAlso Not (pDB Is Nothing) Then _DB_ = pDB
    ' Init runs after both fields are assigned.
    Init()

  End Sub

  ''' <summary>
  ''' With no arguments neither field is set, so GlobalClass returns GlobalsShared.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

#End Region

#Region "Global/DB Properties"
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass As cGlobal
    Get
      If Not _GlobalClass Is Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property

#End Region

#Region "Index Based load functions."

  <IndexInfoItem("IX_tblCheck_CheckAccountID", "", False, False, False, "tblCheck", "CheckAccountID")>
  <Category("IndexBasedLoadBy")>
  <Description("Load a collection based on the IX_tblCheck_CheckAccountID index on the CheckAccountID column")>
  Public Overridable Function LoadByCheckAccountID(ByVal pCheckAccountID As Integer) As Integer
    ' The filter value goes in as a parameter rather than being concatenated into the SQL, and
    ' NOLOCK lets the read proceed without shared locks, so uncommitted rows may be returned.
    Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CheckAccountID = @CheckAccountID"
    Dim cmd As DbCommand = _DB.GetCommand(sSql)
    cmd.Parameters.Add(_DB.Param("@CheckAccountID", pCheckAccountID))

    ' The count returned to the caller is whatever Load reports for this command.
    Dim iCount As Integer = Load(cmd)
    cmd.Dispose()
    Return iCount
  End Function

  <IndexInfoItem("IX_tblCheck_PartyID", "", False, False, False, "tblCheck", "PartyID")>
  <Category("IndexBasedLoadBy")>
  <Description("Load a collection based on the IX_tblCheck_PartyID index on the PartyID column")>
  Public Overridable Function LoadByPartyID(ByVal pPartyID As Integer) As Integer
    Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PartyID = @PartyID"
    Dim cmd As DbCommand = _DB.GetCommand(sSql)
    cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))

    Dim iCount As Integer = Load(cmd)
    cmd.Dispose()
    Return iCount
  End Function

  <IndexInfoItem("PK_tblCheck", "", True, True, True, "tblCheck", "CheckID")>
  <Category("IndexBasedLoadBy")>
  <Description("Load a collection based on the PK_tblCheck index on the CheckID column (PRIMARY KEY)")>
  Public Overridable Function LoadByCheckID(ByVal pCheckID As Integer) As Integer
    Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CheckID = @CheckID"
    Dim cmd As DbCommand = _DB.GetCommand(sSql)
    cmd.Parameters.Add(_DB.Param("@CheckID", pCheckID))

    Dim iCount As Integer = Load(cmd)
    cmd.Dispose()
    Return iCount
  End Function

#End Region

#Region "GetBy Functions"

#Region "IX_tblCheck_CheckAccountID Get"
  <Category("IndexBasedGetBy")>
  <Description("Get an object in this collection based on the IX_tblCheck_CheckAccountID index on the CheckAccountID column")>
  Public Overridable Function GetByCheckAccountID(ByVal pCheckAccountID As Integer) As cCheck
    ' Several loaded checks can share an account ID, and this returns only the first in collection
    ' order, or Nothing if none match.
    Return (From X In Me Where X.CheckAccountID = pCheckAccountID).FirstOrDefault()
  End Function
#End Region

#Region "IX_tblCheck_PartyID Get"
  <Category("IndexBasedGetBy")>
  <Description("Get an object in this collection based on the IX_tblCheck_PartyID index on the PartyID column")>
  Public Overridable Function GetByPartyID(ByVal pPartyID As Integer) As cCheck
    ' Same first-match rule as GetByCheckAccountID, so other checks for the party are ignored.
    Return (From X In Me Where X.PartyID = pPartyID).FirstOrDefault()
  End Function
#End Region

#Region "PK_tblCheck Get"
  <Category("IndexBasedGetBy")>
  <Description("Get an object in this collection based on the PK_tblCheck index on the CheckID column (PRIMARY KEY)")>
  Public Overridable Function GetByCheckID(ByVal pCheckID As Integer) As cCheck
    ' This returns Nothing when the check has not been loaded into this collection, even if the
    ' row exists in the table.
    Return (From X In Me Where X.CheckID = pCheckID).FirstOrDefault()
  End Function
#End Region

#End Region

#Region "Disposable Pattern"

  Protected Overrides Sub Dispose(disposing As Boolean)
    MyBase.Dispose(disposing)

    ' Clearing the reference after base disposal makes GlobalClass fall back to GlobalsShared.
    _GlobalClass = Nothing
  End Sub

#End Region


End Class
