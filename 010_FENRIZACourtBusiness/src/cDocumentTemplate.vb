' Extends generated base row and collection classes for document templates, their court types,
' orders, parties, prompts, prompt links and versions, plus work queue types, with most added
' behavior in cDocumentTemplate and cDocumentTemplateVersion. A template, and separately a
' version, lazily loads its prompts through a stored procedure via Dapper and caches them on the
' instance. A version moves from editing through queueing, signing and completion.
' QueueDocumentTemplateVersion creates one query-save header and a per-party save record,
' SignDocumentTemplateVersion dates and attaches a signature, and CompleteDocumentTemplateVersion
' marks the version signed and, for a loadable case, files a docket holding the PDF and runs the
' template's action. Prompt selections are kept as JSON in the PromptSelection string, and the
' closing serializable classes carry signature block placement, special fields and field values.
Imports System.Drawing
Imports CourtConstants.DocTempPromptSelTypeEnum
Imports Newtonsoft.Json
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(DocumentTemplate table has no MS_Description Extended Property) - Individual Row Class for the DocumentTemplate Table")>
Public Class cDocumentTemplate
    Inherits cBaseDocumentTemplate
#Region " Class Specific Code "

    ''' <summary>
    ''' Hands the database and global objects to the generated base, so later Save and load calls on
    ''' this row have their context.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub


    ''' <summary>
    ''' Prompt cache; Nothing means not loaded yet. RefreshPrompts resets it to Nothing.
    ''' </summary>
    Private _prompts As cDocumentTemplatePrompts
    ''' <summary>
    ''' Loads on first read and then returns the same collection on every later read, even if the
    ''' database changes, until RefreshPrompts clears it.
    ''' </summary>
    Public ReadOnly Property Prompts As cDocumentTemplatePrompts
        Get
            If _prompts Is Nothing Then
                ' The cache is assigned before the query runs, so if the query throws, later reads
                ' find an empty, non-Nothing collection and do not query again.
                _prompts = New cDocumentTemplatePrompts(_DB, GlobalClass)

                Dim promptList As IEnumerable(Of cDocumentTemplatePrompt)
                ' The connection is disposed when the Using block ends; Dapper's Query buffers
                ' rows by default, so promptList can still be enumerated after the block.
                Using cn As IDbConnection = _DB.GetConnection()
                    ' Keyed by this template's ID; the version class runs the same procedure keyed
                    ' by DocumentTemplateId instead.
                    promptList = Dapper.SqlMapper.Query(Of cDocumentTemplatePrompt)(cn, "Web_GetDocumentTemplatePromptsForTemplate", New With {.templateId = ID}, commandType:=CommandType.StoredProcedure)
                End Using

                For Each prompt As cDocumentTemplatePrompt In promptList
                    ' Dapper does not know about the database and global objects, so each
                    ' materialized prompt gets them here before it joins the collection.
                    prompt.SetDBAndGlobal(_DB, GlobalClass)
                    _prompts.Add(prompt)
                Next
            End If
            Return _prompts
        End Get
    End Property

    ''' <summary>
    ''' Only drops the cache; the next Prompts read does the actual reload.
    ''' </summary>
    Public Sub RefreshPrompts()
        _prompts = Nothing
    End Sub

    ''' <summary>
    ''' Kept out of XML serialization; here it is a plain property, unlike the JSON-backed one on
    ''' cDocumentTemplateVersion.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()>
    Public Property PromptSelections As DocumentTemplatePromptSelections

#End Region
End Class

''' <summary>
''' Like the other classes below that contain only constructors, this one just forwards the database
''' and global objects to its generated base.
''' </summary>
<System.ComponentModel.Description("(tblDocumentTemplateCourtType table has no MS_Description Extended Property) - Collection of cDocumentTemplateCourtType objects for tblDocumentTemplateCourtType Table")>
Public Class cDocumentTemplateCourtTypes
    Inherits cBaseDocumentTemplateCourtTypes

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblDocumentTemplateCourtType table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateCourtType Table")>
Public Class cDocumentTemplateCourtType
    Inherits cBaseDocumentTemplateCourtType

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblDocumentTemplateOrder table has no MS_Description Extended Property) - Collection of cDocumentTemplateOrder objects for tblDocumentTemplateOrder Table")>
Public Class cDocumentTemplateOrders
    Inherits cBaseDocumentTemplateOrders

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblDocumentTemplateOrder table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateOrder Table")>
Public Class cDocumentTemplateOrder
    Inherits cBaseDocumentTemplateOrder

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblDocumentTemplateParty table has no MS_Description Extended Property) - Collection of cDocumentTemplateParty objects for tblDocumentTemplateParty Table")>
Public Class cDocumentTemplatePartys
    Inherits cBaseDocumentTemplatePartys

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblDocumentTemplateParty table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplateParty Table")>
Public Class cDocumentTemplateParty
    Inherits cBaseDocumentTemplateParty

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

