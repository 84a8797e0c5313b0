' Base collection for attorney group rows, mapped to its table by the attribute below. Each
' instance may carry its own cGlobal and database; when none is given, GlobalClass falls back to
' the shared globals on CourtDataLayer. Rows are loaded by primary key with a parameterized query.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblAutoAssignAttorneyGroup", "(tblAutoAssignAttorneyGroup table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, _
  ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cAutoAssignAttorneyGroup", CollectionClassName:="cAutoAssignAttorneyGroups", _
  HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cAutoAssignAttorneyGroup objects for tblAutoAssignAttorneyGroup Table - (tblAutoAssignAttorneyGroup table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseAutoAssignAttorneyGroups : Inherits FENRIZABaseClassCollection(Of cAutoAssignAttorneyGroup)

  ''' <summary>
  ''' Left Nothing when the passed global is missing or is the shared one, which makes GlobalClass
  ''' return CourtDataLayer.GlobalsShared instead.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing 'make sure to NULL it out in DISPOSE method below:

  Public ReadOnly Property GlobalClass As cGlobal
    Get
      If Not _GlobalClass Is Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    'there are cases where this gets passed as a Nothing reference because it is a Global already
    'just assigning the PasedIn to the global could cause a race condition....
    If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' _DB_ is set only for a database that is not Nothing and is not the shared one.
    If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
    Init()
  End Sub
  ''' <summary>
  ''' With no arguments, neither field is set, so GlobalClass resolves to the shared globals.
  ''' </summary>
  Public Sub New()
    Init()
  End Sub

  <IndexInfoItem("PK_tblAutoAssignAttorneyGroup", "", True, True, True, "tblAutoAssignAttorneyGroup", "AutoAssignAttorneyGroupID")> _
  <System.ComponentModel.Description("Load a collection based on the PK_tblAutoAssignAttorneyGroup index on the AutoAssignAttorneyGroupID column (PRIMARY KEY)"), _
       System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByAutoAssignAttorneyGroupID(ByVal pAutoAssignAttorneyGroupID As Integer) As Integer
    ' The ID travels as a parameter rather than in the SQL text. NOLOCK reads without waiting on
    ' row locks.
    Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE AutoAssignAttorneyGroupID = @AutoAssignAttorneyGroupID"
    Dim DBCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
    DBCmd.Parameters.Add(_DB.Param("@AutoAssignAttorneyGroupID", pAutoAssignAttorneyGroupID))
    ' The number that Load returns is passed back to the caller, and the command is disposed once
    ' loading ends.
    Dim iNum As Integer = Load(DBCmd)
    DBCmd.Dispose()
    Return iNum
  End Function
  <System.ComponentModel.Description("Get an object in this collection based on the PK_tblAutoAssignAttorneyGroup index on the AutoAssignAttorneyGroupID column (PRIMARY KEY)"), _
   System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByAutoAssignAttorneyGroupID(ByVal pAutoAssignAttorneyGroupID As Integer) As cAutoAssignAttorneyGroup
    Return CType(GetItemByFieldValue("AutoAssignAttorneyGroupID", pAutoAssignAttorneyGroupID), cAutoAssignAttorneyGroup)
  End Function


  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    ' Cleared after base disposal so the collection no longer holds its global reference.
    _GlobalClass = Nothing
  End Sub

End Class
