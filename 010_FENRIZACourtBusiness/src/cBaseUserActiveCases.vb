Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cBaseUserActiveCases
''' -----------------------------------------------------------------------------
''' <summary>
''' Collection of cUserActiveCase objects for tblUserActiveCase Table - (tblUserActiveCase table has no MS_Description Extended Property)
''' </summary>
''' <history>
''' 	[Administrator]	5/13/2018	Created
''' </history>
''' <CodeTemplate>Table_Collection</CodeTemplate>
<FENRIZATableInfo("tblUserActiveCase", "(tblUserActiveCase table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cUserActiveCase", CollectionClassName:="cUserActiveCases", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Serializable()> _
<System.ComponentModel.Description("Collection of cUserActiveCase objects for tblUserActiveCase Table - (tblUserActiveCase table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseUserActiveCases
    Inherits FENRIZABaseClassCollection(Of cUserActiveCase)
    ''' <summary>
    ''' Stays Nothing when the caller passes the shared global, so GlobalClass falls back to
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Set only when this collection is loaded as a child of a case. It is Nothing otherwise.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing
#Region " Class Definition "
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
        End Get
    End Property
    ''' <summary>
    ''' A database or global is kept only when it differs from the shared instance. Both
    ''' constructors then run Init.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub
    Public Sub New()
        Init()
    End Sub
#End Region
#Region " PKIndex Loading "
    ''' <summary>Load a collection based on the PK_tblUserActiveCase index on the UserActiveCaseID column (PRIMARY KEY)</summary>
    <IndexInfoItem("PK_tblUserActiveCase", "", True, True, True, "tblUserActiveCase", "UserActiveCaseID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblUserActiveCase index on the UserActiveCaseID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByUserActiveCaseID(ByVal pUserActiveCaseID As Integer) As Integer
        ' NOLOCK lets this read see rows from uncommitted transactions. The key is sent as a
        ' parameter and is not built into the SQL text.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE UserActiveCaseID = @UserActiveCaseID"
        Dim Command As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        Command.Parameters.Add(_DB.Param("@UserActiveCaseID", pUserActiveCaseID))
        LoadByUserActiveCaseID = Load(Command)
        ' The command is not kept, so it is disposed as soon as Load has run.
        Command.Dispose()
        Command = Nothing
    End Function
#End Region
#Region " PKIndex GetBy "
    ''' <summary>Get an object in this collection based on the PK_tblUserActiveCase index on the UserActiveCaseID column (PRIMARY KEY)</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblUserActiveCase index on the UserActiveCaseID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByUserActiveCaseID(ByVal pUserActiveCaseID As Integer) As cUserActiveCase
        ' Searches only items already loaded and makes no database call. Returns Nothing when no
        ' item matches, and the first item if several share the key.
        Return Me.Where(Function(x) x.UserActiveCaseID = pUserActiveCaseID).FirstOrDefault
    End Function
#End Region
#Region " Foreign Key "
    ''' <summary>Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
    <ForeignKeyTable("tblUserActiveCase", "CaseID", "tblUserActiveCase", "CaseID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property
#End Region
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The parent case and the global are only dereferenced, not disposed, so whoever else
        ' holds them can keep using them.
        _FKP_Case = Nothing
        _GlobalClass = Nothing 'Shared, don't dispose.
    End Sub
End Class
