' Handles purging, retention dates and image documents for a court case, along with helpers for
' party addresses, registry and garnishment fee totals, special report dockets, lookups of
' properties by name, and combo box items. Purge deletes images from sequence-1 documents and can
' add a purge docket entry. PurgeDocumentations lazily loads the sequence-2 documents and creates
' a cPurgeDocManager, whose DocCollectionChanged event recomputes PurgeDocumentationComplete in
' HandleDocsCollectionChanged. The cached _documents, _purgeDocumentations and _purgeDocManager
' fields are shared across calls; ReloadDocuments and RefreshPurgeDocumentations drop them so the
' next read queries again. Setting RetentionDate passes the date on to each linked evidence item
' unless SuppressDirty is set.
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports ElvaRo.FENRIZAParser
Imports System.IO
Imports System.Linq.Expressions
Imports ElvaRo

Partial Public Class cCase
  Inherits cBaseCase
  Implements IPurgeItem
  Implements ElvaRo.IRightsSupport
  Implements IImageClass


#Region "Purge and Retention Related Code"

  ''' <summary>
  ''' Runs two independent stages. Images are deleted first, then a docket entry is added when the
  ''' storage item type names a purge docket code. A missing CourtType skips only the image stage.
  ''' </summary>
  Public Sub Purge() Implements IPurgeItem.Purge

    ' The purge date comes from the database clock and is stamped before anything is deleted.
    PurgeDate = _DB.GetCurrentDateTime

    'Images are deleted only when the storage item type and the case court type both allow it
    If StorageItemType.Purge_DeleteImages AndAlso Not CourtType Is Nothing AndAlso CourtType.PurgeDeleteImages Then
      ' Only sequence-1 documents lose their images. Sequence-2 rows are the ones
      ' PurgeDocumentations loads, so the purge documentation survives this loop.
      For Each oDocument As cDocument In Documents()
        'Purge only DocumentSequence = 1
        If oDocument.DocumentSequence = 1 Then
          oDocument.DeleteAndPurgeImages()
        End If
      Next
      ' The loop does not save anything itself, so this Save is what persists the image deletions
      ' on the case-level documents.
      Documents.Save()

      For Each oCaseDocket As cCaseDocket In CaseDockets()
        For Each oDocument As cDocument In oCaseDocket.Documents()
          'Purge only DocumentSequence = 1
          If oDocument.DocumentSequence = 1 Then
            oDocument.DeleteAndPurgeImages()
          End If
        Next
        ' Each docket's count is set to 0 whether or not any of its documents matched, and its
        ' collection is saved per docket.
        oCaseDocket.DocumentCount = 0
        oCaseDocket.Documents.Save()
      Next
    End If


    ' A docket code ID of 0 or less means no purge docket is configured, and the stage is skipped.
    If StorageItemType.Purge_DocketCodeID > 0 Then
      Dim oCaseDocket As cCaseDocket = Nothing
      Using oDocketingParseBuddy As New ElvaRo.FENRIZAParser(False, False)
        Dim oPurgeDocketCode As cDocketCode = GlobalClass.DocketCodes.GetByDocketCodeID(StorageItemType.Purge_DocketCodeID)
        If oPurgeDocketCode Is Nothing = False Then

          'Because all of our docket codes now have the Justice, Client and User code in the DocketDateDefault field.
          'We need to force the default ones it's a date... this should make for more consistent behaviour... 
          'Since we are normally using the ParentItem in this code we want to use that as what drives the justice, client 
          'or user code lookup if it's not on the CASE level in the doc code...because that is the case this is for.
          'But they could have set a Justice or up the chain CLient code, so walk the level list for this windows code environment 
          'so our defaults always work from here....
          oDocketingParseBuddy.OwnerObject = Me
          'Grab the level default code from above if it is there.
          oDocketingParseBuddy.Text = oPurgeDocketCode.DocketDateDefault
          ' Run evaluates the docket code's default text with the case as owner object, so
          ' case-level values drive the result.
          Dim sDocketDateDefault As String = oDocketingParseBuddy.Run()
          'then try to parse it as a date
          Dim DisplayDate As DateTime = Nothing
          ' When the expanded default is not a date in the current culture, the docket falls back
          ' to the database's current date and time.
          If Not DateTime.TryParse(sDocketDateDefault, DisplayDate) Then DisplayDate = _DB.GetCurrentDateTime()

          ' The same parser is reused with only Text changed, so the docket text is still
          ' evaluated against this case.
          oDocketingParseBuddy.Text = oPurgeDocketCode.DocketText

          ' CreateNew adds the docket to CaseDockets, and the Save inside the With block persists
          ' it on its own.
          oCaseDocket = CaseDockets.CreateNew()
          With oCaseDocket
            .DocketCodeID = oPurgeDocketCode.DocketCodeID
            .DocketDate = DisplayDate
            .DocketText = oDocketingParseBuddy.Run()
            .DocketIcon = 1     'All new Docket codes have this

            .Save()
          End With
          oPurgeDocketCode = Nothing
          oCaseDocket = Nothing
        End If           'oDocketCode Is Nothing = false
      End Using
    End If

  End Sub

  ''' <summary>
  ''' Display LastName PartyID in Purge Dialog
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property PurgeByPartyID() As Integer Implements IPurgeItem.PurgeByPartyID
    Get
      ' A PurgeID of 0 or less returns 0. Otherwise each read builds and loads a new cPurge, so
      ' the value is not cached.
      If PurgeID > 0 Then
        Dim oPurge As New cPurge(_DB_, Me.GlobalClass)
        oPurge.Load(PurgeID)
        Return oPurge.PurgeByPartyID
      Else
        Return 0
      End If
    End Get
  End Property

  ''' <summary>
  ''' Overwrite base class for each storage item type that has a 
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overloads Overrides Property PurgeDate() As Date Implements IPurgeItem.PurgeDate
    Get
      ' This is a straight pass-through to the base value, so the property can implement
      ' IPurgeItem.PurgeDate.
      Return MyBase.PurgeDate
    End Get
    Set(ByVal Value As Date)
      MyBase.PurgeDate = Value
    End Set
  End Property

  Public Overloads Overrides Property PurgeDocumentationComplete() As Boolean Implements IPurgeItem.PurgeDocumentationComplete
    Get
      ' This is a pass-through to the base class. HandleDocsCollectionChanged writes the value
      ' whenever the purge document collection changes.
      Return MyBase.PurgeDocumentationComplete
    End Get
    Set(ByVal Value As Boolean)
      MyBase.PurgeDocumentationComplete = Value
    End Set
  End Property

  Public Sub RefreshPurgeDocumentations()
    ' Pending changes are saved before the cache is disposed, so edits are not lost. The next
    ' PurgeDocumentations read reloads the rows and rebuilds the manager.
    If Not _purgeDocumentations Is Nothing Then
      _purgeDocumentations.Save()
      _purgeDocumentations.Dispose()
      _purgeDocumentations = Nothing
    End If
  End Sub

  Public ReadOnly Property PurgeDocumentations() As cDocuments Implements IPurgeItem.PurgeDocumentations
    Get
      If _purgeDocumentations Is Nothing Then
        _purgeDocumentations = New cDocuments(_DB_, GlobalClass)
        _purgeDocumentations.ParentItem = Me
        ' Loads only the case's sequence-2 documents in page order, the same rows Purge leaves
        ' untouched.
        _purgeDocumentations.Load("SELECT * FROM tblDocument WHERE SourceTableName = 'tblCase' AND SourceTableID = " & ID & " AND DocumentSequence = 2 ORDER BY PageSequence")

        If _purgeDocManager Is Nothing = False Then
          ' The old manager is unhooked and disposed before it is replaced, so a stale manager
          ' cannot raise HandleDocsCollectionChanged against the new collection.
          RemoveHandler _purgeDocManager.DocCollectionChanged, AddressOf HandleDocsCollectionChanged
          _purgeDocManager.Dispose() : _purgeDocManager = Nothing
        End If

        _purgeDocManager = New cPurgeDocManager(_purgeDocumentations, GetTableName, ID)
        ' The handler is attached only after _purgeDocumentations is set. That means
        ' PurgeDocManager reads inside the handler find the cache already loaded.
        AddHandler _purgeDocManager.DocCollectionChanged, AddressOf HandleDocsCollectionChanged

      End If 'PurgeDocumentations Is Nothing Then

      Return _purgeDocumentations

    End Get
  End Property

  ''' <summary>
  ''' Calculate the Retention Date for children objects base on this Storage Item 
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overloads Overrides Property RetentionDate() As Date Implements IPurgeItem.RetentionDate
    Get
      Return MyBase.RetentionDate
    End Get
    Set(ByVal Value As Date)
      MyBase.RetentionDate = Value

      ' While SuppressDirty is set, only the case's own date changes. Otherwise every linked
      ' evidence item receives the same date.
      If Not Me.SuppressDirty Then

        'Set retention date for evidence within this case
        Me.UpdateEvidenceRetentionDates()

      End If 'if Me.SuppressDirty Then

    End Set
  End Property

  Public ReadOnly Property StorageItemType() As cStorageItemType Implements IPurgeItem.StorageItemType
    Get
      ' Looks up the storage item type by the "CASEFILE" application key on every read; this
      ' property keeps no cached copy.
      Return GlobalClass.StorageItemTypes.GetByApplicationKey("CASEFILE")
    End Get
  End Property

  Public Overloads Overrides ReadOnly Property StorageItems() As cStorageItems Implements IPurgeItem.StorageItems
    Get
      Return MyBase.StorageItems
    End Get
  End Property

  Public ReadOnly Property PurgeDoc(ByVal DocName As String) As cDocuments Implements IPurgeItem.PurgeDoc
    Get
      ' This reads _purgeDocManager directly, so PurgeDocumentations or PurgeDocManager must have
      ' been read first to create the manager.
      Return _purgeDocManager.GetPurgeDoc(DocName)
    End Get
  End Property

  Public ReadOnly Property PurgeDocManager() As cPurgeDocManager Implements IPurgeItem.PurgeDocManager
    Get
      'Line below just lazy load of current list of purge docs
      Dim iCnt As Integer = PurgeDocumentations.Count
      Return _purgeDocManager
    End Get
  End Property

  Public Sub HandleDocsCollectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Implements IPurgeItem.HandleDocsCollectionChanged

    'Beware, do not access the PurgeDocDoc collection here
    '        It will cause a DEATH Loop..
    'Use the DocumentDefaults and PurgeDocManger.GetPurgeDoc instead
    'Doing this ought to avoid the death loop
    Dim docTypes() As String = Nothing
    Dim aPurgeDoc() As String = Nothing
    ' The codes are "~~"-separated entries, and the document name is the first "|" field of each.
    ' For example, "A|x~~B|y" checks documents named A and B.
    docTypes = Split(StorageItemType.GetPurgeDocumentationCodes(Me), "~~")
    Dim bComplete As Boolean = True

    For Each s As String In docTypes
      aPurgeDoc = Split(s, "|")
      ' One listed name with no documents marks the case incomplete and stops the scan. Completion
      ' therefore needs at least one document for every listed name.
      If PurgeDocManager.GetPurgeDoc(aPurgeDoc(0)).Count() = 0 Then
        bComplete = False
        Exit For
      End If
    Next
    PurgeDocumentationComplete = bComplete

    Array.Clear(docTypes, 0, docTypes.Length)
    Array.Resize(docTypes, 0)
    docTypes = Nothing
    Array.Clear(aPurgeDoc, 0, aPurgeDoc.Length)
    Array.Resize(aPurgeDoc, 0)
    aPurgeDoc = Nothing

  End Sub

  ''' <summary>
  ''' Update Retention Date for Evidences grouded by this Case
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub UpdateEvidenceRetentionDates()

    ' Evidence links whose Evidence object is Nothing are skipped and keep their old retention
    ' date.
    For Each oCaseEvidence As cCaseEvidence In CaseEvidences

      If oCaseEvidence.Evidence Is Nothing = False Then
        oCaseEvidence.Evidence.SetRetentionDate(RetentionDate)
      End If

    Next 'For Each oCaseEvidence as cCaseEvidence 

  End Sub

