Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
'''--- < Summary >
''' <summary>
''' Collection of cCaseChargeSentenceSentenceProvision objects for tblCaseChargeSentenceSentenceProvision Table - Stores information about the sentence provisions for a record from tblCaseChargeSentence.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseChargeSentenceSentenceProvision", "Stores information about the sentence provisions for a record from tblCaseChargeSentence.", FENRIZATableInfo.eClassType.SingleAndCollection, FENRIZATableInfo.eCollectionOrItem.CollectionBase, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSentenceSentenceProvision", CollectionClassName:="cCaseChargeSentenceSentenceProvisions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseChargeSentenceSentenceProvision objects for tblCaseChargeSentenceSentenceProvision Table - Stores information about the sentence provisions for a record from tblCaseChargeSentence.")> _
Public MustInherit Class cBaseCaseChargeSentenceSentenceProvisions
  Inherits FENRIZABaseClassCollection(Of cCaseChargeSentenceSentenceProvision)

#Region "Private Variables"
  Protected _GlobalClass As cGlobal = Nothing
''' <summary>
''' Nothing in this class assigns this link. It stays Nothing unless the code that loads this
''' collection as a child of a sentence sets ParentCaseChargeSentence.
''' </summary>
Protected _FKP_CaseChargeSentence As cCaseChargeSentence = Nothing
#End Region

#Region "Properties"
  Public ReadOnly Property GlobalClass() As cGlobal
      Get
          ' When no private global was supplied, every caller gets the shared global. Code that
          ' needs this collection's own context must read GlobalClass rather than _GlobalClass.
          If _GlobalClass Is Nothing Then
              Return GlobalsShared
          Else
              Return _GlobalClass
          End If
      End Get
  End Property
#End Region
  '''--- < Summary >
  ''' <summary>
  ''' initializes a new instance of cCaseChargeSentenceSentenceProvisions with a FENRIZADatabase
  ''' </summary>
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
  MyBase.New(pDB)
      ' The override is kept only when it differs from the shared instance, so passing Nothing
      ' or GlobalsShared leaves _GlobalClass empty and GlobalClass falls back to the shared
      ' object.
      If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
      ' As with the global, the database field is set only for a non-shared instance, so the
      ' shared database is never stored as a private override.
      If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
      Init()
  End Sub

  '''--- < Summary >
  ''' <summary>
  ''' initializes a new instance of cCaseChargeSentenceSentenceProvisions with the shared FENRIZADatabase
  ''' </summary>
  Public Sub New()
      MyBase.New()
  ' This form uses the shared database and, with no private global, the shared global.
  Init()
  End Sub

#Region "Load Procedures"

  '''--- < Summary >
  ''' <summary>
  ''' Load a collection based on the PK_tblCaseChargeSentenceSentenceProvision index on the CaseChargeSentenceSentenceProvisionID column (PRIMARY KEY)
  ''' </summary>
  <IndexInfoItem("PK_tblCaseChargeSentenceSentenceProvision", "", True, True, True, "tblCaseChargeSentenceSentenceProvision", "CaseChargeSentenceSentenceProvisionID")> _
  <System.ComponentModel.Description("Load a collection based on the PK_tblCaseChargeSentenceSentenceProvision index on the CaseChargeSentenceSentenceProvisionID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeSentenceSentenceProvisionID(pCaseChargeSentenceSentenceProvisionID As Integer) As Integer
      ' WITH (NOLOCK) makes SQL Server read without shared locks, so the result can include rows
      ' from uncommitted transactions. The field list and table name come from the class, and
      ' only the id is sent as a parameter.
      Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & _
                           " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                           " WHERE CaseChargeSentenceSentenceProvisionID = @CaseChargeSentenceSentenceProvisionID"
      Dim dbComm As DbCommand = Me._DB.GetCommand(sSQL)

      Try
          dbComm.Parameters.Add(Me._DB.Param("@CaseChargeSentenceSentenceProvisionID", pCaseChargeSentenceSentenceProvisionID))
          LoadByCaseChargeSentenceSentenceProvisionID = Me.Load(dbComm)
      Finally
          ' The command is disposed only after Load has finished reading through it. The function
          ' returns whatever Load reports.
          dbComm.Dispose()
      End Try
  End Function
  '''--- < Summary >
  ''' <summary>
  ''' Load a collection based on the IX_tblCaseChargeSentenceSentenceProvision_CaseChargeSentenceID index on the CaseChargeSentenceID column
  ''' </summary>
  <IndexInfoItem("IX_tblCaseChargeSentenceSentenceProvision_CaseChargeSentenceID", "", False, False, False, "tblCaseChargeSentenceSentenceProvision", "CaseChargeSentenceID")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSentenceSentenceProvision_CaseChargeSentenceID index on the CaseChargeSentenceID column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseChargeSentenceID(pCaseChargeSentenceID As Integer) As Integer
      Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & _
                           " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                           " WHERE CaseChargeSentenceID = @CaseChargeSentenceID"
      Dim dbComm As DbCommand = Me._DB.GetCommand(sSQL)

      Try
          dbComm.Parameters.Add(Me._DB.Param("@CaseChargeSentenceID", pCaseChargeSentenceID))
          LoadByCaseChargeSentenceID = Me.Load(dbComm)
      Finally
          dbComm.Dispose()
      End Try
  End Function
  '''--- < Summary >
  ''' <summary>
  ''' Load a collection based on the IX_tblCaseChargeSentenceSentenceProvision_Sequence index on the Sequence column
  ''' </summary>
  <IndexInfoItem("IX_tblCaseChargeSentenceSentenceProvision_Sequence", "", False, False, False, "tblCaseChargeSentenceSentenceProvision", "Sequence")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSentenceSentenceProvision_Sequence index on the Sequence column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadBySequence(pSequence As Integer) As Integer
      ' The filter is on Sequence alone and is not scoped to a sentence, so provisions from
      ' different sentences that share a sequence number all load together.
      Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & _
                           " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                           " WHERE Sequence = @Sequence"
      Dim dbComm As DbCommand = Me._DB.GetCommand(sSQL)

      Try
          dbComm.Parameters.Add(Me._DB.Param("@Sequence", pSequence))
          LoadBySequence = Me.Load(dbComm)
      Finally
          dbComm.Dispose()
      End Try
  End Function
  '''--- < Summary >
  ''' <summary>
  ''' Load a collection based on the IX_tblCaseChargeSentenceSentenceProvision_ index on the SentenceProvision column
  ''' </summary>
  <IndexInfoItem("IX_tblCaseChargeSentenceSentenceProvision_", "", False, False, False, "tblCaseChargeSentenceSentenceProvision", "SentenceProvision")> _
  <System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSentenceSentenceProvision_ index on the SentenceProvision column")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadBySentenceProvision(pSentenceProvision As String) As Integer
      ' The provision text is matched exactly by the database comparison and is passed as a
      ' parameter, not spliced into the SQL.
      Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & _
                           " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                           " WHERE SentenceProvision = @SentenceProvision"
      Dim dbComm As DbCommand = Me._DB.GetCommand(sSQL)

      Try
          dbComm.Parameters.Add(Me._DB.Param("@SentenceProvision", pSentenceProvision))
          LoadBySentenceProvision = Me.Load(dbComm)
      Finally
          dbComm.Dispose()
      End Try
  End Function

#End Region

#Region "IndexBasedGetBy"

  '''--- < Summary >
  ''' <summary>
  ''' Get an object in this collection based on the PK_tblCaseChargeSentenceSentenceProvision index on the CaseChargeSentenceSentenceProvisionID column (PRIMARY KEY)
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseChargeSentenceSentenceProvision index on the CaseChargeSentenceSentenceProvisionID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSentenceSentenceProvisionID(pCaseChargeSentenceSentenceProvisionID As Integer) As cCaseChargeSentenceSentenceProvision
      ' This searches only items already in the collection and does not query the database. The
      ' result is cast to the item type, so a non-matching type would throw.
      GetByCaseChargeSentenceSentenceProvisionID = DirectCast(Me.GetItemByFieldValue("CaseChargeSentenceSentenceProvisionID", pCaseChargeSentenceSentenceProvisionID), cCaseChargeSentenceSentenceProvision)
  End Function
  '''--- < Summary >
  ''' <summary>
  ''' Get an object in this collection based on the IX_tblCaseChargeSentenceSentenceProvision_CaseChargeSentenceID index on the CaseChargeSentenceID column
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSentenceSentenceProvision_CaseChargeSentenceID index on the CaseChargeSentenceID column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseChargeSentenceID(pCaseChargeSentenceID As Integer) As cCaseChargeSentenceSentenceProvision
      ' The CaseChargeSentenceID index is not unique, so several loaded items can match.
      ' GetItemByFieldValue decides which single item comes back.
      GetByCaseChargeSentenceID = DirectCast(Me.GetItemByFieldValue("CaseChargeSentenceID", pCaseChargeSentenceID), cCaseChargeSentenceSentenceProvision)
  End Function
  '''--- < Summary >
  ''' <summary>
  ''' Get an object in this collection based on the IX_tblCaseChargeSentenceSentenceProvision_Sequence index on the Sequence column
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSentenceSentenceProvision_Sequence index on the Sequence column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySequence(pSequence As Integer) As cCaseChargeSentenceSentenceProvision
      ' Sequence is not unique across sentences, so more than one loaded item can match. Which
      ' one is returned is left to GetItemByFieldValue.
      GetBySequence = DirectCast(Me.GetItemByFieldValue("Sequence", pSequence), cCaseChargeSentenceSentenceProvision)
  End Function
  '''--- < Summary >
  ''' <summary>
  ''' Get an object in this collection based on the IX_tblCaseChargeSentenceSentenceProvision_ index on the SentenceProvision column
  ''' </summary>
  <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSentenceSentenceProvision_ index on the SentenceProvision column")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetBySentenceProvision(pSentenceProvision As String) As cCaseChargeSentenceSentenceProvision
      GetBySentenceProvision = DirectCast(Me.GetItemByFieldValue("SentenceProvision", pSentenceProvision), cCaseChargeSentenceSentenceProvision)
  End Function

