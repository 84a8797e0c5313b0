' Provides the base collection for rows of tblAutoEmailField, with an optional instance-specific
' global class and database in place of the shared ones. The constructor records those choices
' before Init runs. LoadByAutoEmailFieldID fills the collection from the database.
' GetByAutoEmailFieldID then searches only what has already been loaded. A parent email type can
' be attached by callers, and Dispose drops that link along with the global reference.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.utils


<Serializable()> _
<FENRIZATableInfo("tblAutoEmailField", "(tblAutoEmailField table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoEmailField", CollectionClassName:="cAutoEmailFields", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cAutoEmailField objects for tblAutoEmailField Table - (tblAutoEmailField table has no MS_Description Extended Property)")> _
Partial Public MustInherit Class cBaseAutoEmailFields
    Inherits FENRIZABaseClassCollection(Of cAutoEmailField)


    ''' <summary>
    ''' Stays Nothing unless the constructor receives a global other than GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal                   'Local global class, if different than GlobalsShared
    Protected _FKP_EmailType As cEmailType
    ''' <summary>
    '''     Returns a Shared Global Class or a Instance of a Global Class if instance was created with a CourtDataLayer Parameter
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared whenever no instance-specific global was stored, so
            ' callers always get a usable global.
            Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Keeping the field Nothing when pGlobal is the shared global lets GlobalClass resolve the
        ' same way as for the parameterless constructor.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        'Use the passed CourtDataLayer DB Value if sent in the constructor
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs only after the global and database fields are set.
        Init()
    End Sub

    Public Sub New()
        ' This constructor stores no global, so GlobalClass returns GlobalsShared.
        Init()
    End Sub


    ''' <summary>
    ''' Load a collection based on the PK_tblAutoEmailField index on the AutoEmailFieldID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblAutoEmailField", "", True, True, True, "tblAutoEmailField", "AutoEmailFieldID")> _
    <ComponentModel.Description("Load a collection based on the PK_tblAutoEmailField index on the AutoEmailFieldID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAutoEmailFieldID(pAutoEmailFieldID As Int32) As Int32

        ' The ID is passed as a parameter rather than concatenated into the text. WITH (NOLOCK)
        ' reads without waiting on locks, so rows from uncommitted transactions may be returned.
        Dim spSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName &
                                " WITH (NOLOCK) WHERE AutoEmailFieldID = @AutoEmailFieldID"


        Using dbCmd As Common.DbCommand = _DB.GetCommand(spSql)

            dbCmd.Parameters.Add(_DB.Param("@AutoEmailFieldID", pAutoEmailFieldID))
            ' The value from Load is returned unchanged. The Using block disposes the command once
            ' Load has finished.
            Dim aR As Int32 = Load(dbCmd)
            Return aR
        End Using

    End Function


    ''' <summary>
    ''' Get an object in this collection based on the PK_tblAutoEmailField index on the AutoEmailFieldID column (PRIMARY KEY)
    ''' </summary>
    <ComponentModel.Description("Get an object in this collection based on the PK_tblAutoEmailField index on the AutoEmailFieldID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByAutoEmailFieldID(pAutoEmailFieldID As Int32) As cAutoEmailField

        ' Searches only items already in the collection and never queries the database. The result
        ' is Nothing if no loaded item has that ID, for example when LoadByAutoEmailFieldID was
        ' not called first.
        Return (From x As cAutoEmailField In Me Where x.AutoEmailFieldID = pAutoEmailFieldID).FirstOrDefault

    End Function


    <ComponentModel.Description("Returns a Single cEmailType Item from tblEmailType ((tblEmailType table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
   <ComponentModel.Category("ForeignKeyParent")> _
   <ForeignKeyTable("tblAutoEmailField", "EmailTypeID", "tblAutoEmailField", "EmailTypeID", ParentLink:=True, CascadeSave:=True)> _
   <ComponentModel.Browsable(False)> _
   <ComponentModel.ListBindable(False)> _
   <ComponentModel.Bindable(False)> _
    Public Overridable Property ParentEmailType() As cEmailType
        Get
            ' Remains Nothing unless a caller has assigned a parent.
            Return _FKP_EmailType
        End Get
        Set(value As cEmailType)
            _FKP_EmailType = value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, then the parent and global references are cleared.
        MyBase.Dispose(disposing)
        'Remove links
        _FKP_EmailType = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
