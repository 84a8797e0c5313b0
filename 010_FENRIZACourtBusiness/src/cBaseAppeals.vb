Imports FENRIZA.SharedRemoting

#Region " cBaseAppeals "
<Serializable()> _
<ComponentModel.Description("Collection of cAppeal objects for tblAppeal Table - (tblAppeal table has no MS_Description Extended Property)")> _
<Attributes.FENRIZATableInfo("tblAppeal", "(tblAppeal table has no MS_Description Extended Property)", Attributes.FENRIZATableInfo.eClassType.Standard, _
    Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, CollectionClassName:="cAppeals", ExcludeAudit:=False, HasGlobalPointer:=True, _
    SingleClassName:="cAppeal", ExcludeModify:=False, IsAdminClass:=False, IsSettingsClass:=False)> _
Public MustInherit Class cBaseAppeals
    Inherits FENRIZABaseClassCollection(Of cAppeal)
#Region " Object Lifetime Events "
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' cGlobal object for all the global defaults
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An instance-specific global wins; otherwise the shared default is used. A null here
            ' therefore never reaches the caller unless the shared default is null.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared

        End Get
    End Property

    ''' <summary>
    ''' Create a new cAppeals related cAppeal object item
    ''' </summary>
    ''' <param name="pDB">A valid FENRIZA Database Object Pointer</param>
    ''' <param name="pGlobal">The Global Class pointer</param>
    ''' <remarks>If a single object of this class is to be used, do not call this constructor directly.  Instead call the
    ''' cAppeals collection object's .Add method.  This only needs to be used if the collection it's self is not used.</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is never stored locally, so GlobalClass keeps following
        ' CourtDataLayer.GlobalsShared even if that reference changes later.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        'Don't check for the Global being set to the default classes because then 
        '  they assume they can use them, then when they put this on the web it will all break.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs after the database and global pointers are set, so it sees the caller's
        ' pointers rather than the defaults.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

    ''' <summary>
    ''' Load a collection based on the PK_tblAppeal index on the AppealID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pAppealID">AppealID value</param>
    <ComponentModel.Description("Load a collection based on the PK_tblAppeal index on the AppealID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedLoadBy"), Attributes.IndexInfoItem("PK_tblAppeal", "", True, True, True, "tblAppeal", "AppealID")> _
Public Overridable Function LoadByAppealID(pAppealID As Integer) As Integer
        ' NOLOCK reads can return uncommitted rows. The key is passed as a parameter, not
        ' concatenated into the SQL.
        Dim SQLStr As String = "SELECT " + GetCSVListofDBFields() + " FROM " + GetTableName() + " WITH (NOLOCK) WHERE AppealID = @AppealID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLStr)

        cmd.Parameters.Add(_DB.Param("@AppealID", pAppealID))

        ' Whatever Load returns for this command is passed straight back to the caller.
        LoadByAppealID = Load(cmd)

        cmd.Dispose()
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblAppeal index on the AppealID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pAppealID">AppealID value</param>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblAppeal index on the AppealID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedGetBy")> _
Public Overridable Function GetByAppealID(pAppealID As Integer) As cAppeal
        ' Searches only the rows already held in this collection and does not query the database,
        ' so load the rows first.
        Return GetItemByFieldValue("AppealID", CType(pAppealID, Object))
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base dispose; GlobalClass then falls back to the shared default.
        _GlobalClass = Nothing
    End Sub


End Class
#End Region
