#Region " cBaseCasePetitions Collection "
<System.Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCasePetition", _
                                           "Stores dates for filings (eg. AdoptionHearing, Judicial " _
                                           & "Review).", _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Collection, _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Will_Be_Collection_Class, _
                                           ExcludeAudit:=False,  _
                                           ExcludeModify:=False,  _
                                           SingleClassName:="cCasePetition",  _
                                           CollectionClassName:="cCasePetitions",  _
                                           HasGlobalPointer:=True,  _
                                           IsAdminClass:=False,  _
                                           IsSettingsClass:=False), System.ComponentModel.Description("Collection of cCasePetition objects for tblCasePetition Table - Stores dates fo"& _ 
        "r filings (eg. AdoptionHearing, Judicial Review).")> _
Public MustInherit Class cBaseCasePetitions
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCasePetition)
    ''' <summary>
    ''' Nothing here means GlobalClass falls back to the shared globals.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' This stays Nothing unless ParentCase is set, for example when the collection is loaded as a
    ''' child of a case.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing


#Region " Constructors for cBaseCasePetitions "
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global is kept only when one is given and it differs from the shared globals.
        ' Otherwise the field stays Nothing and GlobalClass falls back to
        ' CourtDataLayer.GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is set only for a non-null database other than the shared one. Passing Nothing or
        ' the shared instance leaves it untouched.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region " Primary Index Load and GetByPK for cBaseCasePetitions "
    ''' <summary>
    ''' Load a collection based on the PK_tblCasePetition index on the CasePetitionID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCasePetitionID">tblCasePetition.CasePetitionID, Index Field</param>
    ''' <remarks></remarks>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCasePetition", _
                                                 "", _
                                                 True, _
                                                 True,  True,  _
                                                 "tblCasePetition", _
                                                 "CasePetitionID"),  _
     System.ComponentModel.Description("Load a collection based on the PK_tblCasePetition index on the CasePetit"& _ 
        "ionID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCasePetitionID(ByVal pCasePetitionID As Int32) As Int32
        ' WITH (NOLOCK) reads without taking shared locks, so the row may reflect uncommitted
        ' changes. The key goes in as a parameter, not into the SQL text.
        Dim sSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CasePetitionID = @CasePetitionID"
        Dim cmd As Data.Common.DbCommand = _DB.GetCommand(sSql)
        cmd.Parameters.Add(_DB.Param("@CasePetitionID", pCasePetitionID))
        ' The result of Load becomes the return value. The command is disposed only after Load
        ' returns.
        LoadByCasePetitionID = Load(cmd)
        cmd.Dispose()
    End Function

    '''<summary>
    '''Get an object in this collection based on the PK_tblCasePetition index on the CasePetitionID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCasePetitionID">tblCasePetition.CasePetitionID, Index Field</param>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCasePetition index"& _ 
        " on the CasePetitionID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCasePetitionID(ByVal pCasePetitionID As Int32) As cCasePetition
        ' This searches only items already in the collection and never queries the database. It
        ' returns Nothing when no item matches, and the first match if several share the ID.
        Return (From valueX As cCasePetition In Me Where (valueX.CasePetitionID = pCasePetitionID)).FirstOrDefault()
    End Function

#End Region


#Region " Foreign Keys for cBaseCasePetitions "
    ''' <summary>
    ''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  "& _ 
        "Primary table for the case.) based on the parent loaded from this Collection, W"& _ 
        "ill be nothing if not loaded as a child!"), _
     System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("ForeignKeyParent"), _
     FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePetition", _
                                                   "CaseID", _
                                                   "tblCasePetition", _
                                                   "CaseID",  _
                                                   ParentLink:=True,  _
                                                   CascadeSave:=True)> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property


#End Region

#Region " Dispose Code for cBaseCasePetitions "
    ''' <summary>
    ''' The base is disposed first. The references are then cleared so this collection no longer
    ''' holds the parent case or the globals.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

#Region " Public Properties for cBaseCasePetitions "
    ''' <summary>
    ''' Gets the Global data pointer of the cCasePetitions, Only set if Adding or Loading this object separately from Global
    ''' </summary>
    ''' <value> cGlobal Object (Class that contains Global Data)</value>
    ''' <returns>Returns the Global data</returns>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-instance global takes precedence over the shared globals.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#End Region

End Class
#End Region
