Imports FENRIZA.Court.Constants
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>
'''Base Class for Collection cCasePrograms - (tblCaseProgram table has no MS_Description Extended Property)
''' </summary>
<System.ComponentModel.Description("Collection of cCaseProgram objects for tblCaseProgram Table - (tblCaseProgram table has no MS_Description Extended Property)")> _
<FENRIZATableInfo("tblCaseProgram", "(tblCaseProgram table has no MS_Description Extended Property)", _
  ExcludeAudit:=False, _
  ExcludeModify:=False, _
  SingleClassName:="cCaseProgram", _
  CollectionClassName:="cCasePrograms", _
  HasGlobalPointer:=True, _
  IsAdminClass:=False, _
  IsSettingsClass:=False)> _
<Serializable()> _
Public MustInherit Class cBaseCasePrograms
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseProgram)

  Protected _GlobalClass As cGlobal = Nothing
  Protected _FKP_Case As cCase = Nothing

#Region "NEW PUBLIC CTOR for Properties passed in _GlobalClass,_DB"
  ''' <summary>
  ''' STANDARD PUBLIC CTOR for FENRIZABaseClass,  Comment out the additional parameters if you do not use Localization/GlobalClassInstance for Classes/Collection Objects
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a caller-specific context is stored. Nothing or the shared instance leaves the field
    ' empty, so GlobalClass falls back to the shared context.
    If (pGlobal Is Nothing) = False AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then _GlobalClass = pGlobal
    ' Same rule as the context: the connection is kept only when it is given and differs from
    ' the shared database.
    If pDB Is CourtDataLayer.DataBaseShared = False AndAlso pDB Is Nothing = False Then _DB_ = pDB
    'Add Any Init Code Here or in the Shared portion
    Init()
  End Sub

  ''' <summary>
  ''' STANDARD PUBLIC CTOR for FENRIZABaseClassCollection.  Standard Creator
  ''' </summary>
  Public Sub New()
    MyBase.New()
    Init()
  End Sub

#End Region

  ''' <summary>
  ''' Provides access to the Global Class for this object, or returns the Shared GlobalClass Property reference for the class.  Used for Localization.
  ''' </summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' An empty field means the shared context is used, so callers never receive Nothing from
      ' here unless the shared one is Nothing.
      If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared
      Return _GlobalClass
    End Get
  End Property

#Region "LOAD BY METHODS AUTO CREATED"
  ''' <summary>
  ''' Load a collection based on the PK_tblCaseProgram index on the CaseProgramID column (PRIMARY KEY)
  ''' </summary>
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseProgram", "", True, True, True, "tblCaseProgram", "CaseProgramID")> _
  <System.ComponentModel.Description("Load a collection based on the PK_tblCaseProgram index on the CaseProgramID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseProgramID(ByVal pCaseProgramID As Integer) As Integer
    ' WITH (NOLOCK) reads without taking shared locks, so rows being changed by other
    ' transactions may appear. CaseProgramID is the primary key, so at most one row matches.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseProgramID = @CaseProgramID"
    Dim c As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
    c.Parameters.Add(_DB.Param("@CaseProgramID", pCaseProgramID))
    ' The result is whatever count MyBase.Load reports for this command.
    Dim iCount As Integer = MyBase.Load(c)
    c.Dispose()
    Return iCount
  End Function

#End Region

#Region "GET BY METHODS AUTO CREATED"
  ''' <summary>
  ''' Get an object in this collection based on the PK_tblCaseProgram index on the CaseProgramID column (PRIMARY KEY)
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseProgram index on the CaseProgramID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseProgramID(ByVal pCaseProgramID As Integer) As cCaseProgram
    ' This searches only items already in the collection and does not touch the database. It
    ' returns Nothing when no match is loaded.
    Return (From C1 In Me Where C1.CaseProgramID = pCaseProgramID).FirstOrDefault
  End Function

#End Region

  <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseProgram", "CaseID", "tblCaseProgram", "CaseID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  <System.ComponentModel.Bindable(False)> _
Public Overridable Property ParentCase() As cCase
    Get
      ' This stays Nothing unless a parent case assigns itself.
      Return _FKP_Case
    End Get
    Set(ByVal value As cCase)
      _FKP_Case = value
    End Set
  End Property

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    ' Parent and context references are cleared only after base disposal has run.
    _FKP_Case = Nothing
    _GlobalClass = Nothing
  End Sub

End Class
