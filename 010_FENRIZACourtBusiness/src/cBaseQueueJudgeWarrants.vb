Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' A ADO.NET Strongly typed containing collection used for handling Loading/Saving/Deleting related cQueueJudgeWarrant object(s).  Link a Queue Query between a Judge and a Case Process Action (aka Warrant)
''' </summary>
''' <remarks></remarks>
<Serializable(), FENRIZATableInfo("tblQueueJudgeWarrant", "Link a Queue Query between a Judge and a Case Process Action (aka Warrant)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQueueJudgeWarrant", CollectionClassName:="cQueueJudgeWarrants", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cQueueJudgeWarrant objects for tblQueueJudgeWarrant Table - Link a Queue Query between a Judge and a Case Process Action (aka Warrant)")>
Public MustInherit Class cBaseQueueJudgeWarrants
    Inherits FENRIZABaseClassCollection(Of cQueueJudgeWarrant)

#Region "Members and Properties"

    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_Party As cParty = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' This is Nothing after the default constructor, when GlobalsShared was passed, or
            ' after Dispose. In each case the shared global is returned instead.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region 'Members and Properties

#Region "Constructors and Load Overrides"

    ''' <summary>
    ''' Constructor that sets the database and the global object to use.
    ''' </summary>
    ''' <remarks></remarks>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' pDB goes to the base constructor even when it is Nothing or equals DataBaseShared.
        ' Only the _DB_ assignment below is conditional.
        MyBase.New(pDB)

        ' A global equal to GlobalsShared is not stored, so _GlobalClass stays Nothing and
        ' GlobalClass keeps following GlobalsShared. Only a distinct instance is held
        ' privately, and Dispose clears it.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' _DB_ is assigned only for a non-null database other than DataBaseShared. Otherwise
        ' it keeps whatever MyBase.New left in it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs after _GlobalClass and _DB_ are assigned, so anything it reads from them
        ' sees the arguments passed in.
        Init()   'Call initialize routine to set default and non-db-load values

    End Sub

    ''' <summary>
    ''' Default constructor, initializes only internal objects.  If you use this constructor you must load or add items manually.
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' No database or global is supplied here, so GlobalClass falls back to GlobalsShared.
        ' Items must be added or loaded by the caller.
        MyBase.New()

        Init()   'Call initialize routine to set default and non-db-load values

    End Sub

#End Region 'Constructors and Load Overrides

#Region "Loaders by Index"

    '''<summary>
    ''' Load a collection based on the PK_tblQueueJudgeWarrant index on the QueueJudgeWarrantID column (PRIMARY KEY)
    '''</summary>
    <IndexInfoItem("PK_tblQueueJudgeWarrant", "", True, True, True, "tblQueueJudgeWarrant", "QueueJudgeWarrantID")>
    <System.ComponentModel.Description("Load a collection based on the PK_tblQueueJudgeWarrant index on the QueueJudgeWarrantID column (PRIMARY KEY)")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByQueueJudgeWarrantID(ByVal pQueueJudgeWarrantID As Int32) As Int32
        ' WITH (NOLOCK) reads without shared locks, so rows from uncommitted transactions can
        ' appear in the result. Only the key value goes in as a parameter; the field list and
        ' table name are concatenated into the text.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE QueueJudgeWarrantID = @QueueJudgeWarrantID"

        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@QueueJudgeWarrantID", pQueueJudgeWarrantID))

        ' The function returns whatever Load reports for this command.
        LoadByQueueJudgeWarrantID = Load(cmd)

        'Free resources
        cmd.Dispose()

    End Function

    '''<summary>
    ''' Load a collection based on the IX_tblQueueJudgeWarrant_JudgeID index on the JudgeID column
    '''</summary>
    <IndexInfoItem("IX_tblQueueJudgeWarrant_JudgeID", "", False, False, False, "tblQueueJudgeWarrant", "JudgeID")>
    <System.ComponentModel.Description("Load a collection based on the IX_tblQueueJudgeWarrant_JudgeID index on the JudgeID column")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByJudgeID(ByVal pJudgeID As Int32) As Int32
        ' The JudgeID index is not unique, so one judge can bring in many rows.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"

        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@JudgeID", pJudgeID))

        LoadByJudgeID = Load(cmd)

        'Free resources
        cmd.Dispose()

    End Function

    '''<summary>
    ''' Load a collection based on the IX_tblQueueJudgeWarrant_CaseID index on the CaseID column
    '''</summary>
    <IndexInfoItem("IX_tblQueueJudgeWarrant_CaseID", "", False, False, False, "tblQueueJudgeWarrant", "CaseID")>
    <System.ComponentModel.Description("Load a collection based on the IX_tblQueueJudgeWarrant_CaseID index on the CaseID column")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Int32) As Int32
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"

        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))

        LoadByCaseID = Load(cmd)

        'Free resources
        cmd.Dispose()

    End Function

    '''<summary>
    ''' Load a collection based on the IX_tblQueueJudgeWarrant_DocketID index on the DocketID column
    '''</summary>
    <IndexInfoItem("IX_tblQueueJudgeWarrant_DocketID", "", False, False, False, "tblQueueJudgeWarrant", "DocketID")>
    <System.ComponentModel.Description("Load a collection based on the IX_tblQueueJudgeWarrant_DocketID index on the DocketID column")>
    <System.ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByDocketID(ByVal pDocketID As Int32) As Int32
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DocketID = @DocketID"

        Dim cmd As DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@DocketID", pDocketID))

        LoadByDocketID = Load(cmd)

        'Free resources
        cmd.Dispose()

    End Function

#End Region 'Loaders by Index

#Region "Getters by Index"

    '''<summary>
    ''' Get an object in this collection based on the PK_tblQueueJudgeWarrant index on the QueueJudgeWarrantID column (PRIMARY KEY)
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblQueueJudgeWarrant index on the QueueJudgeWarrantID column (PRIMARY KEY)")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByQueueJudgeWarrantID(ByVal pQueueJudgeWarrantID As Int32) As cQueueJudgeWarrant
        Return CType(GetItemByFieldValue("QueueJudgeWarrantID", pQueueJudgeWarrantID), cQueueJudgeWarrant)
    End Function

    '''<summary>
    ''' Get an object in this collection based on the IX_tblQueueJudgeWarrant_JudgeID index on the JudgeID column
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblQueueJudgeWarrant_JudgeID index on the JudgeID column")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByJudgeID(ByVal pJudgeID As Int32) As cQueueJudgeWarrant
        ' JudgeID is not unique, yet only one item comes back. Which one wins when several
        ' match is decided by GetItemByFieldValue. If it returns Nothing, CType passes Nothing
        ' through.
        Return CType(GetItemByFieldValue("JudgeID", pJudgeID), cQueueJudgeWarrant)
    End Function

    '''<summary>
    ''' Get an object in this collection based on the IX_tblQueueJudgeWarrant_CaseID index on the CaseID column
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblQueueJudgeWarrant_CaseID index on the CaseID column")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByCaseID(ByVal pCaseID As Int32) As cQueueJudgeWarrant
        ' As with JudgeID, CaseID is not unique, so only one of the matching items is
        ' returned.
        Return CType(GetItemByFieldValue("CaseID", pCaseID), cQueueJudgeWarrant)
    End Function

    '''<summary>
    ''' Get an object in this collection based on the IX_tblQueueJudgeWarrant_DocketID index on the DocketID column
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblQueueJudgeWarrant_DocketID index on the DocketID column")>
    <System.ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByDocketID(ByVal pDocketID As Int32) As cQueueJudgeWarrant
        ' DocketID is not unique either, so this returns a single item out of possibly
        ' several.
        Return CType(GetItemByFieldValue("DocketID", pDocketID), cQueueJudgeWarrant)
    End Function

#End Region ' Getters by Index

#Region "Parent Forien Key Parent Loaders and Getter"

    ' _FKP_Party

    ''' <summary>
    ''' Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <ForeignKeyTable("tblQueueJudgeWarrant", "JudgeID", "tblQueueJudgeWarrant", "PartyID", ParentLink:=True, CascadeSave:=True)>
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("ForeignKeyParent")>
    Public Overridable Property ParentParty() As cParty
        Get
            ' The getter never queries the database. It stays Nothing until a caller assigns
            ' it, and Dispose sets it back to Nothing.
            Return _FKP_Party
        End Get
        Set(ByVal value As cParty)
            _FKP_Party = value
        End Set
    End Property

#End Region 'Parent Forien Key Parent Loaders and Getter

#Region "Methods"

    ''' <summary>
    ''' The base class is disposed first, and then this class's own references are dropped. That
    ''' way the disposed collection no longer keeps the party and the global alive.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_Party = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region 'Methods

End Class