#End Region

#Region "Foreign Key Parent Properties and Methods (References To Parent Items)"

  '''--- < Summary >
  ''' <summary>
  ''' Returns a Single cCaseChargeSentence Item from tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  ''' </summary>
  <System.ComponentModel.Description("Returns a Single cCaseChargeSentence Item from tblCaseChargeSentence (Stores information about the sentencing for a case charge.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  <ForeignKeyTable("tblCaseChargeSentenceSentenceProvision", "CaseChargeSentenceID", "tblCaseChargeSentenceSentenceProvision", "CaseChargeSentenceID", ParentLink:=True, CascadeSave:=True)> _
  Public Overridable Property ParentCaseChargeSentence() As cCaseChargeSentence
      Get
          ' This returns Nothing when the collection was loaded directly by one of the Load
          ' methods rather than through its parent sentence.
          Return _FKP_CaseChargeSentence
      End Get
      Set(ByVal value As cCaseChargeSentence)
          ' The parent is stored by reference only. Assigning it does not change the
          ' CaseChargeSentenceID of any loaded item.
          _FKP_CaseChargeSentence = value
      End Set
  End Property

#End Region

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' The base class is disposed first. The parent and global references are then dropped so a
      ' disposed collection does not keep them reachable.
      MyBase.Dispose(disposing)

      _FKP_CaseChargeSentence = Nothing
      _GlobalClass = Nothing
  End Sub

End Class
