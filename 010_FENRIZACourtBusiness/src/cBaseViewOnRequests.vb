Imports System.Data.Common
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Imports FENRIZA.Court.DataLayer

''' <summary>
''' Colection of cViewOnRequest objects for tblViewOnRequest Table
'''   Holds information regarding view on requests for casedockets.
''' </summary>
<fenriZaTableInfo("tblViewOnRequest", "Holds information regarding view on requests for casedockets.", ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cViewOnRequest", CollectionClassName:="cViewOnRequests", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Serializable()> _
<ComponentModel.Description("Collection of cViewOnRequest objects for tblViewOnRequest Table - Holds information regarding view on requests for casedockets.")> _
Public MustInherit Class cBaseViewOnRequests
  Inherits FENRIZABaseClassCollection(Of cViewOnRequest)

#Region "Special Components that must be initialized in the initalize routine"
  'Holds general Global information
  <NonSerialized()> Protected _GlobalClass As cGlobal
  ''' <summary>
  ''' Global Class that contains major shared code and properties
  ''' </summary>
  ''' <remarks>Lazy load design, can NOT use before DataBase Connection is made!</remarks>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' A global passed to the constructor wins; otherwise the shared instance is read on every
      ' call, so this field stays Nothing when the shared global itself was passed in.
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property
#End Region

#Region "Foreign Key Parent Classes"
  ''' <summary>
  ''' Not serialized, so after deserialization ParentCaseDocket is Nothing until it is set again.
  ''' </summary>
  <NonSerialized()> Protected _FKP_CaseDocket As cCaseDocket
#End Region

#Region "Constructors and Special Initializors, Destructors, and the Load method"
  ''' <summary>
  ''' New Collection Class with the ability to pass in specific DB and or Global
  ''' </summary>
  ''' <param name="pDB">Optional FENRIZADataBase</param>
  ''' <param name="pGlobal">Optional cGlobal</param>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)

    'Optional Passed in global or db, if passed in will overwrite the defaults!
    If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
    ' A database equal to the shared one is not stored here, so only a distinct connection
    ' overrides the default held by the base class.
    If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

    ' Init runs after the overrides above so that it sees the passed-in database and global.
    Init()
  End Sub

  Public Sub New()
    ' No database or global is given here, so this collection runs on the shared defaults.
    Init()
  End Sub

  ''' <summary>
  ''' Load a collection based on the IX_tblViewOnRequest_CaseDocketID index on the CaseDocketID column
  ''' </summary>
  <IndexInfoItem("IX_tblViewOnRequest_CaseDocketID", "", False, False, False, "tblViewOnRequest", "CaseDocketID")> _
  <ComponentModel.Description("Load a collection based on the IX_tblViewOnRequest_CaseDocketID index on the CaseDocketID column")> _
  <ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCaseDocketID(ByVal pCaseDocketID As Integer) As Integer

    ' this is a fully delegated query
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CaseDocketID = @CaseDocketID"
    ' WITH (NOLOCK) lets this read see rows from uncommitted transactions and skips shared
    ' locks.
    Dim cmdSelect As DbCommand = _DB.GetCommand(sSQL)

    ' The id is sent as a parameter instead of being joined into the SQL text.
    cmdSelect.Parameters.Add(_DB.Param("@CaseDocketID", pCaseDocketID))

    Dim i As Integer
    Try
      i = Load(cmdSelect)
    Finally
      ' The command is disposed only after Load has finished reading from it.
      cmdSelect.Dispose()
    End Try

    Return i
  End Function

  ''' <summary>
  ''' Load a collection based on the PK_tblViewOnRequest index on the ViewOnRequestID column (PRIMARY KEY)
  ''' </summary>
  <IndexInfoItem("PK_tblViewOnRequest", "", True, True, True, "tblViewOnRequest", "ViewOnRequestID")> _
  <ComponentModel.Description("Load a collection based on the PK_tblViewOnRequest index on the ViewOnRequestID column (PRIMARY KEY)")> _
  <ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByViewOnRequestID(ByVal pViewOnRequestID As Integer) As Integer

    ' this is a fully delegated query
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE ViewOnRequestID = @ViewOnRequestID"
    Dim cmdSelect As DbCommand = _DB.GetCommand(sSQL)

    cmdSelect.Parameters.Add(_DB.Param("@ViewOnRequestID", pViewOnRequestID))

    Dim i As Integer
    Try
      i = Load(cmdSelect)
    Finally
      cmdSelect.Dispose()
    End Try

    Return i
  End Function

  ''' <summary>
  ''' Destructor that Reset Stuff
  ''' </summary>
  ''' <param name="disposing">boolean if disposing</param>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Clearing these fields drops the references only; the parent docket and the global are not
    ' disposed.
    MyBase.Dispose(disposing)

    'Set Parent to nothing, now that we have vanished, so will they.
    _FKP_CaseDocket = Nothing
    'dispose of global pointers
    _GlobalClass = Nothing
  End Sub
#End Region 'Constructors and Special Initializors, Destructors, and the Load method

#Region "GetBy Methods"
  ''' <summary>
  ''' Get an object in this collection based on the IX_tblViewOnRequest_CaseDocketID index on the CaseDocketID column
  ''' </summary>
  <ComponentModel.Description("Get an object in this collection based on the IX_tblViewOnRequest_CaseDocketID index on the CaseDocketID column")> _
  <ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByCaseDocketID(ByVal pCaseDocketID As Integer) As cViewOnRequest
    ' CaseDocketID is a non-unique index, so several requests can match; only the first one held
    ' in memory is returned, or Nothing. The database is not queried.
    Return Me.Where(Function(x) x.CaseDocketID = pCaseDocketID).FirstOrDefault
  End Function

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblViewOnRequest index on the ViewOnRequestID column (PRIMARY KEY)
  ''' </summary>
  <ComponentModel.Description("Get an object in this collection based on the PK_tblViewOnRequest index on the ViewOnRequestID column (PRIMARY KEY)")> _
  <ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByViewOnRequestID(ByVal pViewOnRequestID As Integer) As cViewOnRequest
    ' This is the primary key, so at most one item matches; Nothing means the record is not in
    ' this collection, even if it exists in the table.
    Return Me.Where(Function(x) x.ViewOnRequestID = pViewOnRequestID).FirstOrDefault
  End Function
#End Region 'GetBy Methods

#Region "Foreign Key Parents Pointers"
  ''' <summary>
  ''' Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.)
  '''   based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
  ''' </summary>
  <ForeignKeyTable("tblViewOnRequest", "CaseDocketID", "tblViewOnRequest", "CaseDocketID", ParentLink:=True, CascadeSave:=True)> _
  <ComponentModel.Description("Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <ComponentModel.Browsable(False), _
   ComponentModel.ListBindable(False), _
   ComponentModel.Bindable(False), _
   ComponentModel.Category("ForeignKeyParent")> _
  Public Overridable Property ParentCaseDocket() As cCaseDocket
    Get
      ' Nothing unless this collection was loaded as a child and the parent was assigned.
      Return _FKP_CaseDocket
    End Get
    Set(ByVal value As cCaseDocket)
      _FKP_CaseDocket = value
    End Set
  End Property
#End Region 'Foreign Key Parents

End Class 'cBaseViewOnRequests
