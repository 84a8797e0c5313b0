Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Business.cGlobal.ShareFunctions


' PLEASE DO NOT EDIT THIS CODE.
' If you need to add data items or procedures to this class please
'      create a derived class 

'**********************************************************************
'****************** cBaseSelectSortModes ******************************
'*         common routines for the TABLE tblSelectSortMode
'*         that holds the "master list" of all Select and Sort
'*         Combinations that every In-Court Processing 
'*         Table Uses - for Search and/or selection.
'***********************************************************************
<Serializable, _
Description("Collection of cSelectSortMode objects for tblSelectSortMode Table - " & _
 "Holds the select and sort modes for In Court Processing"), _
FENRIZATableInfo("tblSelectSortMode", _
              "Holds the select and sort modes for In Court Processing", _
                 FENRIZATableInfo.eClassType.Normal, _
                 FENRIZATableInfo.eCollectionOrItem.Collection, _
                 ExcludeAudit:=False, ExcludeModify:=False, _
                  SingleClassName:="cSelectSortMode", CollectionClassName:="cSelectSortModes", _
                  HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseSelectSortModes
  Inherits FENRIZABaseClassCollection(Of cSelectSortMode)

#Region "Class Specific Code"

  ' space to add additional functionality 
  ' or override the _BASE_ functionality.

#End Region

#Region "Standard Code gen Do not edit"

#Region "Class Level Fields"

  '**********************************************************
  'used to reference Global shared routines.
  '**********************************************************
  Protected _GlobalClass As cGlobal = Nothing

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

#End Region

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)

    If Not (pGlobal Is Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
      _GlobalClass = pGlobal
    Else
      _GlobalClass = Nothing
    End If

    If Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then
      _DB_ = pDB
    End If

    Init()
  End Sub

  Public Sub New()
    MyBase.New()
    _GlobalClass = Nothing
    Init()
  End Sub

#End Region

#Region "Foreign Key Table Child Properties"

#End Region

#Region "Index Loaders"

  <IndexInfoItem("PK_tblSelectMode", "", True, True, True, "tblSelectSortMode", "SelectSortModeID"), _
   Category("IndexBasedLoadBy"), _
   Description("Load a collection based on the PK_tblSelectMode index on the SelectSortModeID column (PRIMARY KEY)")> _
  Public Overridable Function LoadBySelectSortModeID(ByVal pSelectSortModeID As Integer) As Integer
    Dim mSel As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                          " WHERE SelectSortModeID = @SelectSortModeID"
    Dim mCmd As Common.DbCommand = _DB.GetCommand(mSel)
    mCmd.Parameters.Add(_DB.Param("@SelectSortModeID", pSelectSortModeID))
    Dim i As Integer = Load(mCmd)
    mCmd.Dispose()
    Return i
  End Function

  <IndexInfoItem("IX_tblSelectMode_SelectModeControl", "", False, False, False, "tblSelectSortMode", "SelectModeControl"), _
   Category("IndexBasedLoadBy"), _
   Description("Load a collection based on the IX_tblSelectMode_SelectModeControl index on the SelectModeControl column")> _
  Public Overridable Function LoadBySelectModeControl(ByVal pSelectModeControl As String) As Integer
    Dim mSel As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK)" & _
                          " WHERE SelectModeControl = @SelectModeControl"
    Dim mCmd As Common.DbCommand = _DB.GetCommand(mSel)
    mCmd.Parameters.Add(_DB.Param("@SelectModeControl", pSelectModeControl))
    Dim i As Integer = Load(mCmd)
    mCmd.Dispose()
    Return i
  End Function

#End Region

#Region "Index Get By's"

  <Category("IndexBasedGetBy"), _
   Description("Get an object in this collection based on the PK_tblSelectMode index on the SelectSortModeID column (PRIMARY KEY)")> _
  Public Overridable Function GetBySelectSortModeID(ByVal pSelectSortModeID As Integer) As cSelectSortMode
    Return GetItemByFieldValue("SelectSortModeID", pSelectSortModeID)
  End Function

  <Category("IndexBasedGetBy"), _
   Description("Get an object in this collection based on the IX_tblSelectMode_SelectModeControl index on the SelectModeControl column")> _
  Public Overridable Function GetBySelectModeControl(ByVal pSelectModeControl As String) As cSelectSortMode
    Return GetItemByFieldValue("SelectModeControl", pSelectModeControl)
  End Function

#End Region

#Region "Clean Up Code"

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)

    '* null only member variables of this class 
    _GlobalClass = Nothing

  End Sub

#End Region

#End Region

End Class
