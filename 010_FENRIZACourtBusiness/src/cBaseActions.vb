Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblAction", _
              "TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask.", _
              FENRIZATableInfo.eClassType.CLASS_ADMIN, FENRIZATableInfo.eCollectionOrItem.COLLECTION, _
               ExcludeAudit:=False, ExcludeModify:=False, _
               SingleClassName:="cAction", CollectionClassName:="cActions", _
               HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cAction objects for tblAction Table - TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask.")> _
Public MustInherit Class cBaseActions
    Inherits FENRIZABaseClassCollection(Of cAction)
    ' If a Global pointer is needed this is the variable.
    ' Use the GlobalClass instead
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' If a global pointer is needed use the GlobalClass instead.  It returns properly the appropriate global.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Nothing means no separate global was given, so the shared global is used.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        ' A global that is the shared one is not stored, so _GlobalClass stays Nothing and
        ' GlobalClass falls back to GlobalsShared for it.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' The database is kept in _DB_ only when it is given and is not the shared one.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the global and database fields are set, so it sees the values passed
        ' in.
        Call Init()
    End Sub

    Public Sub New()
        MyBase.new()
        Call Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the IX_tblAction_ActionKey index on the ActionKey column
    ''' </summary>
    <Description("Load a collection based on the IX_tblAction_ActionKey index on the ActionKey column"), _
     Category("IndexBasedLoadBy"), _
     IndexInfoItem("IX_tblAction_ActionKey", _
                   "", _
                   False, _
                   False, _
                   False, _
                   "tblAction", _
                     "ActionKey")> _
   Public Overridable Function LoadByActionKey(ByVal pActionKey As String) As Integer
        Dim strSQL As String, mCmd As System.Data.Common.DbCommand
        ' Only the lookup value goes in as a parameter; the column list and table name come
        ' from the class itself. WITH (NOLOCK) is a SQL Server hint that reads without taking
        ' shared locks, so rows from uncommitted transactions can be returned.
        strSQL = "SELECT " & Me.GetCSVListofDBFields & _
                 " FROM " & Me.GetTableName & _
                 " WITH (NOLOCK) WHERE ActionKey = @ActionKey"

        mCmd = Me._DB.GetCommand(strSQL)
        mCmd.Parameters.Add(Me._DB.Param("@ActionKey", pActionKey))
        ' The function returns whatever Load returns for this command, and the command is
        ' disposed only after Load has finished with it.
        LoadByActionKey = Me.Load(mCmd)
        mCmd.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblAction_Description index on the Description column
    ''' </summary>
    <Description("Load a collection based on the IX_tblAction_Description index on the Description column"), _
     Category("IndexBasedLoadBy"), _
     IndexInfoItem("IX_tblAction_Description", _
                   "", _
                   False, _
                   False, _
                   False, _
                   "tblAction", _
                     "Description")> _
   Public Overridable Function LoadByDescription(ByVal pDescription As String) As Integer
        Dim strSQL As String, mCmd As System.Data.Common.DbCommand
        ' Description matches on the full text, so the value must equal the stored text shown
        ' in the List Actions drop down.
        strSQL = "SELECT " & Me.GetCSVListofDBFields & _
                 " FROM " & Me.GetTableName & _
                 " WITH (NOLOCK) WHERE Description = @Description"

        mCmd = Me._DB.GetCommand(strSQL)
        mCmd.Parameters.Add(Me._DB.Param("@Description", pDescription))
        LoadByDescription = Me.Load(mCmd)
        mCmd.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the PK_tblAction index on the ActionID column (PRIMARY KEY)
    ''' </summary>
    <Description("Load a collection based on the PK_tblAction index on the ActionID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy"), _
     IndexInfoItem("PK_tblAction", _
                   "", _
                   True, _
                   True, _
                   True, _
                   "tblAction", _
                     "ActionID")> _
   Public Overridable Function LoadByActionID(ByVal pActionID As Integer) As Integer
        Dim strSQL As String, mCmd As System.Data.Common.DbCommand
        ' ActionID is the primary key, so this query matches at most one row.
        strSQL = "SELECT " & Me.GetCSVListofDBFields & _
                 " FROM " & Me.GetTableName & _
                 " WITH (NOLOCK) WHERE ActionID = @ActionID"

        mCmd = Me._DB.GetCommand(strSQL)
        mCmd.Parameters.Add(Me._DB.Param("@ActionID", pActionID))
        LoadByActionID = Me.Load(mCmd)
        mCmd.Dispose()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblAction_ActionKey index on the ActionKey column
    ''' </summary>
    <Description("Get an object in this collection based on the IX_tblAction_ActionKey index on the ActionKey column"), _
     Category("IndexBasedGetBy")> _
   Public Overridable Function GetByActionKey(ByVal pActionKey As String) As cAction
        ' This searches only the items already loaded, not the database. It returns Nothing
        ' when no item matches, and the first item in collection order when several match.
        Return (From cd In Me Where cd.ActionKey = pActionKey).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblAction_Description index on the Description column
    ''' </summary>
    <Description("Get an object in this collection based on the IX_tblAction_Description index on the Description column"), _
     Category("IndexBasedGetBy")> _
   Public Overridable Function GetByDescription(ByVal pDescription As String) As cAction
        ' This also searches only loaded items; when several share a Description, the first
        ' one in the collection wins.
        Return (From cd In Me Where cd.Description = pDescription).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblAction index on the ActionID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblAction index on the ActionID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
   Public Overridable Function GetByActionID(ByVal pActionID As Integer) As cAction
        ' This returns Nothing when no loaded item has this ActionID.
        Return (From cd In Me Where cd.ActionID = pActionID).FirstOrDefault
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clearing the pointer after the base dispose makes GlobalClass return GlobalsShared
        ' from here on.
        _GlobalClass = Nothing
    End Sub

End Class