#End Region

#Region "Exposed again so we can declare a strongly typed class property.  Property cant be virtual, so we redefined it in this class."

  Public ReadOnly Property ClassGetTableName() As String Implements IImageClass.ClassGetTableName
    Get
      Return MyBase.GetTableName
    End Get
  End Property

  Public ReadOnly Property ClassID() As Integer Implements IImageClass.ClassID
    Get
      Return MyBase.ID
    End Get
  End Property

#End Region

#Region "Very Special Code"

#End Region


#Region "Documents"
  Public Property DocumentCount() As Integer Implements IImageClass.DocumentCount
    Get
      ' Reading the count loads Documents with the default sequence 0 if nothing is cached yet.
      ' Assigning a value has no effect.
      Return Documents.Count()
    End Get
    Set(ByVal Value As Integer)
    End Set
  End Property

  Public ReadOnly Property Documents(Optional ByVal piDocumentSequence As Integer = 0) As cDocuments Implements IImageClass.Documents
    Get
      Dim sCriteria As String
      ' The sequence filter applies only to the load that fills the cache. Later calls return the
      ' cached set whatever argument they pass, until ReloadDocuments clears it.
      If _documents Is Nothing Then
        _documents = New cDocuments(Me._DB_, GlobalClass)
        _documents.ParentItem = Me
        sCriteria = String.Empty
        If piDocumentSequence > 0 Then
          ' For example, a first call with 1 caches only sequence-1 pages, while a first call with
          ' 0 caches every sequence ordered by sequence and then page.
          sCriteria = "SELECT * FROM tblDocument WITH (NOLOCK) WHERE SourceTableName = 'tblCase' AND SourceTableID = " & ID & " AND DocumentSequence = " & piDocumentSequence & " ORDER BY PageSequence"
        Else
          sCriteria = "SELECT * FROM tblDocument WITH (NOLOCK) WHERE SourceTableName = 'tblCase' AND SourceTableID = " & ID & " ORDER BY DocumentSequence, PageSequence"
        End If
        _documents.Load(sCriteria)

        Dim bIsAlreadyRecording As Boolean = IsRecording()
        Dim bAreHoldingRecordings As Boolean = HoldRecordings
        ' When the case is already recording changes, the newly loaded documents start recording
        ' too and copy the case's hold setting, so their edits join the case's recording.
        If bIsAlreadyRecording Then
          For Each oDocument As cDocument In _documents
            oDocument.StartRecording()
            oDocument.HoldRecordings = bAreHoldingRecordings
          Next
        End If


      End If
      Return _documents
    End Get
  End Property

  Public ReadOnly Property ImageType() As eImageType Implements IImageClass.ImageType
    Get
      Return eImageType.TIF
    End Get
  End Property

  Public Function Load1(ByVal piID As Integer) As Integer Implements IImageClass.Load
    ' Returns 0 without loading anything.
    Return 0
  End Function

  Public Overloads Function LoadPreviousCase(ByVal iCaseOpenYear As Integer, ByVal iCaseSequenceNumber As Integer, ByVal iCourtTypeIds As String) As Integer
    Dim params As New List(Of KeyValuePair(Of String, Object))
    params.Add(New KeyValuePair(Of String, Object)("@CaseOpenYear", iCaseOpenYear))
    params.Add(New KeyValuePair(Of String, Object)("@CaseSequenceNumber", iCaseSequenceNumber))
    params.Add(New KeyValuePair(Of String, Object)("@CourtTypeIDs", iCourtTypeIds))
    ' The court type IDs go to the stored procedure as a single string parameter, and the result
    ' is whatever LoadProcedure returns.
    Return MyBase.LoadProcedure("win_GetCase_CaseOpenYear_SequenceNumber_TOP1_DefendantIdentifier_CourtType_2_4", params)
  End Function

  Public Overloads Function LoadFirstCase(ByVal iCaseOpenYear As Integer, ByVal iCaseSequenceNumber As Integer, ByVal iCourtTypeIds As String) As Integer
    Dim params As New List(Of KeyValuePair(Of String, Object))
    params.Add(New KeyValuePair(Of String, Object)("@CaseOpenYear", iCaseOpenYear))
    params.Add(New KeyValuePair(Of String, Object)("@CaseSequenceNumber", iCaseSequenceNumber))
    params.Add(New KeyValuePair(Of String, Object)("@CourtTypeIDs", iCourtTypeIds))
    ' This takes the same parameters as LoadPreviousCase; the two methods differ only in the
    ' stored procedure they call.
    Return MyBase.LoadProcedure("win_GetCase_CaseOpenYear_SequenceNumber_TOP1_DefendantIdentifier_CourtType_ASC_2_4", params)
  End Function

  Public Sub ReloadDocuments() Implements IImageClass.ReloadDocuments
    ' Disposing the cache makes the next Documents read query again, and the sequence argument of
    ' that read takes effect.
    If Not _documents Is Nothing Then
      _documents.Dispose()
      _documents = Nothing
    End If
  End Sub
