' Models one evidence record: it reads and writes the base evidence fields, links the record to
' cases through tblCaseEvidence, and carries it through retention and purge. Its documents are
' split by DocumentSequence: sequence 1 pages are the images that Purge deletes and DocumentCount
' counts, and sequence 2 pages are purge documentation. PurgeDocumentations loads the sequence 2
' pages and builds a cPurgeDocManager over them. That manager groups pages by description and
' raises DocCollectionChanged after each change, and HandleDocsCollectionChanged responds by
' recomputing PurgeDocumentationComplete. PurgeDoc and PurgeDocManager only return the manager
' that this getter creates, so PurgeDocumentations must be read before either is used.
Imports System.ComponentModel
Imports System.IO
Imports CourtConstants
Imports CourtDataLayer
Imports System.data.common

<Description("Stores info about evidence that has been presented in court. - Individual Row Class for the tblEvidence Table")>
    Public Class cEvidence : Inherits cBaseEvidence
        Implements IPurgeItem
        Implements IImageClass

#Region "Constructors"
        Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
            MyBase.new(pDB, pGlobal)
        End Sub

        <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
        Public Sub New()

        End Sub
#End Region

        Private _refreshOtherCases As Boolean = True

        Public Property RefreshOtherCases() As Boolean
            Get
                Return _refreshOtherCases
            End Get
            Set(value As Boolean)
                _refreshOtherCases = Value
            End Set
        End Property

        ''' <summary>
        ''' Shows the ID and Description of the evidence.  It is used mainly in the display of the name but can be used to make sure you know it is one you are working with.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property FullDescription() As String
            Get
                ' For example, EvidenceID 42 with Description "Knife" gives "42 Knife".
                Return String.Format("{0} {1}", EvidenceID, Description)
            End Get
        End Property

        ''' <summary>
        ''' The passed date only decides whether a retention date is set at all. When it is above
        ''' MinValue, the value stored is the latest RetentionDate among the cases linked to this
        ''' evidence. With no linked cases it stays MinValue.
        ''' </summary>
        Public Sub SetRetentionDate(pDate As Date)
            If pDate > Date.MinValue Then
                Dim workCase As cCase = Nothing
                Dim longestDate As Date = Date.MinValue

                For Each cid As Integer In GetCaseIDs(EvidenceID)

                    workCase = Nothing
                    Try
                        workCase = GlobalClass.OpenGlobalCase(cid)
                        ' MinValue on a case means that case has no end date. One such case makes
                        ' the whole evidence open-ended, so the loop stops and the result is
                        ' MinValue whatever the other cases hold.
                        If workCase.RetentionDate = Date.MinValue Then
                            longestDate = Date.MinValue
                            Exit For
                        Else
                            If workCase.RetentionDate > longestDate Then longestDate = workCase.RetentionDate
                        End If
                    Finally
                        ' Closing in Finally releases each opened case even when Exit For or an
                        ' exception leaves the loop.
                        If workCase IsNot Nothing Then GlobalClass.CloseGlobalCase(workCase, False)
                    End Try
                Next
                RetentionDate = longestDate
            Else
                RetentionDate = Date.MinValue
            End If
        End Sub

        ''' <summary>
        ''' The handler is removed before the manager is disposed so that nothing the manager raises
        ''' can reach this object during teardown. After that the lazily built collections are
        ''' released, then the base.
        ''' </summary>
        Public Overrides Sub Dispose()
            If _purgeDocManager IsNot Nothing Then
                RemoveHandler _purgeDocManager.DocCollectionChanged, AddressOf HandleDocsCollectionChanged
                _purgeDocManager.Dispose()
            End If
            If _purgeDocumentations IsNot Nothing Then _purgeDocumentations.Dispose()
            If _documents IsNot Nothing Then _documents.Dispose()
            MyBase.Dispose()
        End Sub

        ''' <summary>
        ''' Determines if the available Case Ids for the Evidence passed by Evidence ID
        ''' </summary>
        ''' <param name="pevidenceID"></param>
        ''' <returns>A List of Integers (can be an empty list)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetCaseIDs(ByVal pevidenceID As Integer) As List(Of Integer)

            Dim retList As New List(Of Integer)

            ' Unsaved or invalid evidence has no case links, so it returns an empty list without
            ' touching the database.
            If pevidenceID <= 0 Then Return retList

            Dim workID As Integer = 0

            ' DISTINCT keeps a case that links the same evidence more than once from appearing
            ' twice in the list.
            Dim sqltext = String.Format("SELECT DISTINCT ce.CaseID FROM tblCaseEvidence ce WITH (NOLOCK) WHERE ce.EvidenceID = {0}", pevidenceID)
            Using dcomm As System.Data.Common.DbCommand = DataBaseShared.GetCommand(sqltext)
                ' CloseConnection makes disposing the reader also close its connection, so the
                ' command's connection is not left open.
                Using drdr As System.Data.IDataReader = DataBaseShared.GetDataReader(dcomm, System.Data.CommandBehavior.CloseConnection)

                    Do While drdr.Read

                        ' See if we got a value.
                        If Not IsDBNull(drdr.Item(0)) Then
                            workID = drdr.GetInt32(0)
                            retList.Add(workID)
                        End If
                    Loop

                End Using
            End Using
            Return retList
        End Function

        ''' <summary>
        ''' Before the base save, any evidence that is not deleted gets at least one storage item.
        ''' The new item takes the storage item type registered under the "EVIDENCE" application
        ''' key. If that key is not defined, the type is left at its default.
        ''' </summary>
        Public Overrides Function Save() As Integer
            If Not IsDeleted Then
                If StorageItems.Count = 0 Then
                    Dim si As cStorageItem = StorageItems.CreateNew
                    With si
                        .EvidenceID = EvidenceID
                        If GlobalClass.StorageItemTypes.GetByApplicationKey("EVIDENCE") IsNot Nothing Then
                            .StorageItemTypeID = GlobalClass.StorageItemTypes.GetByApplicationKey("EVIDENCE").StorageItemTypeID
                        End If
                        .Save()
                    End With
                End If
            End If

            Return MyBase.Save

        End Function

        ''' <summary>
        ''' Stamps PurgeDate from the database clock, not the local clock. The storage item type
        ''' then decides two optional steps: deleting every sequence 1 image, and posting a docket
        ''' entry with the configured docket code on each linked case.
        ''' </summary>
        Public Sub Purge() Implements IPurgeItem.Purge
            PurgeDate = _DB.GetCurrentDateTime
            If StorageItemType.Purge_DeleteImages Then
                For Each doc As cDocument In Documents
                    ' Each image is only marked deleted here; the single Documents.Save after the
                    ' loop writes all the deletions together.
                    If doc.DocumentSequence = 1 Then doc.Delete(False)
                Next
                Documents.Save()
            End If
            If StorageItemType.Purge_DocketCodeID > 0 Then
                Dim workCase As cCase = Nothing
                Dim caseDocket As cCaseDocket = Nothing
                ' One parser serves both the docket date and the docket text, and the Finally
                ' disposes it even when a case fails to open.
                Dim par As New ElvaRo.FENRIZAParser(False, False)
                Try
                    Dim dockCode As cDocketCode = GlobalClass.DocketCodes.GetByDocketCodeID(StorageItemType.Purge_DocketCodeID)

                    If dockCode IsNot Nothing Then
                        par.OwnerObject = Me
                        ' DocketDateDefault is a template evaluated against this evidence as
                        ' OwnerObject. If the result does not parse as a date, the database's
                        ' current time is used.
                        par.Text = dockCode.DocketDateDefault
                        Dim docketDateString As String = par.Run(False, True)
                        Dim docketDate As Date = Nothing
                        ' parse the date to make sure we got something
                        If Not Date.TryParse(docketDateString, docketDate) Then
                            docketDate = _DB.GetCurrentDateTime
                        End If
                        ' The text template is set once. Run is then called again for each case,
                        ' so every docket entry gets a freshly evaluated text for the same owner
                        ' evidence.
                        par.Text = dockCode.DocketText
                        ' add the docket list to all the cases using the evidence
                        For Each cid As Integer In GetCaseIDs(EvidenceID)
                            Try
                                workCase = GlobalClass.OpenGlobalCase(cid)
                                ' A case that comes back unloaded, with CaseID not above zero,
                                ' gets no docket entry but is still closed in the Finally.
                                If workCase IsNot Nothing AndAlso
                                    workCase.CaseID > 0 Then

                                    caseDocket = workCase.CaseDockets.CreateNew

                                    With caseDocket
                                        .DocketCodeID = dockCode.DocketCodeID
                                        .DocketDate = docketDate
                                        .DocketText = par.Run(False, True)
                                        'automatically adds it as an auto image (a 1 icon) until we change it 
                                        .DocketIcon = 1
                                        .Save()
                                    End With

                                End If

                            Finally
                                If workCase IsNot Nothing Then GlobalClass.CloseGlobalCase(workCase, False)
                                ' Resetting here stops the next iteration's Finally from closing
                                ' this case a second time if OpenGlobalCase throws before
                                ' assigning.
                                workCase = Nothing
                            End Try
                        Next
                        dockCode = Nothing
                        caseDocket = Nothing
                    End If
                Finally
                    par.Dispose()
                End Try
            End If
        End Sub

        ''' <summary>
        ''' The purge record is loaded again on every read and is not cached. With no PurgeID the
        ''' result is 0.
        ''' </summary>
        Public ReadOnly Property PurgeByPartyID As Integer Implements IPurgeItem.PurgeByPartyID
            Get
                If PurgeID > 0 Then
                    Dim purge As New cPurge(_DB_, GlobalClass)
                    purge.Load(PurgeID)
                    Return purge.PurgeByPartyID
                End If
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' These overrides only forward to the base so that the base values can satisfy IPurgeItem.
        ''' </summary>
        Public Overrides Property PurgeDate As Date Implements IPurgeItem.PurgeDate
            Get
                Return MyBase.PurgeDate
            End Get
            Set(value As Date)
                MyBase.PurgeDate = value
            End Set
        End Property

        Public Overrides Property PurgeDocumentationComplete As Boolean Implements IPurgeItem.PurgeDocumentationComplete
            Get
                Return MyBase.PurgeDocumentationComplete
            End Get
            Set(value As Boolean)
                MyBase.PurgeDocumentationComplete = value
            End Set
        End Property

        Private _purgeDocumentations As cDocuments = Nothing

        ''' <summary>
        ''' Saves any pending changes to the purge pages, then drops the cached collection so the
        ''' next PurgeDocumentations read reloads it from the database. The old manager is replaced
        ''' at that next read, not here.
        ''' </summary>
        Public Sub RefreshPurgeDocumentations()
            If _purgeDocumentations IsNot Nothing Then
                _purgeDocumentations.Save()
                _purgeDocumentations.Dispose()
                _purgeDocumentations = Nothing
            End If
        End Sub


        Private _purgeDocManager As cPurgeDocManager = Nothing
        ''' <summary>
        ''' Built lazily on the first read. It loads this record's sequence 2 pages in page order.
        ''' Each time the collection is rebuilt, a new manager is built too, and the old one is
        ''' unhooked and disposed first so it no longer raises into HandleDocsCollectionChanged.
        ''' </summary>
        Public ReadOnly Property PurgeDocumentations As cDocuments Implements IPurgeItem.PurgeDocumentations
            Get
                If _purgeDocumentations Is Nothing Then
                    _purgeDocumentations = New cDocuments(_DB_, GlobalClass)
                    _purgeDocumentations.ParentItem = Me
                    Dim sqltext As String = String.Format("SELECT * FROM tblDocument WITH (NOLOCK) WHERE SourceTableName = 'tblEvidence' AND SourceTableID = {0} AND DocumentSequence = 2 ORDER BY PageSequence", ID)
                    _purgeDocumentations.Load(sqltext)

                    If _purgeDocManager IsNot Nothing Then
                        RemoveHandler _purgeDocManager.DocCollectionChanged, AddressOf HandleDocsCollectionChanged
                        _purgeDocManager.Dispose()
                        _purgeDocManager = Nothing
                    End If

                    _purgeDocManager = New cPurgeDocManager(_purgeDocumentations, GetTableName, ID)

                    AddHandler _purgeDocManager.DocCollectionChanged, AddressOf HandleDocsCollectionChanged

                End If
                Return _purgeDocumentations

            End Get
        End Property

        Public Overrides Property RetentionDate As Date Implements IPurgeItem.RetentionDate
            Get
                Return MyBase.RetentionDate
            End Get
            Set(value As Date)
                MyBase.RetentionDate = value
            End Set
        End Property

        Public ReadOnly Property StorageItemType As cStorageItemType Implements IPurgeItem.StorageItemType
            Get
                ' Looked up by application key on every read instead of being cached on the
                ' object.
                Return GlobalClass.StorageItemTypes.GetByApplicationKey("EVIDENCE")
            End Get
        End Property

        Public Overrides ReadOnly Property StorageItems As cStorageItems Implements IPurgeItem.StorageItems
            Get
                Return MyBase.StorageItems
            End Get
        End Property

        ''' <summary>
        ''' Unless SuppressDirty is set, choosing a positive type copies that type's BioHazard flag
        ''' onto the evidence, and an unknown type clears the flag. A zero or negative value leaves
        ''' BioHazard unchanged.
        ''' </summary>
        Public Overrides Property EvidenceTypeID As Integer Implements IPurgeItem.EvidenceTypeID
            Get
                Return MyBase.EvidenceTypeID
            End Get
            Set(value As Integer)
                MyBase.EvidenceTypeID = value
                If Not SuppressDirty Then
                    If value > 0 Then
                        Dim eType As cEvidenceType = GlobalClass.EvidenceTypes.GetByID(EvidenceTypeID)
                        If eType IsNot Nothing Then
                            BioHazard = eType.BioHazard
                        Else
                            BioHazard = False
                        End If
                    End If
                End If
            End Set
        End Property

        Public ReadOnly Property EvidenceType_Code() As String
            Get
                ' Contains is checked first, so an id missing from the type list returns an empty
                ' string instead of reaching GetByID.
                If EvidenceTypeID > 0 AndAlso GlobalClass.EvidenceTypes.Contains(EvidenceTypeID) Then
                    Return GlobalClass.EvidenceTypes.GetByID(EvidenceTypeID).Code
                Else
                    Return String.Empty
                End If
            End Get
        End Property

        Public ReadOnly Property EvidenceType_Description() As String
            Get
                If EvidenceTypeID > 0 AndAlso GlobalClass.EvidenceTypes.Contains(EvidenceTypeID) Then
                    Return GlobalClass.EvidenceTypes.GetByID(EvidenceTypeID).Description
                Else
                    Return String.Empty
                End If
            End Get
        End Property

        ''' <summary>
        ''' Always reports -1, and the setter discards whatever is assigned.
        ''' </summary>
        Public Property CourtTypeID As Integer Implements IPurgeItem.CourtTypeID
            Get
                Return -1
            End Get
            Set(value As Integer)

            End Set
        End Property


