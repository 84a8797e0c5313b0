Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCheckAccountApprovalLevel objects for tblCheckAccountApprovalLevel Table - Used to associate the different print approval levels and their corresponding max amounts that checks of a specific check account must go through before getting printed.
''' </summary>
''' <remarks></remarks>
<FENRIZATableInfo("tblCheckAccountApprovalLevel", _
              "Used to associate the different print approval levels and their corresponding max amounts that checks of a specific check account must go through before getting printed.", _
              FENRIZATableInfo.eClassType.Database, FENRIZATableInfo.eCollectionOrItem.Collection, _
              ExcludeAudit:=False, ExcludeModify:=False, _
              SingleClassName:="cCheckAccountApprovalLevel", _
              CollectionClassName:="cCheckAccountApprovalLevels", _
              HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Serializable()> _
<description("Collection of cCheckAccountApprovalLevel objects for tblCheckAccountApprovalLevel Table - Used to associate the different print approval levels and their corresponding max amounts that checks of a specific check account must go through before getting printed.")> _
Public MustInherit Class cBaseCheckAccountApprovalLevels
    Inherits FENRIZABaseClassCollection(Of cCheckAccountApprovalLevel)
    ''' <summary>
    ''' Set only when the constructor gets a global object other than the shared one. Otherwise
    ''' it stays Nothing and GlobalClass falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Never returns the field while it is Nothing. A collection built without its own
            ' global object reads GlobalsShared instead.
            If _GlobalClass Is Nothing = False Then 'top shared if availible, otherwise modules object
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base gets pDB first. The lines below only decide whether a database or global
        ' object of its own is stored.
        MyBase.new(pDB)
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty. Both cases then
        ' read GlobalsShared.
        If pGlobal Is Nothing = False AndAlso pGlobal Is GlobalsShared = False Then
            _GlobalClass = pGlobal
        End If
        ' Same rule for the database: _DB_ is stored only for a database other than
        ' DataBaseShared.
        If pDB Is DataBaseShared = False AndAlso pDB Is Nothing = False Then
            _DB_ = pDB
        End If
        ' Init runs last, so it already sees the global object and database chosen above.
        Init()
    End Sub

    ''' <summary>
    ''' Gets no database or global object, so GlobalClass resolves to GlobalsShared. Init still
    ''' runs so the collection is usable for binding.
    ''' </summary>
    Public Sub New()
        'does nothing.
        'required for binding into the gui.
        Init()
    End Sub

    ''' <summary>
    '''  Load a collection based on the PK_tblCheckAccountApprovalLevel index on the CheckAccountApprovalLevelID column (PRIMARY KEY)
    ''' </summary>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblCheckAccountApprovalLevel",
           "", True, True, True,
           "tblCheckAccountApprovalLevel", "CheckAccountApprovalLevelID"),
    description("Load a collection based on the PK_tblCheckAccountApprovalLevel index on the CheckAccountApprovalLevelID column (PRIMARY KEY)"),
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCheckAccountApprovalLevelID(ByVal pCheckAccountApprovalLevelID As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted
        ' transactions can be returned. The ID goes in as a parameter, not as text in the SQL.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CheckAccountApprovalLevelID = @CheckAccountApprovalLevelID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)
        cmd.Parameters.Add(_DB.Param("@CheckAccountApprovalLevelID", pCheckAccountApprovalLevelID))
        ' Returns whatever Load reports for this command, unchanged.
        Dim retval As Integer = Load(cmd)
        cmd.Dispose()
        Return retval
    End Function

    ''' <summary>
    '''  Get an object in this collection based on the PK_tblCheckAccountApprovalLevel index on the CheckAccountApprovalLevelID column (PRIMARY KEY)
    ''' </summary>
    ''' <remarks></remarks>
    <description("Get an object in this collection based on the PK_tblCheckAccountApprovalLevel index on the CheckAccountApprovalLevelID column (PRIMARY KEY)"),
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCheckAccountApprovalLevelID(ByVal pCheckAccountApprovalLevelID As Integer) As cCheckAccountApprovalLevel
        ' Looks only at items already held in this collection, so a Load call must come first.
        Return GetItemByFieldValue("CheckAccountApprovalLevelID", pCheckAccountApprovalLevelID)
    End Function

    ''' <summary>
    ''' Filled only when this collection is loaded as a child of an approval level. Otherwise it
    ''' stays Nothing.
    ''' </summary>
    Protected _FKP_ApprovalLevel As cApprovalLevel = Nothing
    ''' <summary>
    ''' Returns a Single cApprovalLevel Item from tblApprovalLevel (Stores information about check print approval levels.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblCheckAccountApprovalLevel", "ApprovalLevelID", "tblCheckAccountApprovalLevel", "ApprovalLevelID", ParentLink:=True, CascadeSave:=True)> _
    <Category("ForeignKeyParent")> _
    <Browsable(False)> _
    <ListBindable(False)> _
    <Bindable(False)> _
    <description("Returns a Single cApprovalLevel Item from tblApprovalLevel (Stores information about check print approval levels.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentApprovalLevel() As cApprovalLevel
        Get
            Return Me._FKP_ApprovalLevel
        End Get
        Set(ByVal value As cApprovalLevel)
            Me._FKP_ApprovalLevel = value
        End Set
    End Property

    ''' <summary>
    ''' Filled only when this collection is loaded as a child of a check account. Otherwise it
    ''' stays Nothing.
    ''' </summary>
    Protected _FKP_CheckAccount As cCheckAccount = Nothing
    ''' <summary>
    ''' Returns a Single cCheckAccount Item from tblCheckAccount (Contains Check Account information for the source of the checks) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblCheckAccountApprovalLevel", "CheckAccountID", "tblCheckAccountApprovalLevel", "CheckAccountID", ParentLink:=True, CascadeSave:=True)> _
    <Category("ForeignKeyParent")> _
    <Browsable(False)> _
    <ListBindable(False)> _
    <Bindable(False)> _
    <description("Returns a Single cCheckAccount Item from tblCheckAccount (Contains Check Account information for the source of the checks) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentCheckAccount() As cCheckAccount
        Get
            Return Me._FKP_CheckAccount
        End Get
        Set(ByVal value As cCheckAccount)
            Me._FKP_CheckAccount = value
        End Set
    End Property

    ''' <summary>
    ''' The base disposes first. Then the parent links and the global reference are cleared so
    ''' this collection no longer holds them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_ApprovalLevel = Nothing
        _FKP_CheckAccount = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
