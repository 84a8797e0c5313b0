' Abstract base collection for sentencing template records, which fills itself from the table by
' primary key, judge or statute and looks up items it already holds by field value. Each LoadBy
' method builds one parameterized SELECT, hands it to the base Load and returns Load's count. The
' GetBy methods search only what a prior load brought in. An instance may carry its own global
' context and database, and falls back to the shared ones otherwise.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), _
 FENRIZATableInfo("tblSentencingTemplate", "Stores sentencing templates by judge and statute.", FENRIZATableInfo.eClassType.BaseDataClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cSentencingTemplate", CollectionClassName:="cSentencingTemplates", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cSentencingTemplate objects for tblSentencingTemplate Table - Stores sentencing templates by judge and statute.")> _
Public MustInherit Class cBaseSentencingTemplates
    Inherits FENRIZABaseClassCollection(Of cSentencingTemplate)

    ''' <summary>
    ''' Stays Nothing unless the caller passed a global context other than the shared one, so
    ''' Nothing means "use the shared context".
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-instance context wins; otherwise every caller sees the shared instance.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Passing Nothing or the shared object itself leaves the field empty, so GlobalClass keeps
        ' pointing at the shared context.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' Same rule for the database: it is stored only when it is non-null and differs from the
        ' shared database.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If

        ' Init runs only after both overrides are stored, so anything it reads from GlobalClass or
        ' _DB_ already reflects the caller's choice.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()

        Init()
    End Sub

    <IndexInfoItem("PK_tblSentencingTemplate", "", True, True, True, "tblSentencingTemplate", "SentencingTemplateID"), _
     Description("Load a collection based on the PK_tblSentencingTemplate index on the SentencingTemplateID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySentencingTemplateID(ByVal pSentencingTemplateID As Integer) As Integer
        ' Column list and table name come from base helpers, and the key goes in as a parameter
        ' rather than into the SQL text. NOLOCK reads do not wait on locks and can see uncommitted
        ' rows.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SentencingTemplateID = @SentencingTemplateID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@SentencingTemplateID", pSentencingTemplateID))
        ' The command is disposed only after Load has finished reading through it.
        Dim result As Integer = Load(cmd)
        cmd.Dispose()
        Return result
    End Function

    <IndexInfoItem("IX_tblSentencingTemplate_JudgeID", "", False, False, False, "tblSentencingTemplate", "JudgeID"), _
     Description("Load a collection based on the IX_tblSentencingTemplate_JudgeID index on the JudgeID column"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByJudgeID(ByVal pJudgeID As Integer) As Integer
        ' JudgeID sits on a non-unique index, so this load can bring back many rows.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@JudgeID", pJudgeID))
        Dim result As Integer = Load(cmd)
        cmd.Dispose()
        Return result
    End Function

    <IndexInfoItem("IX_tblSentencingTemplate_StatuteID", "", False, False, False, "tblSentencingTemplate", "StatuteID"), _
     Description("Load a collection based on the IX_tblSentencingTemplate_StatuteID index on the StatuteID column"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStatuteID(ByVal pStatuteID As Integer) As Integer
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StatuteID = @StatuteID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@StatuteID", pStatuteID))
        Dim result As Integer = Load(cmd)
        cmd.Dispose()
        Return result
    End Function

    <Description("Get an object in this collection based on the PK_tblSentencingTemplate index on the SentencingTemplateID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySentencingTemplateID(ByVal pSentencingTemplateID As Integer) As cSentencingTemplate
        ' Searches items already in the collection, not the database, so a LoadBy call must come
        ' first.
        Return GetItemByFieldValue("SentencingTemplateID", pSentencingTemplateID)
    End Function

    <Description("Get an object in this collection based on the IX_tblSentencingTemplate_JudgeID index on the JudgeID column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByJudgeID(ByVal pJudgeID As Integer) As cSentencingTemplate
        ' Several loaded templates can share a JudgeID, yet this returns a single item.
        Return GetItemByFieldValue("JudgeID", pJudgeID)
    End Function

    <Description("Get an object in this collection based on the IX_tblSentencingTemplate_StatuteID index on the StatuteID column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStatuteID(ByVal pStatuteID As Integer) As cSentencingTemplate
        Return GetItemByFieldValue("StatuteID", pStatuteID)
    End Function

    ''' <summary>
    ''' The base disposes first, then the instance context reference is dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
