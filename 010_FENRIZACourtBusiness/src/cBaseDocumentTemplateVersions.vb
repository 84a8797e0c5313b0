' Base collection for DocumentTemplateVersion rows; the class is MustInherit, so only derived
' types are created. A caller builds it with a database and an optional global context, fills it
' with LoadById, and then uses GetById to search the loaded items in memory. GlobalClass and the
' database fall back to the CourtDataLayer shared instances unless a distinct instance is passed
' in. ParentWorkQueueType holds a parent that only callers assign.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("DocumentTemplateVersion", _
"(DocumentTemplateVersion table has no MS_Description Extended Property)", _
  FENRIZATableInfo.eClassType.Table, _
  FENRIZATableInfo.eCollectionOrItem.CollectionOnly, _
  ExcludeAudit:=False, _
  ExcludeModify:=False, _
  SingleClassName:="cDocumentTemplateVersion", _
  CollectionClassName:="cDocumentTemplateVersions", _
  HasGlobalPointer:=True, _
  IsAdminClass:=False, _
  IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cDocumentTemplateVersion objects for DocumentTemplateVersion Table - (DocumentTemplateVersion table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseDocumentTemplateVersions
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cDocumentTemplateVersion)

  ''' <summary>
  ''' Stays Nothing unless the constructor gets a distinct context; GlobalClass reads Nothing as
  ''' meaning CourtDataLayer.GlobalsShared.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_WorkQueueType As cWorkQueueType = Nothing
     Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
     End Property

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a non-null database that is not the shared one; otherwise it
        ' is left as the base constructor set it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        Init()
    End Sub

    Public Sub New()
  ' No context is stored, so GlobalClass resolves to the shared context.
  Init()
    End Sub

  <IndexInfoItem("PK_DocumentTemplateVersion", "", True, True, True, "DocumentTemplateVersion", "Id")> _
  <System.ComponentModel.Description("Load a collection based on the PK_DocumentTemplateVersion index on the Id column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadById(ByVal pId As Int32) As Integer
        ' The column list and table name come from the base class, and the key is bound as the @Id
        ' parameter. NOLOCK lets the read skip waiting on other transactions' locks, so it can see
        ' uncommitted rows.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE Id = @Id"

        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@Id", pId))
        Dim i As Integer = Load(cmd)
        cmd.Dispose()
        Return i
    End Function

  <System.ComponentModel.Description("Get an object in this collection based on the PK_DocumentTemplateVersion index on the Id column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetById(ByVal pId As Int32) As cDocumentTemplateVersion

        ' Touches only items already loaded and never queries the database. Returns Nothing when
        ' no item matches, and the first match in enumeration order when several do.
        Return Me.Where(Function(x) x.ID = pId).FirstOrDefault

    End Function

  <System.ComponentModel.Description("Returns a Single cWorkQueueType Item from tblWorkQueueType ((tblWorkQueueType table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
  <ForeignKeyTable("DocumentTemplateVersion", "WorkQueueTypeID", "DocumentTemplateVersion", "WorkQueueTypeID", ParentLink:=True, CascadeSave:=True)> _
  <System.ComponentModel.Bindable(False)> _
  <System.ComponentModel.ListBindable(False)> _
  <System.ComponentModel.Browsable(False)> _
  <System.ComponentModel.Category("ForeignKeyParent")> _
  Public Overridable Property ParentWorkQueueType() As cWorkQueueType
     Get
        ' Plain field access with no lookup, so the value is Nothing until a caller assigns it.
        Return _FKP_WorkQueueType
     End Get
     Set(ByVal value As cWorkQueueType)
        _FKP_WorkQueueType = value
     End Set
  End Property

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
     MyBase.Dispose(disposing)
     ' References are dropped after the base class has disposed.
     _FKP_WorkQueueType = Nothing
     _GlobalClass = Nothing
  End Sub

End Class
