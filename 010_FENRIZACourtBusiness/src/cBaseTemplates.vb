Imports FENRIZA.SharedRemoting
''' <summary>
''' Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.
''' </summary>
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblTemplate", "Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Class, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTemplate", CollectionClassName:="cTemplates", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
<System.Serializable()> _
<ComponentModel.Description("Collection of cTemplate objects for tblTemplate Table - Stores template information to drive entry fields.  Used by Q/A grids, etc, Template Objects underneath it represent each element of a Template.")> _
MustInherit Public Class cBaseTemplates
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cTemplate)

    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A null _GlobalClass means this instance uses the shared global, so the property
            ' never falls back to Nothing unless the shared global is itself Nothing.
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal) ' FrontEnd classes must supply the Global class - BackEnd have their own
        MyBase.New(pDB)
        ' The caller's global is kept only when it is non-null and not the shared instance, so
        ' passing the shared one behaves the same as passing Nothing.
        If Not pGlobal Is Nothing AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then _GlobalClass = pGlobal
        ' The shared database and Nothing are both skipped here, which leaves the base class's
        ' own database handling in place.
        If pDB Is CourtDataLayer.DataBaseShared = False AndAlso Not pDB Is Nothing Then _DB_ = pDB 'set incoming special db, if passed in and not the common db
        ' Init runs only after the overrides above are stored, so it sees the chosen global
        ' and database.
        Init() 'sets up enough memory for the class
    End Sub

    Public Sub New()
        Init()
    End Sub

    'Overload the LoadByXXX methods of the parent class, this time indexed..

    '''<summary>Load a collection based on the PK_tblTemplate index on the TemplateID column (PRIMARY KEY)</summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblTemplate", "", True, True, True, "tblTemplate", "TemplateID")> _
    <ComponentModel.Description("Load a collection based on the PK_tblTemplate index on the TemplateID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTemplateID(ByVal pTemplateID As Integer) As Integer
        ' The value is bound as a parameter, not concatenated. WITH (NOLOCK) lets the read see
        ' uncommitted rows.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateID = @TemplateID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@TemplateID", pTemplateID))
        ' The return value is whatever Load reports for this command.
        LoadByTemplateID = Load(cmd)
        ' The command is disposed only after Load has consumed it.
        cmd.Dispose()
    End Function

    '''<summary>Load a collection based on the IX_tblTemplate_TemplateKey index on the TemplateKey column</summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblTemplate_TemplateKey", "", False, False, False, "tblTemplate", "TemplateKey")> _
    <ComponentModel.Description("Load a collection based on the IX_tblTemplate_TemplateKey index on the TemplateKey column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTemplateKey(ByVal pTemplateKey As String) As Integer
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TemplateKey = @TemplateKey"
        Dim cmd As Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@TemplateKey", pTemplateKey))
        LoadByTemplateKey = Load(cmd)
        cmd.Dispose()
    End Function

    'GetByXXX methods - Get a particular class object based on an index

    ''' <summary>Get an object in this collection based on the PK_tblTemplate index on the TemplateID column (PRIMARY KEY)</summary>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblTemplate index on the TemplateID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTemplateID(ByVal pTemplateID As Integer) As cTemplate
        ' This looks only at items already in this collection and does not query the database,
        ' so call a LoadBy method first.
        GetByTemplateID = GetItemByFieldValue("TemplateID", pTemplateID)
    End Function

    ''' <summary>Get an object in this collection based on the IX_tblTemplate_TemplateKey index on the TemplateKey column</summary>
    <ComponentModel.Description("Get an object in this collection based on the IX_tblTemplate_TemplateKey index on the TemplateKey column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTemplateKey(ByVal pTemplateKey As String) As cTemplate
        ' Like GetByTemplateID, this returns only what an earlier load brought in.
        GetByTemplateKey = GetItemByFieldValue("TemplateKey", pTemplateKey)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs before the global reference is cleared.
        MyBase.Dispose(disposing) 'usually farms work off to child classes
        'GC the in-class items
        _GlobalClass = Nothing
    End Sub

End Class
