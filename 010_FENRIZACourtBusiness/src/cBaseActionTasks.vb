''' <summary>
''' This class represents the properties and methods for a collection of cActionTask Objects.
''' </summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblActionTask", "Contains information about tasks to be performed.", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Administrative, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cActionTask", CollectionClassName:="cActionTasks", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cActionTask objects for tblActionTask Table - Contains information about tasks to be performed.")> _
Public MustInherit Class cBaseActionTasks
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cActionTask)


#Region "Global Pointer"

    ''' <summary>
    ''' Set only by the constructor when a caller passes a cGlobal other than GlobalsShared; Nothing
    ''' means the shared global is used.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns the stored pointer when present, otherwise GlobalsShared, so collections built
    ''' without a specific cGlobal all resolve to the same shared instance.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            'Standard Way
            If Not (_GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region 'Global Pointer

    ''' <summary>
    ''' Keeps pGlobal only when it is set and is not GlobalsShared, so _GlobalClass stays Nothing
    ''' for the shared instance and GlobalClass falls back to it. Likewise pDB is written to _DB_
    ''' only when it is set and differs from DataBaseShared; otherwise _DB_ keeps whatever the base
    ''' constructor left there.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        'Global Pointer
        If Not pGlobal Is Nothing Then
            If Not pGlobal Is GlobalsShared Then     'cGlobal was global, and not part of Iterator or other, store pointer for performance
                _GlobalClass = pGlobal
            End If
        End If

        'Cross Database Query
        If Not pDB Is DataBaseShared Then
            If Not pDB Is Nothing Then
                _DB_ = pDB
            End If
        End If

        ' Init runs after both pointers are assigned, so anything it does through GlobalClass or
        ' _DB_ sees the values chosen above.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments nothing is stored, so GlobalClass always answers with GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Init()
    End Sub

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblActionTask", "", True, True, True, "tblActionTask", "ActionTaskID")> _
           <System.ComponentModel.Description("Load a collection based on the PK_tblActionTask index on the ActionTaskID column (PRIMARY KEY)")> _
           <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByActionTaskID(ByVal pActionTaskID As Int32) As Int32

        'Load directly for efficiency
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ActionTaskID = @ActionTaskID"
        ' The column list and table name come from the collection itself, and only the key value
        ' is supplied as a parameter rather than concatenated into the SQL text.
        Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@ActionTaskID", pActionTaskID))
        ' The count or status from Load is passed straight back to the caller; the command is
        ' disposed only after Load has returned.
        Dim ret As Int32 = Load(cmd)
        cmd.Dispose()

        'Return
        Return ret
    End Function

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblActionTask_ActionID", "", False, False, False, "tblActionTask", "ActionID")> _
           <System.ComponentModel.Description("Load a collection based on the IX_tblActionTask_ActionID index on the ActionID column")> _
           <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByActionID(ByVal pActionID As Int32) As Int32

        'Load directly for efficiency
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ActionID = @ActionID"
        ' ActionID is a non-unique index, so this load can bring in several tasks belonging to the
        ' same action.
        Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@ActionID", pActionID))
        Dim ret As Int32 = Load(cmd)
        cmd.Dispose()

        'Return
        Return ret
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblActionTask index on the ActionTaskID column (PRIMARY KEY)")> _
            <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByActionTaskID(ByVal pActionTaskID As Int32) As cActionTask
        ' Searches only the items already held in this collection and issues no query, so a LoadBy
        ' call must come first or the result will not be found.
        Return GetItemByFieldValue("ActionTaskID", pActionTaskID)
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblActionTask_ActionID index on the ActionID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByActionID(ByVal pActionID As Int32) As cActionTask
        ' Returns a single cActionTask even though several loaded tasks can share one ActionID.
        Return GetItemByFieldValue("ActionID", pActionID)
    End Function

    <System.ComponentModel.Description("Returns a Single cAction Item from tblAction (Contains information about Actions that can be performed.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblActionTask", "ActionID", "tblActionTask", "ActionID", ParentLink:=True, CascadeSave:=True)> _
                <System.ComponentModel.Bindable(False)> _
           <System.ComponentModel.ListBindable(False)> _
           <System.ComponentModel.Browsable(False)> _
           <System.ComponentModel.Category("ForeignKeyParent")> _
        Public Overridable Property ParentAction() As cAction
        Get
            ' Holds whatever was last assigned through the setter; the code here never fills it,
            ' so it stays Nothing until a caller sets the parent.
            Return _FKP_Action
        End Get
        Set(ByVal value As cAction)
            _FKP_Action = value
        End Set
    End Property

    Protected _FKP_Action As cAction = Nothing

    ''' <summary>
    ''' The base class is disposed first, then the parent action and global references are dropped
    ''' so this collection no longer keeps them alive.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Action = Nothing
        _GlobalClass = Nothing

    End Sub
End Class
