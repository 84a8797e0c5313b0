Imports System
Imports System.Data.Common
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports PTGVB = FENRIZA.SharedRemoting.PTGVB
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel


#Region " cBaseCaseAppealDates Collection Class "

''' <summary>
''' Table-level collection of cCaseAppealDate rows. Each LoadBy method builds one parameterised
''' SELECT and hands it to the inherited Load. Each GetBy method searches by column name through
''' GetItemByFieldValue.
''' </summary>
<[Serializable](), FENRIZATableInfo("tblCaseAppealDate", "(tblCaseAppealDate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseAppealDate", CollectionClassName:="cCaseAppealDates", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseAppealDate objects for tblCaseAppealDate Table - (tblCaseAppealDate table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseAppealDates
    Inherits FENRIZABaseClassCollection(Of cCaseAppealDate)

#Region " Private Class Data "

    ''' <summary>
    ''' This stays Nothing when the shared global was passed in, so GlobalClass keeps resolving
    ''' to CourtDataLayer.GlobalsShared each time it is read.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    'Foreign Key Parent
    Protected _FKP_CaseAppeal As cCaseAppeal = Nothing
#End Region

#Region " Global Pointer "

    ' GlobalClass
    '********************************************************
    ''' <summary>
    ''' Returns the Global Object for this class, or the shared one if none was assigned.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The shared global is read on every call rather than cached, so objects without
            ' their own global follow CourtDataLayer.GlobalsShared if it is replaced.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    '***********************************************************
    ''' <summary>
    ''' Creates an instance of this class
    ''' </summary>
    ''' <param name="pDB">An open cFENRIZADataBase Object</param>
    ''' <param name="pGlobal">A pointer to the Global Object</param>
    ''' <remarks>Replaces New() with cGlobal declaration</remarks>
    '''<history>
    ''' 	5/13/2005	Created
    '''     7/2/2005    Added GlobalClass Pointer.
    '''</history>
    ''' -----------------------------------------------------------------------------
    Public Sub New( _
                        ByVal pDB As FENRIZADataBase, _
                        ByVal pGlobal As cGlobal _
                        )
        MyBase.new(pDB)
        ' Only a distinct global is stored. Passing Nothing or the shared instance leaves
        ' _GlobalClass empty, so the getter falls back to the shared one.
        If (pGlobal IsNot Nothing) AndAlso _
           (Not Object.ReferenceEquals(pGlobal, CourtDataLayer.GlobalsShared)) Then _GlobalClass = pGlobal

        'this one is a bit tricky pDB should be the same as _DB_ 'the one assigned before
        'the constructor is called (if any) if there isn't one then the one us assigned (the default)
        If (Object.ReferenceEquals(pDB, CourtDataLayer.DataBaseShared) = False) AndAlso pDB IsNot Nothing Then
            ' _DB_ is overwritten only for a non-null database other than
            ' CourtDataLayer.DataBaseShared. Otherwise whatever the base constructor left in
            ' _DB_ stays.
            _DB_ = pDB
        End If

        ' Init runs last, so it sees _GlobalClass and _DB_ already set.
        Init()
    End Sub

    ' New()
    '********************************************************
    ''' <summary>
    ''' Creates an instance of this class
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    '''<history>
    ''' 	5/13/2005	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        '************************************************************
        'Dont forget to update This if you change the constructors
        'Whenever Possible Chain Constructors!
        MyBase.new()
        ' This path never sets _GlobalClass, so GlobalClass returns the shared global.
        Init()
    End Sub

#End Region

#Region " Load By Methods - Based on Indexes "

    ' LoadByCaseAppealDateID(Int32 pCaseAppealDateID)
    '********************************************************
    ''' <summary>
    ''' Loads the Entire Collection based on the "PK_tblCaseAppealDate" Index. (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Integer value indicating the Number of Rows Loaded</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <param name="pCaseAppealDateID">I:CaseAppealDateID - Primary Key</param>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Load a collection based on the PK_tblCaseAppealDate index on the CaseAppealDateID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedLoadBy"), _
    IndexInfoItem("PK_tblCaseAppealDate", "", True, True, True, "tblCaseAppealDate", "CaseAppealDateID")> _
    Public Overridable Function LoadByCaseAppealDateID(ByVal pCaseAppealDateID As Integer) As Integer
        Dim lSQL As String
        Dim lReturn As Integer
        Dim lDBCmd As DbCommand

        ' Only the key value goes in as a parameter. The column list and table name are
        ' concatenated from GetCSVListofDBFields and GetTableName. WITH (NOLOCK) is a SQL
        ' Server hint: the read takes no shared locks and can return rows from uncommitted
        ' transactions.
        lSQL = "SELECT " & GetCSVListofDBFields() & _
               " FROM " & GetTableName & " WITH (NOLOCK)" & _
               " WHERE CaseAppealDateID = @CaseAppealDateID"

        lDBCmd = _DB.GetCommand(lSQL)
        Try
            ' The parameter name must match @CaseAppealDateID in the SQL text above, or the query
            ' has no value to bind.
            lDBCmd.Parameters.Add(_DB.Param("@CaseAppealDateID", pCaseAppealDateID))

            ' CaseAppealDateID is the primary key, so at most one row can match.
            lReturn = Me.Load(lDBCmd)
        Finally
            ' The command is disposed once Load has finished and is not reused.
            lDBCmd.Dispose()
            lDBCmd = Nothing
        End Try

        Return lReturn

    End Function

    ' LoadByCaseAppealDateType(String pCaseAppealDateType)
    '********************************************************
    ''' <summary>
    ''' Loads the Entire Collection based on the "IDX_tblCaseAppealDateType" Index. 
    ''' </summary>
    ''' <returns>Integer value indicating the Number of Rows Loaded</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <param name="pCaseAppealDateType">I:CaseAppealDateType</param>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Load a collection based on the IDX_tblCaseAppealDateType index on the CaseAppealDateType column"), _
    ComponentModel.Category("IndexBasedLoadBy"), _
    IndexInfoItem("IDX_tblCaseAppealDateType", "", False, False, False, "tblCaseAppealDate", "CaseAppealDateType")> _
    Public Overridable Function LoadByCaseAppealDateType(ByVal pCaseAppealDateType As String) As Integer
        Dim lSQL As String
        Dim lReturn As Integer
        Dim lDBCmd As DbCommand

        ' CaseAppealDateType is not unique, so this can load many rows, for example every
        ' appeal date of one type. The string is bound as a parameter rather than quoted into
        ' the SQL.
        lSQL = "SELECT " & GetCSVListofDBFields() & _
               " FROM " & GetTableName & " WITH (NOLOCK)" & _
               " WHERE CaseAppealDateType = @CaseAppealDateType"

        lDBCmd = _DB.GetCommand(lSQL)
        Try
            lDBCmd.Parameters.Add(_DB.Param("@CaseAppealDateType", pCaseAppealDateType))

            lReturn = Me.Load(lDBCmd)
        Finally
            lDBCmd.Dispose()
            lDBCmd = Nothing
        End Try

        Return lReturn

    End Function

    ' LoadByCaseAppealID(Int32 pCaseAppealID)
    '********************************************************
    ''' <summary>
    ''' Loads the Entire Collection based on the "IDX_tblCaseAppealID" Index. 
    ''' </summary>
    ''' <returns>Integer value indicating the Number of Rows Loaded</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <param name="pCaseAppealID">I:CaseAppealID</param>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Load a collection based on the IDX_tblCaseAppealID index on the CaseAppealID column"), _
    ComponentModel.Category("IndexBasedLoadBy"), _
    IndexInfoItem("IDX_tblCaseAppealID", "", False, False, False, "tblCaseAppealDate", "CaseAppealID")> _
    Public Overridable Function LoadByCaseAppealID(ByVal pCaseAppealID As Integer) As Integer
        Dim lSQL As String
        Dim lReturn As Integer
        Dim lDBCmd As DbCommand

        ' This loads every date row of one appeal. An appeal with no dates loads nothing.
        lSQL = "SELECT " & GetCSVListofDBFields() & _
               " FROM " & GetTableName & " WITH (NOLOCK)" & _
               " WHERE CaseAppealID = @CaseAppealID"

        lDBCmd = _DB.GetCommand(lSQL)
        Try
            lDBCmd.Parameters.Add(_DB.Param("@CaseAppealID", pCaseAppealID))

            lReturn = Me.Load(lDBCmd)
        Finally
            lDBCmd.Dispose()
            lDBCmd = Nothing
        End Try

        Return lReturn

    End Function

#End Region

#Region " Get By Methods - Based on Collection "

    ' GetByCaseAppealDateID(Int32 pCaseAppealDateID)
    '********************************************************
    ''' <summary>
    ''' Attempts to get a unique Single Object based on the Primary Key Values passed in and stored in the internal Collection.
    ''' </summary>
    ''' <returns>Either a cCaseAppealDate object or "Nothing" if the object is not found in the collection.</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <param name="pCaseAppealDateID">I:CaseAppealDateID - Primary Key</param>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Get an object in this collection based on the PK_tblCaseAppealDate index on the CaseAppealDateID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseAppealDateID(ByVal pCaseAppealDateID As Integer) As cCaseAppealDate

        ' The field name literal must match the column name exactly, so renaming the column
        ' means changing this string too. No SQL is built here.
        Return Me.GetItemByFieldValue("CaseAppealDateID", pCaseAppealDateID)

    End Function

    ' GetByCaseAppealDateType(String pCaseAppealDateType)
    '********************************************************
    ''' <summary>
    ''' Attempts to get a unique Single Object based on the Primary Key Values passed in and stored in the internal Collection.
    ''' </summary>
    ''' <returns>Either a cCaseAppealDate object or "Nothing" if the object is not found in the collection.</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <param name="pCaseAppealDateType">I:CaseAppealDateType</param>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Get an object in this collection based on the IDX_tblCaseAppealDateType index on the CaseAppealDateType column"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseAppealDateType(ByVal pCaseAppealDateType As String) As cCaseAppealDate

        ' Type is not unique, so when several loaded rows share one type, only a single item
        ' comes back. Which one is decided by GetItemByFieldValue.
        Return Me.GetItemByFieldValue("CaseAppealDateType", pCaseAppealDateType)

    End Function

    ' GetByCaseAppealID(Int32 pCaseAppealID)
    '********************************************************
    ''' <summary>
    ''' Attempts to get a unique Single Object based on the Primary Key Values passed in and stored in the internal Collection.
    ''' </summary>
    ''' <returns>Either a cCaseAppealDate object or "Nothing" if the object is not found in the collection.</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <param name="pCaseAppealID">I:CaseAppealID</param>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Get an object in this collection based on the IDX_tblCaseAppealID index on the CaseAppealID column"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseAppealID(ByVal pCaseAppealID As Integer) As cCaseAppealDate

        ' Many date rows can share one CaseAppealID, so this returns a single item even when
        ' several match.
        Return Me.GetItemByFieldValue("CaseAppealID", pCaseAppealID)

    End Function

#End Region

#Region " ForeignKeyParentCollections "

    <ComponentModel.Description("Returns a Single cCaseAppeal Item from tblCaseAppeal ((tblCaseAppeal table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ComponentModel.Category("ForeignKeyParent"), _
    ComponentModel.Bindable(False), _
    ComponentModel.ListBindable(False), _
    ComponentModel.Browsable(False), _
    ForeignKeyTable("tblCaseAppealDate", "CaseAppealID", "tblCaseAppealDate", "CaseAppealID", ParentLink:=True, CascadeSave:=True)> _
    Public Overridable Property ParentCaseAppeal() As cCaseAppeal
        Get
            ' This is a plain field: Nothing until a caller assigns the parent. Nothing here
            ' loads it from the database.
            Return _FKP_CaseAppeal
        End Get
        Set(ByVal value As cCaseAppeal)
            _FKP_CaseAppeal = value
        End Set
    End Property

#End Region

#Region " Dispose "

    '**********************************************************************************
    ''' <summary>
    ''' Cleans up any object references held by this Class.
    ''' </summary>
    ''' <param name="disposing">Whether or not we are currently disposing the object.</param>
    ''' <remarks>
    ''' </remarks>
    '''<history>
    ''' 	5/13/2005	Created
    '''</history>
    ''' ---------------------------------------------------------------------------------
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base cleanup runs first, then both references are dropped. Afterwards GlobalClass
        ' returns the shared global.
        MyBase.Dispose(disposing)
        _FKP_CaseAppeal = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

#End Region
