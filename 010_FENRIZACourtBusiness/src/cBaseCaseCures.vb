Option Explicit On
Option Strict On

Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cCaseCure objects for tblCaseCure Table - (tblCaseCure table has no MS_Description Extended Property)
''' </summary>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseCure", "(tblCaseCure table has no MS_Description Extended Property)", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Item, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseCure", CollectionClassName:="cCaseCures", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cCaseCure objects for tblCaseCure Table - (tblCaseCure table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseCures
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseCure)

#Region "Property Variables"
    ''' <summary>
    ''' Courts Specific Global Class, should always be populated!
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Class Properties"

    ''' <summary>
    ''' Courts Specific Global Class, should always be populated!
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A stored global wins; otherwise the shared global is returned, looked up on each
            ' read.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared()
        End Get
    End Property

#End Region

#Region "Constructors"

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

    MyBase.New(pDB)

    ' Only a global other than the shared one and a non-null database other than the shared one
    ' are kept; Nothing or the shared instances leave the fallbacks in place.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared() Then _GlobalClass = pGlobal
    If pDB IsNot (CourtDataLayer.DataBaseShared) AndAlso pDB IsNot Nothing Then _DB_ = pDB

    ' Init runs last so an override sees the global and database chosen above.
    Init()

  End Sub

  Public Sub New()
    Init()
  End Sub

#End Region

#Region "IndexBasedLoadBy"

  '''<summary>
  '''Load a collection based on the PK_tblCaseCure index on the CaseCureID column (PRIMARY KEY)
  '''</summary>
  <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseCure", "", True, True, True, "tblCaseCure", "CaseCureID"), System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the PK_tblCaseCure index on the CaseCureID column (PRIMARY KEY)")> Public Overridable Function LoadByCaseCureID(ByVal pCaseCureID As Integer) As Integer

    ' Only the key value is a parameter; the field list and table name come from the class itself.
    ' WITH (NOLOCK) reads without shared locks, so rows from uncommitted transactions can be
    ' returned.
    Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE " & _
            "CaseCureID = @CaseCureID"

    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

    cmd.Parameters.Add(_DB.Param("@CaseCureID", pCaseCureID))
    ' Whatever Load returns is passed back unchanged; the command is disposed only after Load is
    ' done with it.
    Dim iReturn As Integer = Load(cmd)
    cmd.Dispose()
    Return iReturn

  End Function
#End Region

#Region "IndexBasedGetBy"

  '''<summary>
  '''Get an object in this collection based on the PK_tblCaseCure index on the CaseCureID column (PRIMARY KEY)
  '''</summary>
  <System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseCure index on the CaseCureID column (PRIMARY KEY)")> Public Overridable Function GetByCaseCureID(ByVal pCaseCureID As Integer) As cCaseCure

    ' Searches only items already in the collection, never the database. Returns Nothing when no
    ' item matches, and the first match if the key appears more than once.
    Return Me.Where(Function(x) x.CaseCureID = pCaseCureID).FirstOrDefault

  End Function
#End Region

#Region "Base Relationships"

  '''<summary>
  '''Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  '''</summary>
  <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseCure", "CaseID", "tblCaseCure", "CaseID", ParentLink:=True, CascadeSave:=True), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Category("ForeignKeyParent"), System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> Public Overridable Property ParentCase() As cCase
    Get
      ' Nothing unless a caller assigned it; this getter never loads the parent case.
      Return _FKP_Case
    End Get
    Set(ByVal Value As cCase)
      _FKP_Case = Value
    End Set
  End Property
  Protected _FKP_Case As cCase = Nothing

#End Region

#Region "Dispose"

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    MyBase.Dispose(disposing)

    ' References are cleared after the base dispose, so ParentCase reads Nothing and GlobalClass
    ' falls back to the shared global.
    _FKP_Case = Nothing
    _GlobalClass = Nothing


  End Sub

#End Region

End Class
