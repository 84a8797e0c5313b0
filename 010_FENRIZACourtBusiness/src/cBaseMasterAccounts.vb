Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Constants.LookupTables

<Serializable(), FENRIZATableInfo("tblMasterAccount", "Master Account Table for Accounting, Links to the Fund table via the MasterGL table", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cMasterAccount", CollectionClassName:="cMasterAccounts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
Description("Collection of cMasterAccount objects for tblMasterAccount Table - Master Account Table for Accounting, Links to the Fund table via the MasterGL table")> _
Public MustInherit Class cBaseMasterAccounts
    Inherits FENRIZABaseClassCollection(Of cMasterAccount)

#Region "Properties"
#Region "Global and Court"
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' With no court-specific global stored, GlobalsShared is used, so this property
            ' never returns Nothing merely because none was passed in.
            Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
        End Get
    End Property

#End Region
#End Region

#Region " New, Init, Dispose "
    ''' <summary>
    ''' Creates a new instance of this collection class using the passed parameters
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <param name="pGlobal"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global that is Nothing or is the shared one is not stored, so _GlobalClass stays
        ' Nothing and GlobalClass keeps returning GlobalsShared.
        If pGlobal IsNot Nothing AndAlso _
                    pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database is stored as an override only when it is given and differs from
        ' DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso _
                   pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after the global and database fields are set, so it sees the values passed
        ' in rather than the shared defaults.
        Init()
    End Sub

    ''' <summary>
    ''' Creates a new instance of this collection class, no db is being passed in, so use the global object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The stored global is cleared after base disposal, so any later read of GlobalClass
        ' falls back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub

#End Region

#Region "DB Load Methods"

    ''' <summary>
    ''' Load a collection based on the PK_tblMasterAccount index on the MasterAccountID column (PRIMARY KEY)
    ''' </summary>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblMasterAccount", "", True, True, True, "tblMasterAccount", "MasterAccountID"), _
    Description("Load a collection based on the PK_tblMasterAccount index on the MasterAccountID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByMasterAccountID(ByVal pMasterAccountID As Int32) As Int32
        ' Only the field list and table name are concatenated. The ID goes in as a parameter.
        ' WITH (NOLOCK) lets SQL Server read rows from transactions that have not committed
        ' yet.
        Dim SQLLoadBy As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE MasterAccountID = @MasterAccountID"
        Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLLoadBy)
        Cmd.Parameters.Add(_DB.Param("@MasterAccountID", pMasterAccountID))
        ' The count is whatever Load reports for this command. Callers can test it for zero
        ' when no account matches.
        Dim lRecordsLoaded As Int32 = Load(Cmd)
        Cmd.Dispose()
        Return lRecordsLoaded
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblMasterAccount_AccountNumber index on the AccountNumber column
    ''' </summary>
    ''' <remarks></remarks>
    <IndexInfoItem("IX_tblMasterAccount_AccountNumber", "", False, False, False, "tblMasterAccount", "AccountNumber"), _
    Description("Load a collection based on the IX_tblMasterAccount_AccountNumber index on the AccountNumber column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAccountNumber(ByVal pAccountNumber As String) As Int32
        Dim SQLLoadBy As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AccountNumber = @AccountNumber"
        Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLLoadBy)
        Cmd.Parameters.Add(_DB.Param("@AccountNumber", pAccountNumber))
        Dim lRecordsLoaded As Int32 = Load(Cmd)
        Cmd.Dispose()
        Return lRecordsLoaded
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_CourtID_1 index on the CourtID column
    ''' </summary>
    ''' <remarks></remarks>
    <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblMasterAccount", "CourtID"), _
    Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Int32) As Int32
        ' This loads every master account for the court in one query.
        Dim SQLLoadBy As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim Cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLLoadBy)
        Cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        Dim lRecordsLoaded As Int32 = Load(Cmd)
        Cmd.Dispose()
        Return lRecordsLoaded
    End Function


#End Region

#Region " DB GetBy Methods "

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblMasterAccount index on the MasterAccountID column (PRIMARY KEY)
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the PK_tblMasterAccount index on the MasterAccountID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByMasterAccountID(ByVal pMasterAccountID As Int32) As cMasterAccount
        ' This searches only items already loaded into this collection and does not query the
        ' database, so a Load call must come first.
        Return GetItemByFieldValue("MasterAccountID", pMasterAccountID)
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblMasterAccount_AccountNumber index on the AccountNumber column
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the IX_tblMasterAccount_AccountNumber index on the AccountNumber column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAccountNumber(ByVal pAccountNumber As String) As cMasterAccount
        ' Like the ID lookup, this finds only accounts already loaded.
        Return GetItemByFieldValue("AccountNumber", pAccountNumber)
    End Function


#End Region


End Class
