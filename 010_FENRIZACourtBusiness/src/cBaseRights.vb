' Holds a set of cRight rows for tblRight and loads or finds them by RightID or RightName. The
' Load functions build a parameterized SELECT over the table's column list, run it through Me.Load
' and then dispose the command. The Get functions search only rows already in the collection and
' query nothing. Context handling matches the item class: the database and globals are stored only
' when they are not the CourtDataLayer shared instances.
Option Explicit On
Option Strict On

Imports System.ComponentModel

<Description("Collection of cRight objects for tblRight Table - Stores system right information."), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo( _
"tblRight", _
"Stores system right information.", _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Normal, _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeModify:=False, _
ExcludeAudit:=False, _
SingleClassName:="cRight", _
CollectionClassName:="cRights", _
IsAdminClass:=True, _
HasGlobalPointer:=True, _
IsSettingsClass:=False)> _
<Serializable()> _
Public MustInherit Class cBaseRights
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cRight)


#Region " Protected Objects "

  Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region " Public Properties "

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

#End Region

#Region " New "

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' pDB goes to the base constructor as given, even when Nothing or shared; the check below
    ' decides only whether it is also kept in _DB_.
    MyBase.New(pDB)

    If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If

    Init()

  End Sub

  Public Sub New()
    MyBase.New()

    Init()

  End Sub

#End Region

#Region " Finalize/Dispose "

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#End Region

#Region " Load By Indexes "

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblRight", "", True, True, True, "tblRight", "RightID"), _
  Description("Load a collection based on the PK_tblRight index on the RightID column (PRIMARY KEY)")> _
  Public Overridable Function LoadByRightID(ByRef pRightID As Integer) As Integer
    Dim lSQL As String
    Dim lDBCmd As System.Data.Common.DbCommand

    ' Only table and column names are concatenated into the text; the key value travels as the
    ' @RightID parameter and never becomes part of the SQL.
    lSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE " & _
           "RightID = @RightID"
    lDBCmd = _DB.GetCommand(lSQL)
    lDBCmd.Parameters.Add(_DB.Param("@RightID", pRightID))
    ' Returns whatever Me.Load returns; pRightID is ByRef but is only read here.
    LoadByRightID = Me.Load(lDBCmd)
    lDBCmd.Dispose()

  End Function

  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblRight_RightName", "", False, False, False, "tblRight", "RightName"), _
  Description("Load a collection based on the IX_tblRight_RightName index on the RightName column")> _
  Public Overridable Function LoadByRightName(ByRef pRightName As String) As Integer
    Dim lSQL As String
    Dim lDBCmd As System.Data.Common.DbCommand

    ' Same pattern as LoadByRightID, filtering by @RightName.
    lSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE " & _
           "RightName = @RightName"
    lDBCmd = _DB.GetCommand(lSQL)
    lDBCmd.Parameters.Add(_DB.Param("@RightName", pRightName))
    LoadByRightName = Me.Load(lDBCmd)
    lDBCmd.Dispose()

  End Function

#End Region

#Region " Get By Indexes "

  <Description("Get an object in this collection based on the PK_tblRight index on the RightID column (PRIMARY KEY)")> _
  Public Overridable Function GetByRightID(ByRef pRightID As Integer) As cRight
    ' Searches only rows already in memory, comparing the RightID field; load the collection
    ' first, since nothing is fetched here.
    Dim lItem As cRight = DirectCast(Me.GetItemByFieldValue("RightID", pRightID), cRight)
    Return lItem
  End Function

  <Description("Get an object in this collection based on the IX_tblRight_RightName index on the RightName column")> _
  Public Overridable Function GetByRightName(ByRef pRightName As String) As cRight
    ' Same in-memory search on the RightName field; rows not loaded yet are not found.
    Dim lItem As cRight = DirectCast(Me.GetItemByFieldValue("RightName", pRightName), cRight)
    Return lItem
  End Function

#End Region

End Class
