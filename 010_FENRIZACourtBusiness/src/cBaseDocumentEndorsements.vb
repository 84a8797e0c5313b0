Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports System.ComponentModel


''' <summary>
''' Base collection of cDocumentEndorsement rows for tblDocumentEndorsement, with key-based load and
''' lookup and optional parent links.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblDocumentEndorsement", "(tblDocumentEndorsement table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocumentEndorsement", CollectionClassName:="cDocumentEndorsements", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cDocumentEndorsement objects for tblDocumentEndorsement Table - (tblDocumentEndorsement table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseDocumentEndorsements
    Inherits FENRIZABaseClassCollection(Of cDocumentEndorsement)

#Region " Class Member Declarations "
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_Endorsement As cEndorsement = Nothing
    Protected _FKP_Document As cDocument = Nothing
#End Region

    ''' <summary>
    ''' Gets the global class.
    ''' </summary>
    ''' <returns>cGlobal.</returns>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            End If
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cBaseDocumentEndorsements" /> class.
    ''' </summary>
    ''' <param name="pDB">The p database.</param>
    ''' <param name="pGlobal">The p global.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The global is stored only when it is neither Nothing nor the shared instance;
        ' GlobalClass falls back to CourtDataLayer.GlobalsShared otherwise.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is overwritten only for a non-shared, non-Nothing pDB.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            Me._DB_ = pDB
        End If
        Init()

    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cBaseDocumentEndorsements"/> class.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the PK_tblDocumentEndorsement index on the DocumentEndorsementID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pDocumentEndorsementID">The p document endorsement ID.</param>
    ''' <returns>System.Int32.</returns>
    <IndexInfoItem("PK_tblDocumentEndorsement", "", True, True, True, "tblDocumentEndorsement", "DocumentEndorsementID"), _
    Description("Load a collection based on the PK_tblDocumentEndorsement index on the DocumentEndorsementID column (PRIMARY KEY)"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDocumentEndorsementID(ByVal pDocumentEndorsementID As Integer) As Integer
        ' NOLOCK lets this read see uncommitted rows. Only the field list and table name are
        ' concatenated; the key value goes in as the @DocumentEndorsementID parameter.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DocumentEndorsementID = @DocumentEndorsementID"
        Dim cm As Data.Common.DbCommand = _DB.GetCommand(sSQL)

        cm.Parameters.Add(_DB.Param("@DocumentEndorsementID", pDocumentEndorsementID))

        ' Assigning to the function name sets the return value to whatever Load returns.
        LoadByDocumentEndorsementID = Load(cm)

        cm.Dispose()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblDocumentEndorsement index on the DocumentEndorsementID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pDocumentEndorsementID">The p document endorsement ID.</param>
    ''' <returns>cDocumentEndorsement.</returns>
    <Description("Get an object in this collection based on the PK_tblDocumentEndorsement index on the DocumentEndorsementID column (PRIMARY KEY)"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDocumentEndorsementID(ByVal pDocumentEndorsementID As Integer) As cDocumentEndorsement
        ' Searches only items already in the collection, without going to the database. Returns
        ' Nothing when none match, and the first match if several share the ID.
        Return (From xx In Me Where xx.DocumentEndorsementID = pDocumentEndorsementID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns a Single cEndorsement Item from tblEndorsement ((tblEndorsement table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>The parent endorsement.</value>
    <Description("Returns a Single cEndorsement Item from tblEndorsement ((tblEndorsement table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
   ForeignKeyTable("tblDocumentEndorsement", "EndorsementID", "tblDocumentEndorsement", "EndorsementID", ParentLink:=True, CascadeSave:=True), _
   BindableAttribute(False), _
   ListBindable(False), _
   Browsable(False), _
   CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentEndorsement() As cEndorsement
        Get
            ' Holds only what was last assigned and stays Nothing unless a caller sets it.
            ' Assigning it does not change any item in the collection.
            Return _FKP_Endorsement
        End Get
        Set(ByVal value As cEndorsement)
            _FKP_Endorsement = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cDocument Item from tblDocument (Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>The parent document.</value>
    <Description("Returns a Single cDocument Item from tblDocument (Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
   ForeignKeyTable("tblDocumentEndorsement", "DocumentID", "tblDocumentEndorsement", "DocumentID", ParentLink:=True, CascadeSave:=True), _
   BindableAttribute(False), _
   ListBindable(False), _
   Browsable(False), _
   CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentDocument() As cDocument
        Get
            ' Same as ParentEndorsement: a plain reference, Nothing until assigned.
            Return _FKP_Document
        End Get
        Set(ByVal value As cDocument)
            _FKP_Document = value
        End Set
    End Property
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Parent references are dropped after the base dispose, so the collection no longer holds
        ' its endorsement or document.
        _FKP_Endorsement = Nothing
        _FKP_Document = Nothing
        Me._GlobalClass = Nothing
    End Sub


End Class