#End Region

#Region "Events"
#End Region

#Region "PartyAddress getters"
  Public Function FirstPlaintiffCasePartyAddressesByType(ByVal addressType As String, Optional ByVal active As Boolean = True) As List(Of FENRIZA.Court.Business.cPartyAddress)
    Return FirstPlaintiffCaseParty.GetAddressesByType(addressType, active)
  End Function


  Public Function FirstDefendantCasePartyAddressesByType(ByVal addressType As String, Optional ByVal active As Boolean = True) As List(Of FENRIZA.Court.Business.cPartyAddress)
    Return FirstDefendantCaseParty.GetAddressesByType(addressType, active)
  End Function

  Public Function AddressesByPartyTypeAndAddressType(ByVal partyType As String, ByVal addressType As String, Optional ByVal active As Boolean = True) As List(Of FENRIZA.Court.Business.cPartyAddress)
    Dim oFirstParty As FENRIZA.Court.Business.cCaseParty = NonJudgeCaseParties.FirstOrDefault(
      Function(party)
        Return party.CasePartyType = partyType
      End Function)
    ' When no non-judge party has the requested type, an empty list comes back rather than
    ' Nothing, so callers can iterate the result directly.
    If oFirstParty Is Nothing Then Return New List(Of FENRIZA.Court.Business.cPartyAddress)
    Return oFirstParty.GetAddressesByType(addressType, active)
  End Function

  Public Function CasePartiesByPartyType(ByVal partyType As String) As List(Of FENRIZA.Court.Business.cCaseParty)
    Return Me.NonJudgeCaseParties.GetPartiesByCasePartyType(partyType)
  End Function

  Public Function GetCasePartyAddressForPartyID(ByVal partyid As Integer) As cPartyAddress
    ' Non-positive IDs return Nothing before any lookup.
    If partyid <= 0 Then Return Nothing

    'see if we have a subclassed cCaseParty
    For Each oCaseParty As cCaseParty In CaseParties()
      With oCaseParty
        If .PartyID = partyid Then
          ' Returns the first address linked to the first case party with this PartyID. A matching
          ' party with no addresses falls through to the party-level lookup below.
          For Each oCasePartyAddress As cCasePartyAddress In oCaseParty.CasePartyAddresses
            Return oCasePartyAddress.PartyAddress
          Next
        End If
      End With
    Next

    Dim iID As Integer = 0
    Using oParty As New cParty(_DB_, GlobalClass)
      oParty.Load(partyid)
      ' Sorting by ModifyDate descending puts the most recently modified address first, and only
      ' that address's ID is kept.
      oParty.PartyAddresses.Sort("ModifyDate  DESC")
      If oParty.PartyAddresses.Count > 0 Then
        iID = oParty.PartyAddresses.Items(0).PartyAddressID
      End If
    End Using
    If iID > 0 Then
      ' The address is loaded as its own object because the party that owned the list has already
      ' been disposed by the Using block.
      Dim oPartyAddress As New cPartyAddress(_DB_, GlobalClass)
      oPartyAddress.Load(iID)
      Return oPartyAddress
    End If

    Return Nothing
  End Function
