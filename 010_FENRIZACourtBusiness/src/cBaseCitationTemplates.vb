' Collection of citation template items stored in tblCitationTemplate. Each instance can hold its
' own global object and database, and otherwise falls back to the shared ones from CourtDataLayer.
' LoadByCitationTemplateID fills the collection from the database by primary key.
' GetByCitationTemplateID then searches only the items already loaded.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZADataBase
<System.Serializable(), FENRIZATableInfo("tblCitationTemplate", "(tblCitationTemplate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.TableClass, FENRIZATableInfo.eCollectionOrItem.CollectionClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCitationTemplate", CollectionClassName:="cCitationTemplates", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cCitationTemplate objects for tblCitationTemplate Table - (tblCitationTemplate table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCitationTemplates
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCitationTemplate)

    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A stored override wins; otherwise the shared global is read at each access.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' A null or shared global leaves the field Nothing, so the property keeps following
        ' CourtDataLayer.GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' Only a distinct, non-null database is stored as an override.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init runs after both overrides are assigned, so it sees their final values.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblCitationTemplate", "", True, True, True, "tblCitationTemplate", "CitationTemplateID"), System.ComponentModel.Description("Load a collection based on the PK_tblCitationTemplate index on the CitationTemplateID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCitationTemplateID(ByVal pCitationTemplateID As Int32) As Int32
        ' The ID is bound as a parameter rather than concatenated, and the read uses NOLOCK.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CitationTemplateID = @CitationTemplateID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CitationTemplateID", pCitationTemplateID))
        ' Whatever Load returns is passed back to the caller unchanged.
        Dim iResult As Int32 = Load(cmd)
        ' The command is disposed after Load has finished with it.
        cmd.Dispose()
        Return iResult
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCitationTemplate index on the CitationTemplateID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCitationTemplateID(ByVal pCitationTemplateID As Int32) As cCitationTemplate
        ' No query runs here, so an ID that has not been loaded finds nothing.
        Return GetItemByFieldValue("CitationTemplateID", pCitationTemplateID)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The global override is dropped only after base disposal completes.
        _GlobalClass = Nothing
    End Sub


End Class
