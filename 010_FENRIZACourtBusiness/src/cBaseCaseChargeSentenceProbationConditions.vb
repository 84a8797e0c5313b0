' Provides the base collection of probation-condition rows for case charge sentences. It can load
' rows from the database by primary key, by owning sentence ID or by condition code, and it can
' pick out a single item by the same fields. Each LoadBy method builds a parameterised SELECT from
' the class's field list and table name, passes the command to the inherited Load and returns
' Load's integer result. Database and globals default to the shared instances held by
' CourtDataLayer unless the constructor receives different ones. An owning sentence can be
' attached through ParentCaseChargeSentence.
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


'Begin Class
<Serializable()> _
<FENRIZATableInfo("tblCaseChargeSentenceProbationCondition", "Stores information about probation conditions for a record from tblCaseChargeSentence.", FENRIZATableInfo.eClassType.CollectionClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSentenceProbationCondition", CollectionClassName:="cCaseChargeSentenceProbationConditions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseChargeSentenceProbationCondition objects for tblCaseChargeSentenceProbationCondition Table - Stores information about probation conditions for a record from tblCaseChargeSentence.")> _
Public MustInherit Class cBaseCaseChargeSentenceProbationConditions
  Inherits FENRIZABaseClassCollection(Of cCaseChargeSentenceProbationCondition)
  ''' <summary>
  ''' Stays Nothing when the caller passes no globals or passes the shared instance, so that
  ''' GlobalClass falls back to CourtDataLayer.GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' Checked on every read, so clearing the field (as Dispose does) makes later reads return
      ' the shared globals again.
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property


  ''' <summary>
  ''' Holds the owning sentence only after something assigns ParentCaseChargeSentence; nothing in
  ''' this class sets it otherwise.
  ''' </summary>
  Protected _FKP_CaseChargeSentence As cCaseChargeSentence = Nothing


  ''' <summary>
  ''' Stores an argument only when it is non-Nothing and differs from the shared instance. Passing
  ''' Nothing or the shared object therefore behaves the same as relying on the defaults.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    Call MyBase.New(pDB)
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If
    ' Called after both optional fields are assigned, so Init runs with the final database and
    ' globals choice in place.
    Call Init()
  End Sub
  Public Sub New()
    ' No globals are stored here, so GlobalClass always resolves to CourtDataLayer.GlobalsShared
    ' for collections built this way.
    Call MyBase.New()
    Call Init()
  End Sub


  <IndexInfoItem("PK_tblCaseChargeSentenceProbationCondition", "", True, True, True, "tblCaseChargeSentenceProbationCondition", "CaseChargeSentenceProbationConditionID")> _
  <Description("Load a collection based on the PK_tblCaseChargeSentenceProbationCondition index on the CaseChargeSentenceProbationConditionID column (PRIMARY KEY)")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeSentenceProbationConditionID(ByVal pCaseChargeSentenceProbationConditionID As Integer) As Integer
    ' The key value is bound as a parameter rather than concatenated into the SQL. WITH (NOLOCK)
    ' lets the read skip waiting on locks, so rows from uncommitted transactions can be returned.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceProbationConditionID = @CaseChargeSentenceProbationConditionID"
    Dim cmd As DbCommand = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@CaseChargeSentenceProbationConditionID", pCaseChargeSentenceProbationConditionID))
    LoadByCaseChargeSentenceProbationConditionID = Load(cmd)
    ' The command is released only after Load has finished with it.
    cmd.Dispose()
  End Function


  <IndexInfoItem("IX_tblCaseChargeSentenceProbationCondition_CaseChargeSentenceID", "", False, False, False, "tblCaseChargeSentenceProbationCondition", "CaseChargeSentenceID")> _
  <Description("Load a collection based on the IX_tblCaseChargeSentenceProbationCondition_CaseChargeSentenceID index on the CaseChargeSentenceID column")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeSentenceID(ByVal pCaseChargeSentenceID As Integer) As Integer
    ' The index is not unique, so one sentence ID can bring in several rows; a sentence with three
    ' conditions loads three items.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceID = @CaseChargeSentenceID"
    Dim cmd As DbCommand = _DB.GetCommand(sSQL)
    cmd.Parameters.Add(_DB.Param("@CaseChargeSentenceID", pCaseChargeSentenceID))
    LoadByCaseChargeSentenceID = Load(cmd)
    cmd.Dispose()
  End Function

  <IndexInfoItem("IX_tblCaseChargeSentenceProbationCondition_ProbationConditionCode", "", False, False, False, "tblCaseChargeSentenceProbationCondition", "ProbationConditionCode")> _
  <Description("Load a collection based on the IX_tblCaseChargeSentenceProbationCondition_ProbationConditionCode index on the ProbationConditionCode column")> _
  <Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByProbationConditionCode(ByVal pProbationConditionCode As String) As Integer
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ProbationConditionCode = @ProbationConditionCode"
    Dim cmd As DbCommand = _DB.GetCommand(sSQL)
    ' The code is passed as a string parameter, so the match is decided by the database's
    ' comparison rules for that column.
    cmd.Parameters.Add(_DB.Param("@ProbationConditionCode", pProbationConditionCode))
    LoadByProbationConditionCode = Load(cmd)
    cmd.Dispose()
  End Function


  <Description("Get an object in this collection based on the PK_tblCaseChargeSentenceProbationCondition index on the CaseChargeSentenceProbationConditionID column (PRIMARY KEY)")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSentenceProbationConditionID(ByVal pCaseChargeSentenceProbationConditionID As Integer) As cCaseChargeSentenceProbationCondition
    ' Delegates to the inherited GetItemByFieldValue, matching on the column name given as a
    ' string.
    Return GetItemByFieldValue("CaseChargeSentenceProbationConditionID", pCaseChargeSentenceProbationConditionID)
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceProbationCondition_CaseChargeSentenceID index on the CaseChargeSentenceID column")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSentenceID(ByVal pCaseChargeSentenceID As Integer) As cCaseChargeSentenceProbationCondition
    ' Returns one item even when several rows can share a sentence ID.
    Return GetItemByFieldValue("CaseChargeSentenceID", pCaseChargeSentenceID)
  End Function

  <Description("Get an object in this collection based on the IX_tblCaseChargeSentenceProbationCondition_ProbationConditionCode index on the ProbationConditionCode column")> _
  <Category("IndexBasedGetBy")> _
  Public Overridable Function GetByProbationConditionCode(ByVal pProbationConditionCode As String) As cCaseChargeSentenceProbationCondition
    Return GetItemByFieldValue("ProbationConditionCode", pProbationConditionCode)
  End Function

  ''' <summary>
  ''' The attribute marks this as the parent link with cascading save. The getter simply returns
  ''' whatever was last assigned, or Nothing.
  ''' </summary>
  <ForeignKeyTable("tblCaseChargeSentenceProbationCondition", "CaseChargeSentenceID", "tblCaseChargeSentenceProbationCondition", "CaseChargeSentenceID", ParentLink:=True, CascadeSave:=True)> _
  <Description("Returns a Single cCaseChargeSentence Item from tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
  Public Overridable Property ParentCaseChargeSentence() As cCaseChargeSentence
    Get
      Return _FKP_CaseChargeSentence
    End Get
    Set(ByVal value As cCaseChargeSentence)
      _FKP_CaseChargeSentence = value
    End Set
  End Property

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Base disposal runs first; the parent and globals references are then dropped so the
    ' collection no longer keeps them alive.
    MyBase.Dispose(disposing)
    _FKP_CaseChargeSentence = Nothing
    _GlobalClass = Nothing
  End Sub
End Class
'End Class