#End Region

  Public Function AmountPaidToRegistry() As Decimal
    Dim t As Decimal = 0
    For Each f As cCaseFee In CaseFees()
      ' Adds up AmountPaid on fees that CourtTypes classifies as registry fees. For example,
      ' registry fees paid 100 and 50 give 150, and non-registry fees add nothing.
      If GlobalClass.CourtTypes.IsRegistryFee(f.FeeID) Then t += f.AmountPaid
    Next f
    Return t
  End Function

  Public Function AmountPaidFromRegistry() As Decimal
    Dim t As Decimal = 0
    For Each oCaseFee As cCaseFee In CaseFees()
      ' The outgoing side sums the check amounts that the shared AmountUsedForChecks reports for
      ' each registry fee's ID, rather than the amounts paid.
      If GlobalClass.CourtTypes.IsRegistryFee(oCaseFee.FeeID) Then t += cCaseFee.AmountUsedForChecks(oCaseFee.ID)
    Next oCaseFee
    Return t
  End Function

  Public Function AmountPaidToGarnishment() As Decimal
    Dim t As Decimal = 0
    For Each f As cCaseFee In CaseFees()
      ' This uses the same pattern as AmountPaidToRegistry, but the fee test is IsGarnishmentFee.
      If GlobalClass.CourtTypes.IsGarnishmentFee(f.FeeID) Then t += f.AmountPaid
    Next f
    Return t
  End Function

  Public Function AmountPaidFromGarnishment() As Decimal
    Dim t As Decimal = 0
    For Each oCaseFee As cCaseFee In CaseFees()
      ' This mirrors AmountPaidFromRegistry, summing check usage on each garnishment fee.
      If GlobalClass.CourtTypes.IsGarnishmentFee(oCaseFee.FeeID) Then t += cCaseFee.AmountUsedForChecks(oCaseFee.ID)
    Next oCaseFee
    Return t
  End Function

  ''' <summary>
  ''' Find eligible Queries and Report to Docket, Card as needed
  ''' </summary>
  ''' <param name="pQuerySpecialUsecode"></param>
  ''' <remarks></remarks>
  Public Sub DocketSpecialReports(ByVal pQuerySpecialUsecode As Integer, ByVal pList As List(Of FENRIZABaseClassItem))

    Dim cReportPathName As String
    Dim oDS As DataSet
    Dim oQueries As New List(Of cQuery)

    For Each q As cQuery In Me.GlobalClass.Queries()
      ' A query qualifies only when its special use code matches and it is flagged as an ICP
      ' report; each one produces its own PDF docket.
      If q.SpecialUseCode = pQuerySpecialUsecode AndAlso q.ICPReport = True Then
        oQueries.Add(q)
      End If
    Next q

    For Each q As cQuery In oQueries
      Using oReport As New ReportDocument
        ' The report path is DefaultReportPath joined directly to QueryKey plus ".rpt", so the
        ' setting must end with a path separator.
        cReportPathName = String.Format("{0}{1}.rpt", GlobalClass.Settings.DefaultReportPath, q.QueryKey)

        For Each itm As FENRIZABaseClassItem In pList
          ' Field values are loaded from every passed item in order before the case's own report
          ' objects are added.
          q.LoadQueryFieldsFromItem(itm)
        Next

        'This load should do only table load and query load. (NOT runquery)
        ' Run Queries should only be done at run time using the current 
        ' page insert code to load only the query needed getting the field resolution correct
        ' at run time for more performance.  
        Dim oReportObjects As SortedDictionary(Of String, FENRIZA.SharedRemoting.FENRIZABaseClassItem) = ReportObjects()

        For Each kvp As System.Collections.Generic.KeyValuePair(Of String, FENRIZA.SharedRemoting.FENRIZABaseClassItem) In oReportObjects

          ' Keys starting with "_" are loaded without a name, while other keys are passed through
          ' as the second argument.
          If kvp.Key.StartsWith("_") Then
            q.LoadQueryFieldsFromItem(kvp.Value)
          Else
            q.LoadQueryFieldsFromItem(kvp.Value, kvp.Key)
          End If

        Next
        Dim iLoopCount As Integer = 0
        Dim bLoadSuccessFul As Boolean = False
        Dim oLastError As Exception = Nothing
        ' Tries to open a temporary copy of the report up to 10 times with no pause in between. If
        ' all ten attempts fail, it throws an ApplicationException that wraps the last error.
        While iLoopCount < 10 AndAlso bLoadSuccessFul = False
          Try
            iLoopCount += 1
            oReport.Load(cReportPathName, OpenReportMethod.OpenReportByTempCopy)
            bLoadSuccessFul = True
          Catch ex As Exception
            oLastError = ex
          End Try
        End While

        If bLoadSuccessFul = False Then
          'Error loading report
          Throw New ApplicationException("Failure Loading Report: """ & cReportPathName & """ for " & q.Description & " - " & oLastError.Message, oLastError)
        End If

        oReportObjects.Clear()

        ' The query runs only after all field values are loaded. Image blobs are filled in before
        ' binding, and only the first table is used as the report source.
        oDS = q.RunQuery()  'return typed dataset
        cGlobal.SetImageBlobsInDataSet(oDS)

        oReport.SetDataSource(oDS.Tables(0))

        Using oStream As Stream = oReport.ExportToStream(ExportFormatType.PortableDocFormat)
          ' The docket uses the query's docket code, the database time, and the first passed item
          ' as parse context, or the case itself when the list is empty.
          With Me.CaseDockets.AddDocketCodeWithParse(q.DocketCodeID, Me.GlobalClass.Database.GetCurrentDateTime(), If(pList.Count > 0, pList(0), Me))
            .Documents.AddPDFStream(oStream, 1, True)
            .SetDocketIcon()
          End With
        End Using
      End Using

      ' The queries come from the shared GlobalClass.Queries list, so field values are cleared
      ' after each report to keep them out of later runs.
      q.ClearQueryFieldValues()

    Next q

  End Sub

#Region "Alias Names"

  Public Function DefendantAliasNames(ByVal pdatabase As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobals As cGlobal) As String
    ' A non-empty result is cached in _aliasNames. An empty result is looked up again on every
    ' call, using the database and globals the caller passes in.
    If _aliasNames.Length = 0 Then
      _aliasNames = cParty.GetAliasNames(FirstDefendantID, pdatabase, pGlobals)
    End If
    Return _aliasNames
  End Function
#End Region

#Region "Hide overload cmpMailGUI now calls immediate lookups on selected items instead of it's own instance of these props."

  Public Function GetStringValueByPropertyName(ByVal pPropertyName As String) As Object
    Dim sOut As String = String.Empty
    Dim error_encountered As Boolean = False

    Using oParser As New FENRIZAParser(False, False)

      'Set the parser to use this instance as the object.
      oParser.OwnerObject = Me
      ' Any braces the caller supplied are stripped and then added back, so "Name" and "{{Name}}"
      ' both become "{{Name}}".
      oParser.Text = "{{" + pPropertyName.Replace("{{", "").Replace("}}", "") + "}}"
      sOut = oParser.Run(error_encountered)

    End Using

    'there will be an error if the prop name is not found
    If error_encountered = False Then
      Return sOut
    End If

    Return String.Empty
  End Function

  Public Sub GetPropertyInfoByPropertyName(ByVal pPropertyName As String, ByRef pType As System.Type, ByRef pValue As String)
    Dim sPropertyName As String = pPropertyName.Replace("{{", "").Replace("}}", "")

    Dim oPropDescriptorCollection As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(Me.GetType)
    ' The property is found by name without regard to case, on the runtime type, so properties
    ' declared on subclasses are found too.
    Dim oPropertyDescriptor As System.ComponentModel.PropertyDescriptor = oPropDescriptorCollection.Find(sPropertyName, True)
    oPropDescriptorCollection = Nothing
    If oPropertyDescriptor Is Nothing = False Then
      ' Numeric types are reported as Decimal and date types as DateTime. For example, an Int32
      ' property gives Decimal, and any unlisted type gives String.
      Select Case oPropertyDescriptor.PropertyType.Name.ToLower
        Case "string"
          pType = GetType(String)
        Case "decimal", "integer", "int32", "int16", "int64", "double", "single"
          pType = GetType(Decimal)
        Case "date", "datetime"
          pType = GetType(DateTime)
        Case "boolean"
          pType = GetType(Boolean)
        Case Else
          pType = GetType(String)
      End Select

      pValue = StringFromObject(oPropertyDescriptor.GetValue(Me))
    Else
      ' An unknown property is reported as String, and pValue keeps whatever value the caller
      ' passed in.
      pType = GetType(String)
    End If

  End Sub
#End Region

#Region "Case Charge Combo"
  Public Function CaseChargeComboItems(Optional pbForfees As Boolean = True) As List(Of cComboItem)
    Dim cbis As New List(Of cComboItem)

    Dim cbi As cComboItem = Nothing

    Dim bGenerate As Boolean = True
    Dim iCaseChargeCount As Integer = Me.CaseCharges.Count
    ' The outer loop runs 1 to the number of charges, and the inner loop picks charges with that
    ' ChargeCount. Charges counted 2,1,3 therefore come out in the order 1,2,3, and a ChargeCount
    ' outside that range is never listed.
    For iChargeCount As Integer = 1 To iCaseChargeCount
      For Each ochg As cCaseCharge In CaseCharges()
        bGenerate = (ochg.ChargeCount = iChargeCount)
        If pbForfees Then
          ' In fee mode, charges that already have a case fee are left out of the list.
          bGenerate = (bGenerate AndAlso CaseFees.GetByCaseChargeID(ochg.ID) Is Nothing)
        End If
        If bGenerate Then
          ' A charge with no current phase statute still gets an item, labeled "N/A".
          If ochg.CurrentPhaseStatute Is Nothing = False Then
            cbi = New cComboItem(String.Format("Count {0}  {1}--{2}", ochg.ChargeCount, ochg.CurrentPhaseStatute.UserDefinedCode, ochg.CurrentPhaseStatute.StatuteShortDescription), ochg.ID)
          Else
            cbi = New cComboItem(String.Format("Count {0}  N/A", ochg.ChargeCount), ochg.ID)
          End If
          cbis.Add(cbi)
        End If
      Next
    Next
    Return cbis
  End Function
#End Region

  Public Function CaseProcessActionComboItems() As List(Of cComboItem)
    Dim cbis As New List(Of cComboItem)
    Dim cbi As cComboItem = Nothing
    Dim cpa As cCaseProcessAction = Nothing
    For x As Integer = 0 To CaseProcessActions.Count - 1
      cpa = CaseProcessActions.Items(x)
      ' A type ID of 0 shows "UNKNOWN TYPE" instead of reading ProcessActionType. The date uses
      ' the current culture's short date format.
      If cpa.ProcessActionTypeID = 0 Then
        cbi = New cComboItem(String.Format("{0} created {1}", "UNKNOWN TYPE", cpa.CreateDate.ToShortDateString), cpa.ID)
      Else
        cbi = New cComboItem(String.Format("{0} created {1}", cpa.ProcessActionType.ProcessActionTypeDescription, cpa.CreateDate.ToShortDateString), cpa.ID)
      End If
      cbis.Add(cbi)
    Next
    Return cbis
  End Function

  Public Function CaseEventComboItems() As List(Of cComboItem)
    Dim cbis As New List(Of cComboItem)
    Dim cbi As cComboItem = Nothing
    Dim cev As cCaseEvent = Nothing
    For x As Integer = 0 To CaseEvents.Count - 1
      cev = CaseEvents.Items(x)
      ' The label comes from the event's ToString and the value from its ID, in the collection's
      ' order.
      cbi = New cComboItem(cev.ToString, cev.ID)
      cbis.Add(cbi)
    Next
    Return cbis
  End Function
End Class