#Region "Doc Code crap"
        Public ReadOnly Property PurgeDoc(ByVal DocName As String) As cDocuments Implements IPurgeItem.PurgeDoc
            Get
                ' Per-name lookups go through the manager, which exists only after
                ' PurgeDocumentations has been read.
                Return _purgeDocManager.GetPurgeDoc(DocName)
            End Get
        End Property

        Public ReadOnly Property PurgeDocManager As cPurgeDocManager Implements IPurgeItem.PurgeDocManager
            Get
                Return _purgeDocManager
            End Get
        End Property

        ''' <summary>
        ''' checks to see if all purge documents are there
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub HandleDocsCollectionChanged(ByVal sender As Object, ByVal e As EventArgs) Implements IPurgeItem.HandleDocsCollectionChanged
            Dim purgeDocs() As String = Nothing
            Dim str() As String = Nothing
            ' Each purge documentation code entry is separated by "~~", and the first "|" field of
            ' an entry is the document name. For example, "A|x~~B|y" requires documents A and B.
            ' If B has no pages, the result is False. The loop stops at the first name with no
            ' pages.
            purgeDocs = Split(StorageItemType.GetPurgeDocumentationCodes(Me), "~~")
            Dim docsComplete As Boolean = True
            For Each s As String In purgeDocs
                str = Split(s, "|")
                If PurgeDocManager.GetPurgeDoc(str(0)).Count = 0 Then
                    docsComplete = False
                    Exit For
                End If
            Next
            PurgeDocumentationComplete = docsComplete

            ' clear memory
            Array.Clear(purgeDocs, 0, purgeDocs.Length)
            Array.Resize(purgeDocs, 0)
            purgeDocs = Nothing

            Array.Clear(str, 0, str.Length)
            Array.Resize(str, 0)
            str = Nothing
        End Sub
