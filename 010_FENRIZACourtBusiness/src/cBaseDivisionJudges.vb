' Abstract collection base for tblDivisionJudge rows, each assigning a judge to a division, loaded
' from the database by primary key and looked up in memory by DivisionJudgeID. It can hold a
' parent division and a parent party that callers assign when the collection is loaded as a child,
' and both stay Nothing otherwise. As with the other table bases, an optional cGlobal and database
' replace CourtDataLayer's shared objects only when they differ from them, Init runs after that,
' and Dispose clears every held reference.
Option Explicit On
Option Strict On

<Serializable(), _
    FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblDivisionJudge", _
        "Assigns judge to a division.  One division can have multiple judges, and a judge can be assigned to more than one division.", _
        FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.ClassSpecifc, _
        FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, _
        ExcludeAudit:=False, ExcludeModify:=False, _
        SingleClassName:="cDivisionJudge", CollectionClassName:="cDivisionJudges", _
        HasGlobalPointer:=True, _
        IsAdminClass:=True, _
        IsSettingsClass:=False), _
    ComponentModel.Description("Collection of cDivisionJudge objects for tblDivisionJudge Table - Assigns judge to a division.  One division can have multiple judges, and a judge can be assigned to more than one division.")> _
Public MustInherit Class cBaseDivisionJudges
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cDivisionJudge)

#Region " Class Level Variable "

    ''' <summary>
    ''' Nothing means GlobalClass uses CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' The two parent references are only what callers assign through ParentDivision and
    ''' ParentParty; nothing in this class loads them.
    ''' </summary>
    Protected _FKP_Division As cDivision = Nothing
    Protected _FKP_Party As cParty = Nothing

#End Region

#Region " Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Nothing or the shared globals leave the field Nothing; _DB_ below changes only for a
        ' non-shared, non-Nothing database.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

#End Region

#Region " Local Index Based 'LoadBy' Function(s) "
    ''' <summary>
    ''' DivisionJudgeID is the primary key, so at most one row is selected, and the ID is bound as a
    ''' parameter rather than concatenated into the text.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblDivisionJudge", "", True, True, True, "tblDivisionJudge", "DivisionJudgeID"), _
        ComponentModel.Description("Load a collection based on the PK_tblDivisionJudge index on the DivisionJudgeID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDivisionJudgeID(pDivisionJudgeID As Integer) As Integer

        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & _
            "WHERE DivisionJudgeID = @DivisionJudgeID"
        Dim cmd As Common.DbCommand = MyBase._DB.GetCommand(strSQL)

        cmd.Parameters.Add(MyBase._DB.Param("@DivisionJudgeID", pDivisionJudgeID))
        LoadByDivisionJudgeID = Load(cmd)

        cmd.Dispose()

    End Function
#End Region

#Region " Index Based GetByKey Function(s) "
    <ComponentModel.Description("Get an object in this collection based on the PK_tblDivisionJudge index on the DivisionJudgeID column (PRIMARY KEY)"), ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDivisionJudgeID(pDivisionJudgeID As Integer) As cDivisionJudge
        ' This searches only rows already loaded into this collection and never touches the
        ' database.
        Return Me.GetItemByFieldValue("DivisionJudgeID", pDivisionJudgeID)
    End Function
#End Region

#Region " Foreign Key Parent Property(s).... "

    ''' <summary>
    ''' Marked as a cascading parent link on DivisionID.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblDivisionJudge", "DivisionID", "tblDivisionJudge", "DivisionID", ParentLink:=True, CascadeSave:=True), _
        ComponentModel.Description("Returns a Single cDivision Item from tblDivision (Stores court division information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
        ComponentModel.Bindable(False), ComponentModel.ListBindable(False), _
        ComponentModel.Browsable(False), _
        ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentDivision() As cDivision
        Get
            Return _FKP_Division
        End Get
        Set(value As cDivision)
            _FKP_Division = value
        End Set
    End Property
    ''' <summary>
    ''' The attribute pairs this table's JudgeID column with PartyID, which is why the judge parent
    ''' is typed as cParty.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblDivisionJudge", "JudgeID", "tblDivisionJudge", "PartyID", ParentLink:=True, CascadeSave:=True), _
        ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
        ComponentModel.Bindable(False), ComponentModel.ListBindable(False), _
        ComponentModel.Browsable(False), _
        ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentParty() As cParty
        Get
            Return _FKP_Party
        End Get
        Set(value As cParty)
            ' The value is stored as given, with no check that it matches the JudgeID of the
            ' loaded rows.
            _FKP_Party = value
        End Set
    End Property

#End Region

#Region " Designer Disposal "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first, then both parent references and the global are released.
        MyBase.Dispose(disposing)
        _FKP_Division = Nothing
        _FKP_Party = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
