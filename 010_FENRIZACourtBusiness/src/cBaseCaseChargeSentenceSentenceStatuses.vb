''' <summary>
''' An abstract, serializable collection of sentence-status records for one case charge sentence,
''' built on the shared FENRIZA collection base. Each constructor records an optional database and
''' global context and then calls Init. Rows are fetched by primary key with a parameterised query
''' and can then be looked up among the loaded items without another database call. A parent
''' sentence pointer is kept only when a caller sets it, and disposal releases it along with the
''' global context.
''' </summary>
<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseChargeSentenceSentenceStatus", "stores historic casecharge sentence statutses", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Collection, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSentenceSentenceStatus", CollectionClassName:="cCaseChargeSentenceSentenceStatuses", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseChargeSentenceSentenceStatus objects for tblCaseChargeSentenceSentenceStatus Table - stores historic casecharge sentence statutses")> _
Public MustInherit Class cBaseCaseChargeSentenceSentenceStatuses
		Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseChargeSentenceSentenceStatus)

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
      Get
        ' Returns the global supplied at construction, if any; otherwise it falls back to
        ' GlobalsShared, so collections built without a context all share one.
        If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
      End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until a caller assigns ParentCaseChargeSentence, which happens when this
    ''' collection is loaded as a child of a sentence.
    ''' </summary>
    Protected _FKP_CaseChargeSentence As cCaseChargeSentence = Nothing 'FK Parent pointer


    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
			MyBase.New(pDB)

      ' A private global is kept only when the argument is non-null and differs from the shared
      ' one, so passing Nothing or GlobalsShared leaves GlobalClass on the shared fallback.
      If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
      ' The database follows the same rule: only a non-null, non-shared connection is stored in
      ' _DB_.
      If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

      Init()
    End Sub
    Public Sub New()
			MyBase.New()
			Init()
		End Sub

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseChargeSentenceSentenceStatus", "", True, True, True, "tblCaseChargeSentenceSentenceStatus", "CaseChargeSentenceSentenceStatusID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseChargeSentenceSentenceStatus index on the CaseChargeSentenceSentenceStatusID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseChargeSentenceSentenceStatusID(ByVal pCaseChargeSentenceSentenceStatusID As Int32) As Int32
      ' The column list and table name come from the base class. WITH (NOLOCK) reads without
      ' shared locks, so the query may return uncommitted rows. The key is bound as a parameter
      ' rather than concatenated into the text.
      Dim lsql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeSentenceSentenceStatusID = @CaseChargeSentenceSentenceStatusID"
      Dim lCmd = _DB.GetCommand(lsql)
      Try
        lCmd.Parameters.Add(_DB.Param("@CaseChargeSentenceSentenceStatusID", pCaseChargeSentenceSentenceStatusID))
        LoadByCaseChargeSentenceSentenceStatusID = Load(lCmd)
      Finally
        ' The Finally block disposes the command even when parameter binding or Load throws.
        lCmd.Dispose()
      End Try

    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseChargeSentenceSentenceStatus index on the CaseChargeSentenceSentenceStatusID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseChargeSentenceSentenceStatusID(ByVal pCaseChargeSentenceSentenceStatusID As Int32) As cCaseChargeSentenceSentenceStatus
      ' This searches only the items already held in memory and runs no query, so a matching load
      ' must happen first.
      Return GetItemByFieldValue("CaseChargeSentenceSentenceStatusID", pCaseChargeSentenceSentenceStatusID)
    End Function


    <System.ComponentModel.Description("Returns a Single cCaseChargeSentence Item from tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseChargeSentenceSentenceStatus", "CaseChargeSentenceID", "tblCaseChargeSentenceSentenceStatus", "CaseChargeSentenceID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseChargeSentence() As cCaseChargeSentence
      Get
        Return _FKP_CaseChargeSentence
      End Get
      Set(ByVal value As cCaseChargeSentence)
        _FKP_CaseChargeSentence = value
      End Set
    End Property


    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' Base disposal runs first; then the parent and global references are cleared so this
      ' collection no longer keeps them reachable.
      MyBase.Dispose(disposing)

      _FKP_CaseChargeSentence = Nothing
      _GlobalClass = Nothing

    End Sub

End Class