#End Region

        Public ReadOnly Property ClassGetTableName As String Implements IImageClass.ClassGetTableName
            Get
                ' These two properties expose the base table name and ID through IImageClass so
                ' image handling code can find the owning row.
                Return MyBase.GetTableName
            End Get
        End Property

        Public ReadOnly Property ClassID As Integer Implements IImageClass.ClassID
            Get
                Return MyBase.ID
            End Get
        End Property

        Public Event DeletingImage As IImageClass.DeletingImageEventHandler Implements IImageClass.DeletingImage
        Public Event StoppedImageSave As IImageClass.StoppedImageSaveEventHandler Implements IImageClass.StoppedImageSave

#Region "Document Interface"

        Public Property DocumentCount() As Integer Implements IImageClass.DocumentCount
            Get
                ' Passes 1, the same sequence number that Purge treats as images.
                Return Documents.Count(1)
            End Get
            Set(ByVal value As Integer)
                ' to handle serialization
            End Set
        End Property

        Public ReadOnly Property ImageType As eImageType Implements IImageClass.ImageType
            Get
                ' Reads Documents without a sequence, so on a first load the collection is ordered
                ' by DocumentSequence and the first item belongs to the lowest sequence.
                If Documents.Count > 0 Then
                    Return Documents.Items(0).eDocumentExtension
                Else
                    Return eImageType.None
                End If
            End Get
        End Property

        Private _documents As cDocuments = Nothing

        ''' <summary>
        ''' Only drops the cache; the next Documents read queries the database again.
        ''' </summary>
        Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
            If _documents IsNot Nothing Then _documents.Dispose()
            _documents = Nothing
        End Sub

        Public Overrides Function Load(piID As Integer) As Integer Implements IImageClass.Load
            Return MyBase.Load(piID)
        End Function

        ''' <summary>
        ''' The sequence argument only matters on the read that builds the cache. Later reads return
        ''' the cached collection whatever sequence they pass, until ReloadDocuments clears it. An
        ''' argument of 0 or less loads every sequence.
        ''' </summary>
        Public ReadOnly Property Documents(Optional piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
            Get
                If _documents Is Nothing Then
                    _documents = New cDocuments(_DB_, GlobalClass)
                    _documents.ParentItem = Me
                    Dim sqltext As String = String.Empty
                    If piDocumentSequence > 0 Then
                        sqltext = String.Format("SELECT * FROM tblDocument WITH (NOLOCK) WHERE SourceTableName = 'tblEvidence' AND SourceTableID = {0} AND DocumentSequence = {1} ORDER BY PageSequence", ID, piDocumentSequence)
                    Else
                        sqltext = String.Format("SELECT * FROM tblDocument WITH (NOLOCK) WHERE SourceTableName = 'tblEvidence' AND SourceTableID = {0} ORDER BY DocumentSequence, PageSequence", ID)
                    End If
                    _documents.Load(sqltext)
                End If
                Return _documents
            End Get
        End Property

#End Region

        Private Sub PurgeDocumentationsChangedHandler()

        End Sub

        Public Overrides Sub Delete(Optional bSave As Boolean = False)

            ' Any tblCaseEvidence row for this evidence blocks the delete and shows a message box
            ' instead. Otherwise the storage items are deleted and saved before the evidence
            ' itself, so they are removed first.
            If ReferenceCount(EvidenceID) > 0 Then
                GlobalClass.ShowMessageBox(String.Format("Evidence {0} is referenced on other case evidence records and cannot be deleted.", EvidenceID), "Evidence Not Deleted", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk)
            Else
                For Each si As cStorageItem In StorageItems
                    si.Delete(False)
                Next
                StorageItems.Save()
                MyBase.Delete(bSave)
            End If

        End Sub

        ''' <summary>
        ''' Counts the tblCaseEvidence rows that name the evidence and returns 0 for a non-positive
        ''' id. The initial value of 1 is always replaced by the query result.
        ''' </summary>
        Public Shared Function ReferenceCount(ByVal pEvidenceID As Integer) As Integer
            If pEvidenceID <= 0 Then Return 0

            Dim iRet As Integer = 1

            Dim waitstring As New System.Text.StringBuilder
            waitstring.AppendLine("SELECT ")
            waitstring.AppendLine("  COUNT(EvidenceID)")
            waitstring.AppendLine("FROM tblCaseEvidence ce ")
            waitstring.AppendLine("WHERE ")
            waitstring.AppendLine("  ce.EvidenceID = {0}")
            Dim sqltext As String = String.Format(waitstring.ToString, pEvidenceID)

            iRet = ElvaRo.Conversion.CIntFromObj(DataBaseShared.ExecuteScalar(sqltext))
            Return iRet
        End Function

        Public Overrides Property Description As String
            ''' <summary>
            ''' Description of the item we are storing
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Get
                Return MyBase.Description
            End Get
            Set(ByVal value As String)
                ' Unless SuppressDirty is set, every storage item's description is overwritten
                ' with the new value and saved immediately, not deferred to Save.
                MyBase.Description = value
                If Not SuppressDirty Then
                    'we keep the storage item descriptions synced even though there is normally only one
                    For Each si As cStorageItem In MyBase.StorageItems
                        si.Description = Description
                    Next
                    StorageItems.Save()
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    '''     this handles the purge documenations as a opposed to re stacking them, 
    '''      this way i can move pages into file keys and stuff
    ''' </summary>
    ''' <remarks></remarks>
    Public Class cPurgeDocManager : Implements IDisposable

        ''' <summary>
        ''' The full sequence 2 collection owned by cEvidence. Page renumbering and saves run
        ''' against this collection, not against the per-name subsets.
        ''' </summary>
        Dim _parent As cDocuments = Nothing ' tbl evidence or tblstorageitemtype
        Dim SourceTableName As String = String.Empty
        Dim SourceTableID As Integer = -1
        ''' <summary>
        ''' Caches one subset per name. The dictionary uses ordinal case-sensitive keys while
        ''' GetPurgeDoc matches names ignoring case, so "Form" and "FORM" become separate entries
        ''' holding the same pages.
        ''' </summary>
        Dim _docsCollection As New Dictionary(Of String, cDocuments) ' key is doc name

        Public Event DocCollectionChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New(_parentDocuments As cDocuments, pSTN As String, pSTID As Integer)
            _parent = _parentDocuments
            SourceTableName = pSTN
            SourceTableID = pSTID
        End Sub

        Private ReadOnly Property colDocs As Dictionary(Of String, cDocuments)
            Get
                Return _docsCollection
            End Get
        End Property

        ''' <summary>
        ''' On the first request for a name, it builds a subset of the parent's sequence 2 pages
        ''' whose description matches that name ignoring case, then caches it. Later requests return
        ''' the cache, so pages that reach the parent outside InsertPageBefore will not appear in
        ''' it. Each page's ParentCollection is pointed back at _parent after adding, so the page
        ''' stays tied to the full collection.
        ''' </summary>
        Public Function GetPurgeDoc(ByVal DocName As String) As cDocuments
            If Not colDocs.ContainsKey(DocName) Then
                Dim _docs As New cDocuments(_parent._DB, _parent.GlobalClass)
                _docs.ParentItem = _parent.ParentItem
                For Each doc As cDocument In _parent
                    If doc.DocumentSequence = 2 AndAlso String.Equals(doc.DocumentDescription, DocName, StringComparison.OrdinalIgnoreCase) Then
                        _docs.Add(doc)
                        doc.ParentCollection = _parent
                    End If
                Next
                colDocs.Add(DocName, _docs)
            End If
            Return colDocs(DocName)
        End Function

        ''' <summary>
        ''' Finds pdoc by reference in the subset cached under its description, then removes it,
        ''' deletes its image and deletes its record. All later sequence 2 pages then shift down by
        ''' one. For example, with pages 1 to 4, deleting page 2 turns pages 3 and 4 into 2 and 3.
        ''' If the description was never cached, no page is touched.
        ''' </summary>
        Public Sub DeletePage(pdoc As cDocument, Optional calledFromDeleteDoc As Boolean = False)
            Dim docs As cDocuments = Nothing
            Dim doc As cDocument = Nothing
            Dim pagenum As Integer = -1

            If colDocs.ContainsKey(pdoc.DocumentDescription) Then
                docs = colDocs(pdoc.DocumentDescription)
                For I As Integer = docs.Count - 1 To 0 Step -1
                    doc = docs.Items(I)
                    If doc Is pdoc Then
                        pagenum = doc.PageSequenceWithoutOffset() ' this needs to be page sequence with no offset
                        colDocs(pdoc.DocumentDescription).Remove(doc)
                        doc.DeleteImage()
                        doc.Delete(True)
                    End If
                Next
                For Each d As cDocument In _parent
                    If d.DocumentSequence = 2 AndAlso d.PageSequenceWithoutOffset() > pagenum Then d.PageSequence -= 1
                Next
                _parent.Save()
            End If

            ' DeleteDoc passes True here so the event is raised once for the whole document rather
            ' than once per page.
            If Not calledFromDeleteDoc Then RaiseEvent DocCollectionChanged(Me, EventArgs.Empty)
        End Sub

        Public Sub DeleteDoc(DocName As String)
            Dim ds As cDocuments = GetPurgeDoc(DocName)
            ' Walks backwards because each DeletePage call removes an item from this same subset.
            For I As Integer = ds.Count - 1 To 0 Step -1
                DeletePage(ds.Items(I), True)
            Next
            RaiseEvent DocCollectionChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' pagesequence is a 1-based position within this one document. For example, if the
        ''' document's pages hold overall sequences 5, 6 and 7, position 2 gives base 6. Pages at 6
        ''' or above then become 7 and 8, and the new page takes 6. A position outside 1 to Count
        ''' appends after the last page, at 8. An empty document appends after all sequence 2 pages.
        ''' </summary>
        Public Sub InsertPageBefore(DocName As String, pagesequence As Integer, image As System.Drawing.Image)
            Dim basesequence As Integer = -1
            Dim ds As cDocuments = GetPurgeDoc(DocName)
            ds.Sort("PageSequence")

            If ds.Count > 0 Then
                'we are trying to put it before doc.pagesequence
                For I As Integer = 1 To ds.Count Step 1
                    If I = pagesequence Then
                        basesequence = ds.Items(I - 1).PageSequenceWithoutOffset
                        Exit For
                    End If
                Next

                If basesequence = -1 Then
                    basesequence = ds.Items(ds.Count - 1).PageSequenceWithoutOffset + 1
                End If

            Else  'no docs we just need to make sure to add it to the end of the overall count 
                basesequence = _parent.Count(2) + 1
            End If

            'move all the pages up the stack

            For Each d As cDocument In _parent
                ' The shift runs before the new page is created, so the new page itself is not
                ' moved.
                If d.DocumentSequence = 2 AndAlso d.PageSequenceWithoutOffset >= basesequence Then d.PageSequence += 1
            Next

            ' MAKE A Document
            Dim NewDocImage As New MemoryStream
            Dim newDoc As cDocument = _parent.CreateNew
            With newDoc
                .DocumentSequence = 2
                .PageSequence = basesequence
                .SourceTableName = SourceTableName
                .SourceTableID = SourceTableID
                .DocumentDescription = DocName
                .Save()
                ' The image is always written as TIFF, whatever its source format. The record is
                ' saved both before and after the image is stored.
                image.Save(NewDocImage, System.Drawing.Imaging.ImageFormat.Tiff)
                .SaveImage(NewDocImage, False, 0, True, "tif", True, True)
                .Save()
            End With
            NewDocImage.Dispose()
            'set the info so we can use it agin 
            colDocs(DocName).Add(newDoc)
            ' The subset already exists because GetPurgeDoc ran above. Adding the page there means
            ' later lookups see it without a rebuild.
            newDoc.ParentCollection = _parent
            _parent.Save()
            RaiseEvent DocCollectionChanged(Me, EventArgs.Empty)
        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Clears and disposes each cached subset. _parent is not disposed here because
            ' cEvidence owns it and disposes it itself.
            If Not Me.disposedValue Then
                If disposing Then
                    For Each ds As KeyValuePair(Of String, cDocuments) In colDocs
                        ds.Value.Clear()
                        ds.Value.Dispose()
                    Next
                    colDocs.Clear()
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class
