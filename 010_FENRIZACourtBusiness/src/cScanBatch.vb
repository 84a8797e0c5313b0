' Runs the scan batch workflow on top of the generated tblScanBatch classes. A batch is checked
' out by stamping CheckedOutByUserID and CheckedOutDate, moves through queue records in
' ScanBatchQueues, and is checked in, finalized or archived by stamping further user and date
' fields. A queue record with CompleteDate equal to Date.MinValue counts as open. Save cascades to
' queues, then case dockets, then the batch row, and the workflow methods lean on that cascade.
' Shared helpers build their own objects with Nothing database and global arguments to hand out
' the next unkeyed case docket for data entry. Cases opened through GlobalClass are tracked in
' GlobalCases and closed on Dispose.
Imports FENRIZA.Core
Imports System.IO
Imports System.Text
Imports CourtConstants.Constants.Court.ScanBatchQueueTypes
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

<Description("(tblScanBatch table has no MS_Description Extended Property) - Collection of cScanBatch objects for tblScanBatch Table")> Public Class cScanBatches
    Inherits FENRIZA.Court.Business.cBaseScanBatches
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class

''' <summary>
''' Row class for one scan batch; its state changes go through the checkout, queue and finalize
''' methods below.
''' </summary>
<Description("(tblScanBatch table has no MS_Description Extended Property) - Individual Row Class for the tblScanBatch Table")> Public Class cScanBatch
    Inherits FENRIZA.Court.Business.cBaseScanBatch
    Public Property DefaultDocketCodeID As Integer = 0
    Public Property DefaultDocumentCount As Integer = 0
    Public Property ExpectedPageCount As Integer = 0
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Cases opened against GlobalClass for this batch; Dispose closes and removes each of them.
    ''' </summary>
    Private _globalCases As New List(Of cCase)

    ''' <summary>
    ''' Returns 0 when the batch has no scan batch type, so callers need no null check.
    ''' </summary>
    Public Overloads Function StampOnlyQueueTypeID() As Integer
        If ScanBatchType IsNot Nothing Then
            Return ScanBatchType.StampOnlyQueueTypeID
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Looked up in the global type cache on every read; an ID of zero or less yields Nothing
    ''' rather than a failed lookup.
    ''' </summary>
    Public ReadOnly Property ScanBatchType() As cScanBatchType
        Get
            If ScanBatchTypeID > 0 Then
                Return GlobalClass.ScanBatchTypes.GetByID(ScanBatchTypeID)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property IsCheckedOut As Boolean
        Get
            ' Both fields must be set: a user ID of 5 with CheckedOutDate still at Date.MinValue
            ' reads as not checked out.
            Return (CheckedOutByUserID > 0) And (CheckedOutDate > Date.MinValue)
        End Get
    End Property
    ''' <summary>
    ''' Checks only the user ID and ignores the date; a party ID of zero or less is never treated as
    ''' the holder.
    ''' </summary>
    Public Function IsCheckedOutBy(ByVal pPartyID As Integer) As Boolean
        If (pPartyID > 0) AndAlso (CheckedOutByUserID = pPartyID) Then
            Return True
        Else
            Return False

        End If
    End Function
    ''' <summary>
    ''' The first queue with no completion date after sorting wins; if every queue is complete the
    ''' last one is returned, and Nothing only when there are none.
    ''' </summary>
    Public ReadOnly Property ActiveQueue() As cScanBatchQueue
        Get
            ' The sort reorders the shared ScanBatchQueues collection in place, so reading this
            ' property changes the order other code sees.
            ScanBatchQueues.Sort("CreateDate, CompleteDate")
            For Each sbq As cScanBatchQueue In Me.ScanBatchQueues
                If sbq.CompleteDate = Date.MinValue Then Return sbq
            Next
            If ScanBatchQueues.Count > 0 Then
                Return ScanBatchQueues.Items(ScanBatchQueues.Count - 1)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' The next queue type comes from the sequence defined on this batch's scan batch type.
    ''' </summary>
    Public Function GetNextQueueType(ByVal pqueueType As cScanBatchQueueType) As cScanBatchQueueType
        Return GlobalClass.ScanBatchTypes(ScanBatchTypeID).ScanBatchQueueTypes.GetNextQueueTypeInSequence(pqueueType)
    End Function
    Public Function IsDoneWithQueue(ByVal pqueueType As cScanBatchQueueType) As Boolean
        'Dispatch and Under Edit Court users are allowed to move the entire batch from queue to queue
        If GlobalClass.Database.CurrentUser.Rights.OnlyCanAccess("MoveToNextQueue") Then Return True

        'Otherwise they can only move the verification queue when all the checkedout to them docketA (in IN_Transaction queue only) are done
        Return CaseDockets.IsDoneWithQueue(pqueueType)
    End Function
    ''' <summary>
    ''' A queue type that does not finalize batches short-circuits to False before the dockets are
    ''' consulted.
    ''' </summary>
    Public Function IsReadyToFinalize(pqueuetype As cScanBatchQueueType) As Boolean
        If Not pqueuetype.FinalizeBatch Then Return False
        Return CaseDockets.IsReadyToFinalize(pqueuetype)
    End Function
    ''' <summary>
    ''' Stamps and saves only an open queue; when every queue is done, ActiveQueue returns the last
    ''' completed one and its date is left unchanged.
    ''' </summary>
    Public Sub CompleteActiveQueue(ByVal pDate As Date)
        Dim sbq As cScanBatchQueue = ActiveQueue
        If sbq IsNot Nothing Then
            If sbq.CompleteDate = Date.MinValue Then
                sbq.CompleteDate = pDate
                sbq.CompleteByUserID = _DB.CurrentUser.PartyID
                sbq.Save()
            End If
        End If
        sbq = Nothing
    End Sub
    ''' <summary>
    ''' Creates and saves a new queue record right away, setting only its batch and queue type IDs.
    ''' </summary>
    Public Sub OpenQueue(ByVal pScanBatchQueueType As cScanBatchQueueType, Optional doNotCheckOut As Boolean = True)
        Dim sbq As cScanBatchQueue = ScanBatchQueues.CreateNew
        With sbq
            .ScanBatchID = ScanBatchID
            .ScanBatchQueueTypeID = pScanBatchQueueType.ScanBatchQueueTypeID

            .Save()
        End With
    End Sub

    ''' <summary>
    ''' Produces "date -- login" for a checkout; a party that does not load (PartyID 0) shows
    ''' UNKNOWN, and an unchecked batch gives an empty string.
    ''' </summary>
    Public Function CheckedOutText() As String
        If CheckedOutDate <> Date.MinValue Then
            Dim p As New cParty(_DB_, GlobalClass)
            p.Load(CheckedOutByUserID)
            If p.PartyID > 0 Then
                Return String.Format("{0} -- {1}", CheckedOutDate.ToShortDateString, p.UserLogin)
            Else
                Return String.Format("{0} -- {1}", CheckedOutDate.ToShortDateString, "UNKNOWN")
            End If
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Same format as CheckedOutText, built from the finalize date and user.
    ''' </summary>
    Public Function CompleteText() As String
        If FinalizeDate <> Date.MinValue Then
            Dim p As New cParty(_DB_, GlobalClass)
            p.Load(FinalizeByUserID)
            If p.PartyID > 0 Then
                Return String.Format("{0} -- {1}", FinalizeDate.ToShortDateString, p.UserLogin)
            Else
                Return String.Format("{0} -- {1}", FinalizeDate.ToShortDateString, "UNKNOWN")
            End If
        Else
            Return String.Empty
        End If
    End Function
    Public Function GetBatchSummarySheetText() As String
        '    TO			:		ALL FENRIZA USERS
        '                                 FROM    :		WHOMEVER CREATED BATCH	
        '                                                 SUBJECT	:		SCAN BATCH #
        'SCAN BATCH ID: 98704
        'CREATED: 9/3/2008 3:24 PM
        'FILE DATE: 9/1/2008	
        'BATCH TYPE: Civil Returns
        'NOTES:	
        '# DOCUMENTS: 54
        'Create a sheet for each batch scanned in.
        Dim summaryText As New StringBuilder
        ' Starts as the numeric user ID so the sheet still names someone when the party load
        ' throws and the exception is swallowed.
        Dim createdBy As String = Me.CreateByUserID.ToString
        Try
            Using p As New cParty(Nothing, Nothing)
                p.Load(Me.CreateByUserID)
                createdBy = p.DisplayName
            End Using
        Catch ex As Exception

        End Try


        summaryText.AppendLine(String.Format("SCAN BATCH ID: {0}", Me.ScanBatchID.ToString))
        summaryText.AppendLine(String.Format("CREATED: {0} {1}", Me.CreateDate.ToString, createdBy))
        summaryText.AppendLine(String.Format("FILE DATE: {0}", Me.FileDate.ToShortDateString))
        summaryText.AppendLine(String.Format("BATCH TYPE: {0}", GlobalClass.ScanBatchTypes.Item(Me.ScanBatchTypeID).ScanBatchTypeCode))
        summaryText.AppendLine(String.Format("NOTES:" & vbTab & "{0}", Me.Comments))
        summaryText.AppendLine(String.Format("# DOCUMENTS: {0}", Me.CaseDockets.Count.ToString))
        summaryText.AppendLine("______________________________________________________")
        summaryText.AppendLine("")
        Dim docKetCount As Integer = 0
        Dim theDoc As cDocument = Nothing
        For Each cd As cCaseDocket In Me.CaseDockets
            docKetCount += 1
            cd.Documents(0).Sort("PageSequence")
            ' Each docket line pads its number to width 3 and its ID to width 10, so the third
            ' docket with ID 1234 and two pages prints as "  3. 1234        Pages: 2".
            summaryText.AppendLine(String.Format("{0}. {1}  Pages: {2}", docKetCount.ToString.PadLeft(3, " "), cd.CaseDocketID.ToString.PadRight(10, " "), cd.Documents(0).Count.ToString))
        Next

        Return summaryText.ToString

    End Function


    ''' <summary>
    ''' A batch the current user already holds returns True without saving. A free batch, or any
    ''' batch when override is set, is taken and saved, which cascades to queues and dockets. A
    ''' batch held by someone else without override returns False.
    ''' </summary>
    Public Function CheckoutBatch(Optional ByVal override As Boolean = False) As Boolean
        If IsCheckedOutBy(GlobalClass.Database.CurrentUser.PartyID) Then
            Return True
        End If

        If Not IsCheckedOut OrElse override Then
            Me.CheckedOutByUserID = _DB.CurrentUser.PartyID
            Me.CheckedOutDate = _DB.GetCurrentDateTime
            Save()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Succeeds when Save reports any change; because Save adds child counts, a saved queue or
    ''' docket alone can make this True.
    ''' </summary>
    Public Function ArchiveBatch() As Boolean
        Me.ArchiveDate = _DB.GetCurrentDateTime
        Me.ArchiveByUserID = _DB.CurrentUser.PartyID
        Return (Save() > 0)
    End Function
    ''' <summary>
    ''' Checks in first without override, so the checkout is cleared only if the current user holds
    ''' it. That check-in saves before the finalize fields are stamped, and a second Save then
    ''' persists them after the dockets are finalized.
    ''' </summary>
    Public Function FinalizeBatch() As Boolean
        CheckInBatch(False)
        Me.FinalizeDate = _DB.GetCurrentDateTime
        Me.FinalizeByUserID = _DB.CurrentUser.PartyID
        Me.CaseDockets.FinalizeBatch()
        Return (Save() > 0)
    End Function
    ''' <summary>
    ''' Override clears the batch checkout regardless of holder, but only dockets locked by the
    ''' current user are released. A non-holder without override gets False and nothing is saved.
    ''' </summary>
    Public Function CheckInBatch(Optional ByVal Override As Boolean = False) As Boolean
        If IsCheckedOutBy(_DB.CurrentUser.PartyID) OrElse Override Then
            Me.CheckedOutByUserID = 0
            Me.CheckedOutDate = Date.MinValue

            'release tickets that have been touched
            Dim cd As cCaseDocket = Nothing
            For n = CaseDockets.Count - 1 To 0 Step -1
                cd = CaseDockets.Items(n)
                If cd IsNot Nothing Then
                    ' Each released docket is saved on its own, before the batch Save runs.
                    If cd.LockedByPartyID = _DB.CurrentUser.PartyID Then
                        cd.LockedByPartyID = 0
                        cd.Save()
                    End If
                End If
            Next
            Return (Save() > 0)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Counts dockets already linked to a case (CaseID above zero).
    ''' </summary>
    Public Function CountOfCaseDocketsAssignedToCase() As Integer
        Dim count As Integer = 0
        For Each cd As cCaseDocket In Me.CaseDockets
            If cd.CaseID > 0 Then
                count += 1
            End If
        Next
        Return count
    End Function
    ''' <summary>
    ''' Saves children before the batch row and returns the summed counts, so callers comparing
    ''' against zero see child saves too.
    ''' </summary>
    Public Overrides Function Save() As Integer
        Dim count As Integer = 0
        count += ScanBatchQueues.Save()
        count += CaseDockets.Save()
        count += MyBase.Save

        Return count
    End Function
    ''' <summary>
    ''' Each docket's first document set is deleted before the docket itself. Queues are only marked
    ''' for deletion, then committed by the collection save, before the base delete runs. Walking
    ''' dockets from the end keeps the indexes valid if deleting one removes it from the collection.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        For n = CaseDockets.Count - 1 To 0 Step -1
            CaseDockets.Items(n).Documents(0).DeleteAll()
            CaseDockets.Items(n).Delete(True)
        Next
        For Each q As cScanBatchQueue In ScanBatchQueues
            q.Delete(False)
        Next q
        Me.ScanBatchQueues.Save()
        'DO NOT REMOVE THIS CODE-PLEASE
        MyBase.Delete(bSave)
    End Sub
    ''' <summary>
    ''' Closes and removes cases from the end so removal does not shift the entries still to visit.
    ''' </summary>
    Public Overrides Sub Dispose()
        For n As Integer = GlobalCases.Count - 1 To 0 Step -1
            GlobalClass.CloseGlobalCase(GlobalCases(n), False)
            GlobalCases.RemoveAt(n)
        Next
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' For scan-images-to-dockets-only batch types, dockets link to this batch through
    ''' AdditionalScanBatchID. The backing field is therefore filled with that query first, and the
    ''' base property is returned afterwards.
    ''' </summary>
    Public Overrides ReadOnly Property CaseDockets() As cCaseDockets
        Get
            If Me.ScanBatchType IsNot Nothing AndAlso ScanBatchType.ScanImagesToDocketsOnlyBatch Then
                If _FKT_CaseDockets Is Nothing Then
                    _FKT_CaseDockets = New cCaseDockets(_DB_, _GlobalClass)
                    ' An unsaved batch (ID 0) gets an empty collection that still has its parent
                    ' wiring.
                    If Me.ID > 0 Then
                        Dim s As String = "SELECT " & _FKT_CaseDockets.GetCSVListofDBFields & " FROM " & _FKT_CaseDockets.GetTableName & " WITH (NOLOCK) WHERE AdditionalScanBatchID = @AdditionalScanBatchID"
                        Dim comm As System.Data.Common.DbCommand = _DB.GetCommand(s)
                        comm.Parameters.Add(_DB.Param("@AdditionalScanBatchID", Me.ScanBatchID))
                        Try
                            _FKT_CaseDockets.Load(comm)
                        Catch
                            ' A failed load resets the field to Nothing before rethrowing, so the
                            ' next read tries the query again.
                            _FKT_CaseDockets = Nothing
                            Throw
                        Finally
                            comm.Dispose()
                        End Try
                    End If
                    _FKT_CaseDockets.ParentItem = Me
                    _FKT_CaseDockets.ParentScanBatch = Me
                    Me.InitChildClass(_FKT_CaseDockets)
                End If
            End If
            Return MyBase.CaseDockets()
        End Get
    End Property

    ''' <summary>
    ''' Adds the docket to this batch's collection but puts its ParentCollection back to the
    ''' previous owner, so the docket still belongs to its old collection. A Nothing docket is
    ''' ignored, and a docket already present is not added twice.
    ''' </summary>
    Public Sub AddCaseDocketLeaveParentCollectionAsIs(pcaseDocket As cCaseDocket)
        If pcaseDocket Is Nothing Then Exit Sub
        Dim oldCP As cCaseDockets = pcaseDocket.ParentCaseDockets
        If Not Me.CaseDockets.Contains(pcaseDocket) Then
            ' Images-only batches find their dockets through AdditionalScanBatchID, so the link
            ' has to be set here for a later reload to find it.
            If ScanBatchType.ScanImagesToDocketsOnlyBatch Then pcaseDocket.AdditionalScanBatchID = Me.ScanBatchID
            Me.CaseDockets.Add(pcaseDocket)
        End If
        pcaseDocket.ParentCollection = oldCP
        oldCP = Nothing
    End Sub

    Public Sub ChangeBatchType(ByVal pScanBatchTypeID As Integer, ByVal pScanBatchQueueTypeID As Integer)
        'First set the ScanBatchID of all existing queues to a negative number
        For Each oldQueue As cScanBatchQueue In ScanBatchQueues
            ' Negating detaches the old queues without deleting them: batch 42's queues become -42
            ' and no longer load for this batch.
            oldQueue.ScanBatchID = oldQueue.ScanBatchID * -1
        Next
        ScanBatchQueues.Save()

        ScanBatchTypeID = pScanBatchTypeID
        Dim sbt As cScanBatchType = GlobalClass.ScanBatchTypes(pScanBatchTypeID)
        Dim sbtq As cScanBatchQueueType = Nothing
        sbt.ScanBatchQueueTypes.Sort("Sequence")
        Dim sbq As cScanBatchQueue = Nothing
        Dim setDoneStatus As Boolean = False
        Dim createDate As Date = GlobalClass.Database.GetCurrentDateTime
        ' Queue types are walked in sequence and a record is made for each up to the target.
        ' Earlier types are stamped complete now by the current user, and the target is left open.
        ' For sequence A, B, C with target B, A is complete, B is open and C is not created. If
        ' the target ID is not found, every type is created complete and sbtq stays Nothing.
        For Each q As cScanBatchQueueType In sbt.ScanBatchQueueTypes
            If q.ID = pScanBatchQueueTypeID Then
                sbtq = q
                setDoneStatus = True
            End If
            sbq = ScanBatchQueues.CreateNew
            With sbq
                .ScanBatchID = ScanBatchID
                .ScanBatchQueueTypeID = q.ID
                .CompleteDate = ElvaRo.Conversion.CDateFromObj(IIf(setDoneStatus, Date.MinValue, createDate))
                .CompleteByUserID = ElvaRo.Conversion.CIntFromObj(IIf(setDoneStatus, 0, _DB.CurrentUser.PartyID))
                .CreateByUserID = _DB.CurrentUser.PartyID
                .CreateDate = createDate
                .Save()
            End With
            If setDoneStatus Then Exit For


        Next
        Dim n As Integer = 0
        For Each cd As cCaseDocket In CaseDockets
            If n = 0 Then
                cd.SetBatchMode(sbtq)
            Else
                cd.BatchMode = sbtq.Sequence - 1
            End If
        Next
        Save()
        ScanBatchQueues.Save()
        CaseDockets.Save()
        sbq = Nothing : sbtq = Nothing

    End Sub


    ''' <summary>
    ''' Exposes the live list, so callers that add cases here leave them to be closed in Dispose.
    ''' </summary>
    Public ReadOnly Property GlobalCases() As List(Of cCase)
        Get
            Return _globalCases
        End Get
    End Property

    ''' <summary>
    ''' Returns the first tracked case with a matching CaseID, skipping Nothing entries, or Nothing
    ''' when there is no match.
    ''' </summary>
    Public Function GlobalCasesContains(ByVal caseID As Integer) As cCase
        For n As Integer = 0 To GlobalCases.Count - 1
            If GlobalCases(n) IsNot Nothing AndAlso GlobalCases(n).CaseID = caseID Then
                Return GlobalCases(n)
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Only a change to a document's BadImage property triggers a recount; other child changes are
    ''' ignored.
    ''' </summary>
    Private Sub cScanBatch_ChildChanged(sender As Object, e As BaseItemChangedEventArgs) Handles MyBase.ChildChanged
        If TypeOf e.Item Is cDocument AndAlso e.PropertyName = "BadImage" Then
            UpdateBadImagecount()
        End If
    End Sub
    ''' <summary>
    ''' Recounts from scratch over each docket's first document set; dockets holding 1, 0 and 2 bad
    ''' images give a count of 3.
    ''' </summary>
    Private Sub UpdateBadImagecount()
        Dim count As Integer = 0
        For Each cd As cCaseDocket In CaseDockets
            For Each d As cDocument In cd.Documents(0)
                If d.BadImage = True Then count += 1
            Next
        Next
        Me.BadImageCount = count
    End Sub

    ''' <summary>
    ''' Pairs a case docket with a count of pending items and the file date of its batch.
    ''' </summary>
    Public Class ScanBatchItem
        Public CaseDocket As cCaseDocket
        Public Count As Integer
        Public FileDate As Date
        Public Sub New(cd As cCaseDocket, items As Integer, sb As cScanBatch)
            CaseDocket = cd
            Count = items
            FileDate = sb.FileDate
        End Sub

        ''' <summary>
        ''' Loads the docket's batch by ScanBatchID just to read its file date.
        ''' </summary>
        Public Sub New(cd As cCaseDocket, items As Integer)
            CaseDocket = cd
            Count = items
            Using sb As New cScanBatch(Nothing, Nothing)
                sb.Load(CaseDocket.ScanBatchID)
                FileDate = sb.FileDate
            End Using
        End Sub

    End Class

    ''' <summary>
    ''' Builds the court type list with a trailing 0, so types 3 and 7 give "3,7,0" and an empty
    ''' list gives "0". The first query picks one docket that has no case, belongs to a batch, is
    ''' not keyed and has at least one document, where the batch's court type is in the list or
    ''' absent. The second query counts the same set. Returns Nothing when no docket matches.
    ''' </summary>
    Public Overloads Shared Function GetNextDocument(courtTypes As cCourtTypes) As ScanBatchItem
        Dim scanBatchItem As ScanBatchItem = Nothing
        Dim nextCaseDocketID As Integer = 0


        Dim sb As New StringBuilder
        For Each ct As cCourtType In courtTypes
            If sb.Length > 0 Then sb.Append(",")
            sb.Append(ct.CourtTypeID.ToString())
        Next
        If sb.Length > 0 Then sb.Append(",")
        sb.Append("0")
        Dim query As String = "SELECT TOP 1 CaseDocketID FROM tblCaseDocket cd WITH(NOLOCK) LEFT OUTER JOIN tblScanBatch sb WITH(NOLOCK) ON cd.ScanBatchID = sb.ScanBatchID WHERE cd.CaseID = 0 AND cd.ScanBatchID > 0 AND cd.KeyedByUserID = 0 AND (SELECT COUNT(*) FROM tblDocument WITH(NOLOCK) WHERE SourceTableName = 'tblCaseDocket' and SourceTableID = cd.CaseDocketID) > 0 AND (sb.CourtTypeID IN (" & sb.ToString() & ") OR sb.CourtTypeID IS NULL)"
        nextCaseDocketID = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(query))

        Dim queryCounts As String
        Dim countItems As Integer = 0


        queryCounts = "SELECT COUNT(CaseDocketID) FROM tblCaseDocket cd WITH(NOLOCK) LEFT OUTER JOIN tblScanBatch sb WITH(NOLOCK) ON cd.ScanBatchID = sb.ScanBatchID WHERE cd.CaseID = 0 AND cd.ScanBatchID > 0 AND cd.KeyedByUserID = 0 AND (SELECT COUNT(*) FROM tblDocument WITH(NOLOCK) WHERE SourceTableName = 'tblCaseDocket' and SourceTableID = cd.CaseDocketID) > 0 AND (sb.CourtTypeID IN (" & sb.ToString() & ") OR sb.CourtTypeID IS NULL)"

        countItems = ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(queryCounts))

        If nextCaseDocketID > 0 Then
            Dim cd As New cCaseDocket(Nothing, Nothing)
            cd.Load(nextCaseDocketID)
            scanBatchItem = New ScanBatchItem(cd, countItems)
        End If

        Return scanBatchItem


    End Function

    ''' <summary>
    ''' Claims each docket with no case and no keyer for the given user, saving each one; the
    ''' batch's own checkout fields are not touched.
    ''' </summary>
    Public Shared Function CheckoutBatch(batchId As Integer, userId As Integer) As cScanBatch
        Dim sb As New cScanBatch(Nothing, Nothing)
        sb.Load(batchId)
        'check out dockets
        For Each cd As cCaseDocket In sb.CaseDockets
            If cd.CaseID = 0 AndAlso cd.KeyedByUserID = 0 Then
                cd.KeyedByUserID = userId
                cd.Save()
            End If
        Next

        Return sb
    End Function

    ''' <summary>
    ''' Loads whole batch rows whose Status is 'InComplete' and that have at least one docket with
    ''' no keyer recorded.
    ''' </summary>
    Public Overloads Shared Function GetBatchesNotComplete() As cScanBatches
        Dim scanBatches As New cScanBatches(Nothing, Nothing)
        Dim sql As String = "Select * from tblScanBatch WITH(NOLOCK) Where ScanBatchID IN (Select Distinct(sb.ScanBatchID) from tblScanBatch sb with(NOLOCK) INNER JOIN tblCaseDocket cd with(NOLOCK) ON sb.ScanBatchID = cd.ScanBatchID WHERE Status = 'InComplete' AND (KeyedByUserID IS NULL OR KeyedByUserID = ''))"
        scanBatches.Load(sql)
        Return scanBatches
    End Function

    ''' <summary>
    ''' The count covers every docket without a case, but the returned item is the first of those
    ''' whose KeyedStatus is empty. With four dockets, two without a case and one of those unkeyed,
    ''' the item carries that docket and a count of 2. When none qualifies, the batch is marked
    ''' Complete and saved.
    ''' </summary>
    Public Overloads Shared Function GetNextDocumentFromBatch(sb As cScanBatch) As ScanBatchItem
        Dim scanBatchItem As ScanBatchItem = Nothing
        Dim countItems As Integer
        For r = 0 To sb.CaseDockets.Count() - 1
            If sb.CaseDockets.Items(r).CaseID = 0 Then
                countItems += 1
            End If
        Next

        For c = 0 To sb.CaseDockets.Count() - 1
            If sb.CaseDockets.Items(c).CaseID = 0 AndAlso sb.CaseDockets.Items(c).KeyedStatus = "" Then
                scanBatchItem = New ScanBatchItem(sb.CaseDockets.Items(c), countItems, sb)
                Exit For
            End If
        Next

        If scanBatchItem Is Nothing Then
            sb.Status = "Complete"
            sb.Save()
        End If

        Return scanBatchItem

    End Function

    ''' <summary>
    ''' Returns the stored procedure's scalar result as text.
    ''' </summary>
    Public Overloads Shared Function GetFinalizedByForScanBatch(scanBatchID As Integer) As String
        Return CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_GetFinalizedByForScanBatch_2_4", "@ScanBatchID", scanBatchID).ToString()
    End Function
End Class