''' <summary>
''' Collection type that both Prompts properties and cDocumentTemplateVersion.LoadPrompts fill.
''' </summary>
<System.ComponentModel.Description("(tblDocumentTemplatePrompt table has no MS_Description Extended Property) - Collection of cDocumentTemplatePrompt objects for tblDocumentTemplatePrompt Table")>
Public Class cDocumentTemplatePrompts
    Inherits cBaseDocumentTemplatePrompts

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblDocumentTemplatePrompt table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplatePrompt Table")>
Public Class cDocumentTemplatePrompt
    Inherits cBaseDocumentTemplatePrompt

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub


    ''' <summary>
    ''' Splits PromptColumns on commas and drops empty entries without trimming. For example,
    ''' "Name,,Date," gives Name and Date, while "Name, Date" gives Name and " Date". A null or
    ''' empty value gives an empty list, and each read builds a new list, so edits to it are not
    ''' kept.
    ''' </summary>
    Public ReadOnly Property ColumnList As List(Of String)
        Get
            Dim ret As New List(Of String)
            If Not (String.IsNullOrEmpty(PromptColumns)) Then
                ret = PromptColumns.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries).ToList()
            End If
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Starts as Nothing; nothing here fills it, so readers must expect Nothing until a caller
    ''' assigns a list.
    ''' </summary>
    Private m_Rows As List(Of DocumentTemplateListPromptRow)
    Public Property Rows As List(Of DocumentTemplateListPromptRow)
        Get
            Return m_Rows
        End Get
        Set(value As List(Of DocumentTemplateListPromptRow))
            m_Rows = value
        End Set
    End Property

    ''' <summary>
    ''' Typed view of the stored SelectionType as the imported DocumentTemplatePromptSelectionType
    ''' enum.
    ''' </summary>
    Public ReadOnly Property SelectionTypeEnum As DocumentTemplatePromptSelectionType
        Get
            Return CType(SelectionType, DocumentTemplatePromptSelectionType)
        End Get
    End Property

    ''' <summary>
    ''' Not set by the Prompts query; cDocumentTemplateVersion.LoadPrompts writes it to record which
    ''' prompt link brought this prompt in.
    ''' </summary>
    Public Property DocumentTemplatePromptLinkID As Integer

End Class

<System.ComponentModel.Description("(tblDocumentTemplatePromptLink table has no MS_Description Extended Property) - Collection of cDocumentTemplatePromptLink objects for tblDocumentTemplatePromptLink Table")>
Public Class cDocumentTemplatePromptLinks
    Inherits cBaseDocumentTemplatePromptLinks

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblDocumentTemplatePromptLink table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentTemplatePromptLink Table")>
Public Class cDocumentTemplatePromptLink
    Inherits cBaseDocumentTemplatePromptLink

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(DocumentTemplateVersion table has no MS_Description Extended Property) - Collection of cDocumentTemplateVersion objects for DocumentTemplateVersion Table")>
Public Class cDocumentTemplateVersions
    Inherits cBaseDocumentTemplateVersions

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(DocumentTemplateVersion table has no MS_Description Extended Property) - Individual Row Class for the DocumentTemplateVersion Table")>
Public Class cDocumentTemplateVersion
    Inherits cBaseDocumentTemplateVersion

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        ' Starts with an empty list so SignDocumentTemplateVersion can Add before LoadSignatures
        ' has run.
        Signatures = New List(Of cQuerySave)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
        Signatures = New List(Of cQuerySave)
    End Sub


    ''' <summary>
    ''' Excluded from XML; its persisted form is the PromptSelection JSON string, written only by
    ''' SavePromptSelections.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property PromptSelections As DocumentTemplatePromptSelections
        Get
            ' Deserializes only when the cache is empty and JSON text exists; blank text yields a
            ' new empty selections object. Once cached, later changes to PromptSelection are not
            ' read back. JSON text "null" deserializes to Nothing, so every read then returns
            ' Nothing.
            If Not String.IsNullOrWhiteSpace(PromptSelection) AndAlso _promptSelections Is Nothing Then
                _promptSelections = JsonConvert.DeserializeObject(Of DocumentTemplatePromptSelections)(PromptSelection)
            ElseIf _promptSelections Is Nothing Then
                _promptSelections = New DocumentTemplatePromptSelections
            End If

            Return _promptSelections
        End Get
        Set(value As DocumentTemplatePromptSelections)
            ' Replaces only the cache; PromptSelection keeps its old JSON until
            ' SavePromptSelections is called.
            _promptSelections = value
        End Set
    End Property
    Private _promptSelections As DocumentTemplatePromptSelections

    Public Property BaseItem As FENRIZABaseClassItem

    Public Property FieldsLoaded As Boolean

    ''' <summary>
    ''' Shared by LoadPrompts and Prompts, so whichever runs first fills it and the other then does
    ''' nothing new.
    ''' </summary>
    Private _prompts As cDocumentTemplatePrompts
    ''' <summary>
    ''' Builds the prompt list from collections already in memory, without a database call, and does
    ''' nothing if prompts are already cached. Prompts are added by reference, so the link ID
    ''' written here also changes the instance in pdtPrompts. A later call for another version whose
    ''' links reach the same prompt overwrites that value.
    ''' </summary>
    Public Sub LoadPrompts(pdtPrompts As cDocumentTemplatePrompts, pDTPromptLinks As cDocumentTemplatePromptLinks)
        If _prompts Is Nothing Then
            _prompts = New cDocumentTemplatePrompts(_DB, GlobalClass)

            ' Only this version's template links count. For example, links for template IDs 5, 5
            ' and 7 and a DocumentTemplateId of 5 give two links, and their prompts are added in
            ' link order. A prompt matched by two links is added twice and keeps the second link's
            ' ID.
            For Each l As cDocumentTemplatePromptLink In (From x As cDocumentTemplatePromptLink In pDTPromptLinks Where x.DocumentTemplateID = DocumentTemplateId).ToList
                For Each prompt As cDocumentTemplatePrompt In pdtPrompts
                    If prompt.DocumentTemplatePromptID = l.DocumentTemplatePromptID Then
                        prompt.DocumentTemplatePromptLinkID = l.DocumentTemplatePromptLinkID
                        _prompts.Add(prompt)
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same lazy load as the template's Prompts, keyed by DocumentTemplateId. The version has no
    ''' refresh method, so the cache lasts for the life of the object.
    ''' </summary>
    Public ReadOnly Property Prompts As cDocumentTemplatePrompts
        Get
            If _prompts Is Nothing Then
                _prompts = New cDocumentTemplatePrompts(_DB, GlobalClass)

                Dim promptList As IEnumerable(Of cDocumentTemplatePrompt)
                Using cn As IDbConnection = _DB.GetConnection()
                    promptList = Dapper.SqlMapper.Query(Of cDocumentTemplatePrompt)(cn, "Web_GetDocumentTemplatePromptsForTemplate", New With {.templateId = DocumentTemplateId}, commandType:=CommandType.StoredProcedure)
                End Using

                For Each prompt As cDocumentTemplatePrompt In promptList
                    prompt.SetDBAndGlobal(_DB, GlobalClass)
                    _prompts.Add(prompt)
                Next
            End If
            Return _prompts
        End Get
    End Property

    Public Property TemplateCase As cCase

    ''' <summary>
    ''' Guards LoadSignatures so the header lookup runs at most once per instance.
    ''' </summary>
    Private _signaturesLoaded As Boolean
    Public Property Signatures As List(Of cQuerySave)

    Public Property QuerySaveHeader As cQuerySaveHeader

    Public Property Template As cDocumentTemplate
    ''' <summary>
    ''' Caller must save unless save is True.
    ''' </summary>
    Public Sub UpdateDocumentTemplateVersion( _
                ByVal title As String, _
                ByVal description As String, _
                ByVal fileContent As Byte(), _
                ByVal fieldData As String, _
                Optional docType As String = Nothing, _
                Optional save As Boolean = False)
        Me.Title = title
        Me.Description = description
        Me.FileContent = fileContent
        Me.FieldList = fieldData
        ' The same fieldData string goes into both FieldList and FieldValues.
        Me.FieldValues = fieldData

        ' A blank DocumentType first defaults to "word", then a non-blank docType overrides it.
        ' For example, "" with docType Nothing gives "word", and "pdf" with docType "word" gives
        ' "word".
        If String.IsNullOrWhiteSpace(DocumentType) Then
            DocumentType = "word"
        End If

        DocumentType = If(String.IsNullOrWhiteSpace(docType), DocumentType, docType)

        If save Then
            Me.Save()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the object in Data and its GetJson string in FieldList; FieldValues is left as it was.
    ''' </summary>
    Public Sub UpdateDocumentTemplateVersionData( _
                ByVal data As DocumentTemplateInformation, _
                Optional save As Boolean = False)
        Me.Data = data
        Me.FieldList = BaseDocumentTemplate.GetJson(Of DocumentTemplateInformation)(data)

        If save Then
            Me.Save()
        End If
    End Sub

    ''' <summary>
    ''' Creates and saves the header only while QuerySaveHeader is Nothing, so repeated calls on one
    ''' instance share one header. Each call still adds a new per-party cQuerySave.
    ''' </summary>
    Public Function QueueDocumentTemplateVersion(partyId As Integer, q As cQuery, identifier As String, queue As Boolean) As cQuerySave
        If QuerySaveHeader Is Nothing Then
            Dim qsave As New cQuerySaveHeader(_DB, GlobalClass)
            qsave.CaseID = CaseId
            qsave.SourceTableName = "DocumentTemplateVersion"
            qsave.SourceTableID = ID
            qsave.FinalizeStatus = QuerySaveFinalizeStatus.Waiting
            ' The header is saved before the child record, which takes its QuerySaveHeaderID.
            qsave.Save()

            QuerySaveHeader = qsave
        End If

        Dim s As New cQuerySave(_DB, GlobalClass)
        s.SourceTableName = "tblParty"
        s.SourceTableID = partyId
        s.EnteredValue = identifier
        s.QuerySaveHeaderID = QuerySaveHeader.QuerySaveHeaderID
        s.Save()

        ' Passing False leaves IsQueued unchanged rather than clearing it, and skips saving the
        ' version.
        If queue Then
            IsQueued = queue
            Save()
        End If

        Return s
    End Function

    ''' <summary>
    ''' Reuses QueueDocumentTemplateVersion without queueing, then dates and saves the party's
    ''' record before attaching the image.
    ''' </summary>
    Public Sub SignDocumentTemplateVersion(partyId As Integer, identifier As String, q As cQuery, docketCodeId As Integer, Optional signature As Image = Nothing)
        Dim s As cQuerySave = QueueDocumentTemplateVersion(partyId, q, identifier, False)
        s.SignedDate = _DB.GetCurrentDateTime
        s.Save()

        ' With no image given, the party user's stored signature is used. A given image is
        ' imported only when partyId > 0; otherwise it is ignored.
        If signature Is Nothing Then
            s.ImportSignature(GlobalClass.PartyUsers.GetByPartyID(partyId).GetSignature)
        ElseIf partyId > 0 Then
            s.ImportSignature(signature)
        End If

        ' Only the in-memory list grows here; LoadSignatures later rebuilds it from the saved
        ' header records.
        Signatures.Add(s)

        ' A blank identifier finishes the version right away; a non-blank one leaves completion to
        ' a later CompleteDocumentTemplateVersion call.
        If String.IsNullOrWhiteSpace(identifier) Then
            CompleteDocumentTemplateVersion(docketCodeId)
        End If
    End Sub

    ''' <summary>
    ''' The version is marked signed and saved before any case work, so it stays signed even if
    ''' docket filing or the action fails. When CaseId refers to a loadable case, Template must be
    ''' set, because its DocketCodeId and ActionID are read.
    ''' </summary>
    Public Sub CompleteDocumentTemplateVersion(docketCodeId As Integer)
        IsSigned = True
        ' Comparing a Date to Nothing tests for the default Date value, so an existing signed date
        ' is kept.
        If SignedDate = Nothing Then
            SignedDate = _DB.GetCurrentDateTime
        End If
        DateModified = _DB.GetCurrentDateTime
        Save()

        ' Read once; it decides both how the PDF bytes are stored and whether TIFF conversion
        ' runs.
        Dim storeAsPdfA = GlobalClass.Settings.StoreDocumentsAsPdfA
        If CaseId > 0 Then
            Dim newCase As New cCase(_DB, GlobalClass)
            If newCase.Load(CaseId) > 0 Then
                ' The docket is filed only when the template names a docket code; its
                ' SourceTableName and SourceTableID point back to this version.
                If Template.DocketCodeId > 0 Then
                    Dim cdocket As cCaseDocket
                    cdocket = newCase.CaseDockets.CreateNew
                    cdocket.DocketText = GlobalClass.DocketCodes.GetByDocketCodeID(Template.DocketCodeId).DocketText
                    cdocket.DocketCodeID = Template.DocketCodeId
                    cdocket.DocketDate = GlobalClass.Database.GetCurrentDateTime
                    cdocket.DocketIcon = 3
                    cdocket.DocumentCount = 1
                    cdocket.SourceTableID = ID
                    cdocket.SourceTableName = "DocumentTemplateVersion"
                    ' Saved before the document is created so CaseDocketID is available for
                    ' newDoc.SourceTableID.
                    cdocket.Save()

                    ' This one timestamp is shared by the document save and the stamping below.
                    Dim dt As Date = GlobalClass.GetCurrentDateTime
                    Dim newDoc As cDocument
                    newDoc = cdocket.Documents(0).CreateNew
                    newDoc.SourceTableID = cdocket.CaseDocketID
                    newDoc.SourceTableName = "tblCaseDocket"
                    newDoc.DocumentSequence = 1
                    newDoc.PageSequence = 1
                    newDoc.DocumentExtension = "pdf"
                    newDoc.Save(dt)
                    ' The PDF/A path stores FileContent as converted by PDFHelper.PDFToPDFA;
                    ' otherwise the raw bytes are stored.
                    If (storeAsPdfA) Then
                        newDoc.SaveImage(AsMemoryStream(FENRIZA.Shared.ImageManipulation.PDFHelper.PDFToPDFA(FileContent, True)), True, 0, True, "pdf", True, True)
                    Else
                        newDoc.SaveImage(AsMemoryStream(FileContent), True, 0, True, "*pdf", True, True)
                    End If

                    cdocket.Save()
                    ' Without PDF/A, the stored PDF is converted to TIFF first and stamping runs
                    ' only if that conversion returns True; a failed conversion is not raised.
                    ' With PDF/A, stamping runs directly.
                    If (Not storeAsPdfA) Then
                        Dim documents As cDocuments = cdocket.Documents(0)
                        Dim err As String = ""
                        If documents.ConvertPDFToTiffSynchronous(err) Then
                            cdocket.Documents(0).StampImagesAsync(dt)
                        End If
                    Else
                        cdocket.Documents(0).StampImagesAsync(dt)
                    End If

                    ' Tells listeners on the loaded case that CaseDockets changed.
                    newCase.RaiseThePropertyChangedEvent(Me, New ComponentModel.PropertyChangedEventArgs("CaseDockets"))
                End If

                ' Runs independently of the docket step, against the same loaded case.
                If Template.ActionID > 0 Then
                    Dim act As New cAction(GlobalClass.Database, GlobalClass)
                    act.Load(Template.ActionID)

                    act.PerformAction(newCase, True, True)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The case event is saved before its CaseEventID is copied onto this version, which is then
    ''' saved. The event's scheduled count is raised by one per call, and the Load result is not
    ''' checked.
    ''' </summary>
    Public Sub SaveEvent(e As cEvent)
        Dim c As New cCase(_DB, GlobalClass)
        c.Load(CaseId)
        Dim ce As cCaseEvent
        ce = c.CaseEvents.CreateNew
        ce.EventID = e.EventID
        ce.Save()
        e.EventCountScheduled += 1
        e.Save()

        CaseEventId = ce.CaseEventID
        Save()
    End Sub

    ''' <summary>
    ''' Writes only the PromptSelection string. It neither refreshes the cached PromptSelections
    ''' object nor saves the row.
    ''' </summary>
    Public Sub SavePromptSelections(promptSelections As DocumentTemplatePromptSelections)
        Me.PromptSelection = JsonConvert.SerializeObject(promptSelections)
    End Sub

    ''' <summary>
    ''' Copies the bytes into a new stream and rewinds it to position 0 so the reader starts at the
    ''' beginning. A Nothing array throws at bytes.Length, and the stream is left open for the
    ''' caller.
    ''' </summary>
    Private Function AsMemoryStream(bytes As Byte()) As IO.MemoryStream
        Dim rtnStream As New IO.MemoryStream
        rtnStream.Write(bytes, 0, bytes.Length)
        rtnStream.Seek(0, IO.SeekOrigin.Begin)

        Return rtnStream
    End Function

    ''' <summary>
    ''' Runs once per instance. The first matching header becomes QuerySaveHeader, and Signatures is
    ''' replaced by its tblParty records. With no header, Signatures keeps whatever it already held,
    ''' and the flag is still set, so there is no retry.
    ''' </summary>
    Public Sub LoadSignatures(q As cQuery)
        If Not _signaturesLoaded Then
            Dim qsHeaders As New cQuerySaveHeaders(_DB, GlobalClass)
            qsHeaders.LoadBySourceTableNameSourceTableIDQueryID("DocumentTemplateVersion", ID, q.QueryID)
            QuerySaveHeader = qsHeaders.FirstOrDefault

            If QuerySaveHeader IsNot Nothing Then
                Signatures = (From x As cQuerySave In QuerySaveHeader.QuerySaves Where x.SourceTableName = "tblParty").ToList
            End If

            _signaturesLoaded = True
        End If
    End Sub

    Public Property Loaded As Boolean

    ''' <summary>
    ''' Set by UpdateDocumentTemplateVersionData alongside the FieldList string.
    ''' </summary>
    Public Property Data As DocumentTemplateInformation

