Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' <summary>
''' Collection of cCaseFeeInterest objects for tblCaseFeeInterest Table - Stores information about sources of interest for a casefee.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseFeeInterest", "Stores information about sources of interest for a casefee.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeInterest", CollectionClassName:="cCaseFeeInterests", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseFeeInterest objects for tblCaseFeeInterest Table - Stores information about sources of interest for a casefee.")> _
Public MustInherit Class cBaseCaseFeeInterests
    Inherits FENRIZABaseClassCollection(Of cCaseFeeInterest)

    '-- used to track the parents so that we can set the foreign key fields and disconnect from parent
    '-- Foreign Key linked parents

    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_CaseFee As cCaseFee = Nothing
    ''' <summary>
    ''' Specifies the global object to get settings from.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An own global is stored only when one other than the shared global was passed in, so
            ' a missing or shared global always resolves to GlobalsShared here.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else : Return _GlobalClass
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Pass in the global object to get settings from and 
        '   Pass in the DB to use, only do this if realtime logging is the logging mode
        '       otherwise, we don't need a unique db connection for just select statements
        '''''''''''''''''''''''''''''''''''''''''''''''''''
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal

        '-- by default is uses the shared database connection
        '--    YOU CAN (but should not unless you have an instance of FENRIZAData that you allocated) specify DB to use
        '--        But you will probably regret it
        If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then
            ' The connection is replaced only by one that is neither Nothing nor the shared
            ' connection. Otherwise the base constructor's setup stands.
            _DB_ = pDB
        End If
        ' Init runs last, after the global and connection fields are set.
        Init()
    End Sub
    Public Sub New()
        Init()
    End Sub

    '--- Index Based Loaders
    <IndexInfoItem("PK_tblCaseFeeInterest", "", True, True, True, "tblCaseFeeInterest", "CaseFeeInterestID")> _
    <Description("Load a collection based on the PK_tblCaseFeeInterest index on the CaseFeeInterestID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseFeeInterestID(ByVal pCaseFeeInterestID As Int32) As Integer
        ' WITH (NOLOCK) reads without waiting on locks, so rows from uncommitted transactions can
        ' appear. The ID goes in as a parameter, not as text in the SQL.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeInterestID = @CaseFeeInterestID"
        Dim sql_command As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        sql_command.Parameters.Add(_DB.Param("@CaseFeeInterestID", pCaseFeeInterestID))

        ' Whatever Load returns becomes the result. The command is disposed only after Load
        ' returns.
        LoadByCaseFeeInterestID = Load(sql_command)
        sql_command.Dispose()
    End Function
    <IndexInfoItem("IX_tblCaseFeeInterest_InterestTypeID", "", False, False, False, "tblCaseFeeInterest", "InterestTypeID")> _
    <Description("Load a collection based on the IX_tblCaseFeeInterest_InterestTypeID index on the InterestTypeID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByInterestTypeID(ByVal pInterestTypeID As Int32) As Integer
        ' InterestTypeID is not unique, so this can load many rows.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE InterestTypeID = @InterestTypeID"
        Dim sql_command As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        sql_command.Parameters.Add(_DB.Param("@InterestTypeID", pInterestTypeID))

        LoadByInterestTypeID = Load(sql_command)
        sql_command.Dispose()
    End Function
    <IndexInfoItem("IX_tblCaseFeeInterest_CaseFeeID", "", False, False, False, "tblCaseFeeInterest", "CaseFeeID")> _
    <Description("Load a collection based on the IX_tblCaseFeeInterest_CaseFeeID index on the CaseFeeID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseFeeID(ByVal pCaseFeeID As Int32) As Integer
        ' CaseFeeID is not unique, so one fee can load several interest rows.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"
        Dim sql_command As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        sql_command.Parameters.Add(_DB.Param("@CaseFeeID", pCaseFeeID))

        LoadByCaseFeeID = Load(sql_command)
        sql_command.Dispose()
    End Function


    '--- Index Based Getters
    <Description("Get an object in this collection based on the PK_tblCaseFeeInterest index on the CaseFeeInterestID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseFeeInterestID(ByVal pCaseFeeInterestID As Int32) As cCaseFeeInterest
        Return GetItemByFieldValue("CaseFeeInterestID", pCaseFeeInterestID)
    End Function
    <Description("Get an object in this collection based on the IX_tblCaseFeeInterest_InterestTypeID index on the InterestTypeID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByInterestTypeID(ByVal pInterestTypeID As Int32) As cCaseFeeInterest
        ' Several loaded items can share an InterestTypeID, but only one item is returned.
        Return GetItemByFieldValue("InterestTypeID", pInterestTypeID)
    End Function
    <Description("Get an object in this collection based on the IX_tblCaseFeeInterest_CaseFeeID index on the CaseFeeID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseFeeID(ByVal pCaseFeeID As Int32) As cCaseFeeInterest
        ' Several loaded items can share a CaseFeeID, but only one item is returned.
        Return GetItemByFieldValue("CaseFeeID", pCaseFeeID)
    End Function


    <ForeignKeyTable("tblCaseFeeInterest", "CaseFeeID", "tblCaseFeeInterest", "CaseFeeID", ParentLink:=True, CascadeSave:=True), Category("ForeignKeyParent"), Bindable(False), ListBindable(False), Browsable(False)> _
    <Description("Returns a Single cCaseFee Item from tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentCaseFee() As cCaseFee
        Get
            ' This stays Nothing until a parent fee is assigned, for example when the collection
            ' is loaded as a child.
            Return _FKP_CaseFee
        End Get
        Set(value As cCaseFee)
            _FKP_CaseFee = value
        End Set
    End Property


    '------- Dispose properly
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first. Then the parent fee and global references are dropped, so
        ' this collection no longer keeps them alive.
        MyBase.Dispose(disposing)
        _FKP_CaseFee = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