End Class

<System.ComponentModel.Description("(tblWorkQueueType table has no MS_Description Extended Property) - Collection of cWorkQueueType objects for tblWorkQueueType Table")>
Public Class cWorkQueueTypes
    Inherits cBaseWorkQueueTypes

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

<System.ComponentModel.Description("(tblWorkQueueType table has no MS_Description Extended Property) - Individual Row Class for the tblWorkQueueType Table")>
Public Class cWorkQueueType
    Inherits cBaseWorkQueueType

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New
    End Sub

End Class

''' <summary>
''' Page, case number, size and X/Y position of a signature block, along with the resolution values
''' stored with it.
''' </summary>
<Serializable()> Public Class SignatureBlockSizeAndLocation
    <Runtime.Serialization.DataMember()> Public Property CaseNumber As String
    <Runtime.Serialization.DataMember()> Public Property PageNumber As Integer
    <Runtime.Serialization.DataMember()> Public Property Height As Double
    <Runtime.Serialization.DataMember()> Public Property Width As Double
    <Runtime.Serialization.DataMember()> Public Property X As Double
    <Runtime.Serialization.DataMember()> Public Property Y As Double
    <Runtime.Serialization.DataMember()> Public Property HorizontalResolution As Single
    <Runtime.Serialization.DataMember()> Public Property VerticalResolution As Single
End Class

''' <summary>
''' Carries a party ID, case event ID and signature date together.
''' </summary>
<Serializable()> Public Class DocumentTemplateSpecialFields
    <Runtime.Serialization.DataMember()> Public Property PartyId As Integer
    <Runtime.Serialization.DataMember()> Public Property CaseEventId As Integer
    <Runtime.Serialization.DataMember()> Public Property SignatureDate As Date

End Class

''' <summary>
''' Pairs a template field with its string value.
''' </summary>
<Serializable()> Public Class DocumentTemplateFieldValue
    <Runtime.Serialization.DataMember()> Public Property TemplateField As DocumentTemplateField
    <Runtime.Serialization.DataMember()> Public Property Value As String
    ''' <summary>
    ''' Delegate from string to string; unlike the other members, it has no DataMember mark.
    ''' </summary>
    Public Property InputInfo As Func(Of String, String)

End Class
