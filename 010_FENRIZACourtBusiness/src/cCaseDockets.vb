' Holds a case's docket entries and handles adding, numbering, finding and sorting them. New
' entries are built with CreateNew, filled from docket codes (optionally parsed against a source
' record) and saved, and the ItemAdded handler gives any entry still at sequence 0 the next number
' for its date. Entries on one date are ordered by DocketSequenceNumber; the resequencing methods
' rebuild those numbers and raise started/finished events around the work. Every Load override and
' the ParentItem setter call InitDocketRefClass, so the reference-number manager is rebuilt after
' the collection's contents or parent change. The lookups that call Sort reorder this collection
' in place, which later enumerations then see.
Imports FENRIZA.SharedRemoting
''' <summary>
''' Collection of cCaseDocket items, tied to its parent case through the base class.
''' </summary>
Public Class cCaseDockets
    Inherits cBaseCaseDockets

#Region "Private member variables"
    ''' <summary>
    ''' Built lazily on first read of ProgressDocketEntries and cached afterwards; nothing in this
    ''' class clears it, so later docket changes are not reflected in it.
    ''' </summary>
    Private _progressDocketEntries As ProgressDocketEntries
    Private _CaseDocketAdded As Boolean = False
    ''' <summary>
    ''' Set true by ResequenceAll for its whole run and cleared in its Finally block, including when
    ''' an exception escapes.
    ''' </summary>
    Private _ReSequencingAll As Boolean = False
    ''' <summary>
    ''' Set true by ResequenceDate while a single date is renumbered; it is also set for each date
    ''' during a ResequenceAll run.
    ''' </summary>
    Private _ReSequencingDate As Boolean = False
    ''' <summary>
    ''' Replaced only by InitDocketRefClass, and only when the parent is a cCase whose court type
    ''' shows or assigns reference numbers.
    ''' </summary>
    Private _ReferenceNumberClass As cDocketRefNumber = Nothing

    ''' <summary>
    ''' Rebuilt on every call to SortByDateSequence.
    ''' </summary>
    Protected _DateSequenceSorter As DynamicComparer(Of cCaseDocket) = Nothing
    ''' <summary>
    ''' Built once on first use and then reused by SortByInsertOrderDateSequence.
    ''' </summary>
    Protected _DateSequenceAndInsertOrderSorter As DynamicComparer(Of cCaseDocket) = Nothing
    ''' <summary>
    ''' Counter behind GetNextInsertOrder; 0 means no insert order has been handed out since the
    ''' last ClearInsertOrders.
    ''' </summary>
    Protected _CurrentInsertOrder As Integer = 0

#End Region

#Region "Public Properties"
    Public ReadOnly Property ProgressDocketEntries As ProgressDocketEntries
        Get
            ' The field is assigned before FillProgressDocket runs, so that method's own reads of
            ' this property return the same instance instead of re-entering the fill.
            If _progressDocketEntries Is Nothing Then
                _progressDocketEntries = New ProgressDocketEntries
                FillProgressDocket()
            End If
            Return _progressDocketEntries
        End Get
    End Property

    ''' <summary>
    ''' Groups entries by calendar day, newest first. The first entry of each day gets a full entry
    ''' built from the docket; later ones on that day carry only the text. For example, two dockets
    ''' on the same day with sequences 2 and 1 give a full entry for sequence 2 followed by a
    ''' text-only entry for sequence 1.
    ''' </summary>
    Private Sub FillProgressDocket()
        ProgressDocketEntries.CaseNumber = If(ParentCase IsNot Nothing, ParentCase.CaseNumber, "UNKNOWN")
        ProgressDocketEntries.CaseStyle = If(ParentCase IsNot Nothing, ParentCase.CaseStyle, "UNKNOWN")
        Dim ProgressDocketDate As Date = Date.MinValue
        Dim docketentry As cCaseDocket = Nothing
        ' Dockets whose date is Date.MinValue are left out; descending date then sequence puts the
        ' highest sequence of each day first.
        Dim MyDockets As List(Of cCaseDocket) = (From x As cCaseDocket In Me Where x.DocketDate > Date.MinValue Order By x.DocketDate Descending, x.DocketSequenceNumber Descending).ToList
        For cnt As Integer = 0 To MyDockets.Count - 1
            docketentry = MyDockets(cnt)
            ' Starting from Date.MinValue makes the first kept docket always open a new day group,
            ' because all of them have later dates.
            If ProgressDocketDate <> docketentry.DocketDate.Date Then
                ProgressDocketEntries.Add(New ProgressDocketEntry(docketentry))
                ProgressDocketDate = docketentry.DocketDate.Date
            Else
                ProgressDocketEntries.Add(New ProgressDocketEntry(docketentry.DocketText))
            End If
        Next
    End Sub

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Passing True to Obsolete turns any call to this constructor into a compile error, not just a
    ''' warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New
    End Sub

#End Region

#Region "Re-Sequencing Events"
    Public Event ReSequencingAllStarted()
    Public Event ReSequencingDateStarted()
    Public Event ReSequencingAllFinished()
    Public Event ReSequencingDateFinished()

#End Region

#Region "Public Properties"

    Public ReadOnly Property ReferenceNumberManager As cDocketRefNumber
        Get
            Return _ReferenceNumberClass
        End Get
    End Property

    Public ReadOnly Property MaxLengthNeededForReferenceNumbers As Integer
        Get
            ' Returns 0 when no reference-number manager exists, which happens when the parent is
            ' not a case or its court type uses no reference numbers.
            If _ReferenceNumberClass IsNot Nothing Then
                Return _ReferenceNumberClass.MaxLengthReferenceNumber
            Else
                Return 0
            End If
        End Get
    End Property

    Public Property CaseDocketAdded As Boolean
        Get
            Return _CaseDocketAdded
        End Get
        Set(ByVal value As Boolean)
            _CaseDocketAdded = value
        End Set
    End Property

    ''' Property: Reseq all is true while running
    Public Property ReSequencingAll As Boolean
        Get
            Return _ReSequencingAll
        End Get
        Set(ByVal value As Boolean)
            _ReSequencingAll = value
        End Set
    End Property
    Public Property ReSequencingDate As Boolean
        Get
            Return _ReSequencingDate
        End Get
        Set(ByVal value As Boolean)
            _ReSequencingDate = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Stops at the first match. Codes are compared ignoring case under the current culture, so
    ''' "ans" matches "ANS".
    ''' </summary>
    Public Function DocketCodeExists(ByVal DocketCode As String) As Boolean
        For Each docket As cCaseDocket In Me
            If String.Equals(docket.DocketCode, DocketCode, StringComparison.CurrentCultureIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The date is cut to its Date part before saving, so any time of day passed in is dropped.
    ''' </summary>
    Public Function AddCaseDocket(ByVal pdocketDate As Date, ByVal pdocketCodeID As Integer, ByVal pdocketText As String) As cCaseDocket
        Dim CaseDocket As cCaseDocket = CreateNew()
        With CaseDocket
            .DocketDate = pdocketDate.Date
            .DocketCodeID = pdocketCodeID
            .DocketText = pdocketText
            ' Without a parent case the entry is saved with no CaseID and never gets the
            ' reference-number flag.
            If ParentCase IsNot Nothing Then
                .CaseID = ParentCase.ID
            End If
            .Save()
            If ParentCase IsNot Nothing Then
                ' The reference-number flag is set only when both the court type and the docket
                ' code ask for it; a code ID missing from the global list leaves it unset. It is
                ' set after Save has already run.
                If ParentCase.CourtType.AssignReferenceNumbers Then
                    If _GlobalClass.DocketCodes.Contains(.DocketCodeID) AndAlso _GlobalClass.DocketCodes(.DocketCodeID).AssignReferenceNumbers Then
                        .AssignReferenceNumber = True
                    End If
                End If
            End If
        End With
        Return CaseDocket
    End Function

    ''' <summary>
    ''' Adds one entry for each code in the group from startingindex onward, counted in Sequence
    ''' order, then saves the whole collection. For example, with three codes and startingindex 1,
    ''' the second and third codes by Sequence are added.
    ''' </summary>
    Public Sub AddDocketGroup(ByVal docketGroup As cDocketGroup, ByVal startingindex As Integer, ByVal ddate As Date)
        ' Guards an out-of-range start: with three codes, a startingindex of 3 or more adds
        ' nothing and saves nothing.
        If docketGroup.DocketGroupDocketCodes.Count - 1 < startingindex Then
            Return
        End If
        Dim objNew As cCaseDocket = Nothing
        Dim objDocketCode As cDocketCode = Nothing
        ' The sort runs before the loop so that startingindex counts positions in Sequence order,
        ' not load order.
        docketGroup.DocketGroupDocketCodes.Sort("Sequence ASC")

        For pos As Integer = startingindex To docketGroup.DocketGroupDocketCodes.Count - 1
            objDocketCode = _GlobalClass.DocketCodes.GetByDocketCodeID(docketGroup.DocketGroupDocketCodes.Items(pos).DocketCodeID)
            ' Group members whose code ID is not found in the global docket codes are skipped
            ' without error.
            If objDocketCode IsNot Nothing Then
                objNew = CreateNew()
                With objNew
                    ' Unlike AddCaseDocket, the date is stored as given, time part included.
                    .DocketDate = ddate
                    .DocketCodeID = objDocketCode.DocketCodeID
                    .DocketText = objDocketCode.DocketText
                    .Save()
                End With
            End If
        Next

        objNew = Nothing
        objDocketCode = Nothing

        Me.Save()
    End Sub

    Public Sub FinalizeBatch()
        ' Works the court-wide image-directory setting out once and passes it to each docket, so
        ' every docket finalizes under the same rule.
        Dim IsMTSCVCourt As Boolean = (GlobalClass.Settings.DefaultImageDirectoryStructure = CInt(eDefaultImageDirectoryStructure.MTSCV))
        For Each docket As cCaseDocket In Me
            docket.FinalizeBatch(IsMTSCVCourt)
        Next
        Me.Save()
    End Sub

    Public Overloads Sub Clear()
        MyBase.Clear()
    End Sub

#End Region

#Region "Improved Disposal"

    Public Overrides Sub Dispose()
        MyBase.Dispose()
    End Sub


#End Region

#Region "Overrides"
    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        MyBase.RemoveItem(index)
    End Sub

#End Region

    ''' <summary>
    ''' Counts the entries whose WebCanSeeImage flag is set; an empty collection gives 0.
    ''' </summary>
    Public Function WebVisibleDocketCount() As Integer
        Dim cnt As Integer = 0
        For Each obj As cCaseDocket In Me
            If obj.WebCanSeeImage Then
                cnt = cnt + 1
            End If
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' The queue type must allow "FinalizeBatch" first; after that, one docket that is not ready
    ''' makes the result False. An empty collection passes as long as the queue type allows
    ''' finalizing.
    ''' </summary>
    Function IsReadyToFinalize(ByVal pqueueType As cScanBatchQueueType) As Boolean
        If pqueueType.CanAllow("FinalizeBatch") = False Then
            Return False
        End If

        For Each obj As cCaseDocket In Me
            If obj.IsReadyToFinalize(pqueueType) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Gives True for an empty collection; otherwise every docket must report that it is done with
    ''' the queue.
    ''' </summary>
    Function IsDoneWithQueue(ByVal pqueueType As cScanBatchQueueType) As Boolean
        For Each obj As cCaseDocket In Me
            If obj.IsDoneWithQueue(pqueueType) = False Then
                Return False
            End If
        Next
        Return True
    End Function


    ''' Function: Remove
    ''' Purpose: Remove a cCaseDocket objec in the collection based on it's ID
    Public Shadows Function Remove(ByVal pID As Integer) As Boolean

        Return MyBase.Remove(pID)

    End Function

    ''' <summary>
    ''' Looks up the code in the global list by ID and parses its text against the supplied owner
    ''' object, unlike the overload below, which parses against the new docket itself.
    ''' </summary>
    Public Function AddDocketCodeWithParse(ByVal pDocketCodeID As Integer, ByVal pDate As DateTime, ByVal pOwnerObject As IPTGBaseClassItem) As cCaseDocket

        Dim lDocket As cCaseDocket = CreateNew()
        Dim sParseString As String
        Dim lCode As cDocketCode

        lDocket.DocketCodeID = pDocketCodeID
        lDocket.DocketDate = pDate

        ' The code is read straight from the global list with no existence check, unlike the
        ' guarded lookups in AddCaseDocket and AddDocketGroup.
        lCode = _GlobalClass.DocketCodes.Item(pDocketCodeID)
        sParseString = lCode.Parse(pOwnerObject)
        lDocket.DocketText = sParseString

        lDocket.Save()
        Return lDocket
    End Function

    Public Function AddDocketCodeWithParse(ByVal pDocketCodeID As Integer, ByVal pDate As Date) As cCaseDocket

        Return AddDocketCodeWithParse(cDocketCode.GetByID(pDocketCodeID, _GlobalClass), pDate)

    End Function

    Public Function AddDocketCodeWithParse(ByVal pcDocketCode As cDocketCode, ByVal pDate As Date) As cCaseDocket

        Dim lDocket As cCaseDocket = CreateNew()
        Dim sParseString As String
        lDocket.DocketCodeID = pcDocketCode.DocketCodeID
        lDocket.DocketDate = pDate

        ' The template is parsed against the new docket's own base item, so only values already
        ' set on it (the code ID and date) are available to the parse.
        sParseString = pcDocketCode.Parse(lDocket.ToBaseItem)

        lDocket.DocketText = sParseString
        lDocket.Save()
        Return lDocket
    End Function

    ''' <summary>
    ''' Creates or updates an auto docket for each auto-docket field rule of this code on the source
    ''' record's table whose field list names the changed field and whose conditions pass. It
    ''' returns the docket from the last rule that matched, or Nothing when none matched or an
    ''' argument is missing.
    ''' </summary>
    Public Function AddDocketCodeWithParseComplete(ByVal dc As cDocketCode, ByVal fieldthatchanged As String, ByVal parentcase As cCase, ByVal docketObject As FENRIZABaseClassItem) As cCaseDocket
        If (dc Is Nothing OrElse String.IsNullOrEmpty(fieldthatchanged.Trim) OrElse parentcase Is Nothing) OrElse docketObject Is Nothing Then
            Return Nothing
        End If
        Dim addedcasedocket As cCaseDocket = Nothing
        ' Rules are narrowed to this docket code and to the source object's table before the
        ' field-name test.
        Dim AutoDocketFields As List(Of cAutoDocketField) = (From x As cAutoDocketField In GlobalClass.AutoDocketFields Where x.DocketCodeID = dc.ID AndAlso x.FieldTableName = docketObject.GetTableName).ToList

        For Each autodocketfield As cAutoDocketField In AutoDocketFields
            ' Wrapping both sides in commas makes this a whole-name match in a comma list. For
            ' example, a FieldName of "Status,Amount" becomes ",Status,Amount,", which contains
            ' ",Amount," but not ",Amt,".
            If String.Format(",{0},", autodocketfield.FieldName).Contains(String.Format(",{0},", fieldthatchanged)) Then
                If autodocketfield.CheckConditionals(docketObject, parentcase) Then
                    Dim casedocket As cCaseDocket = Nothing
                    ' For one-occurrence codes an existing docket with the same code, source table
                    ' and source ID is reused and overwritten, not duplicated.
                    If dc.OneOccurrenceOnly Then
                        casedocket = (From x As cCaseDocket In Me Where x.DocketCodeID = dc.ID AndAlso x.SourceTableName = docketObject.GetTableName AndAlso x.SourceTableID = docketObject.ID).FirstOrDefault()
                    End If

                    If casedocket Is Nothing Then
                        casedocket = CreateNew()
                    End If

                    With casedocket
                        .DocketCodeID = dc.ID

                        ' An active process action hides the entry entirely and an inactive one
                        ' shows it normally; a check is always hidden; other source types keep
                        ' whatever HideCode the docket already has.
                        If TypeOf (docketObject) Is cCaseProcessAction Then
                            If DirectCast(docketObject, cCaseProcessAction).ActiveProcess Then
                                .HideCode = eHideCode.HideAll
                            Else
                                .HideCode = eHideCode.Normal
                            End If
                        ElseIf TypeOf (docketObject) Is cCheck Then
                            .HideCode = eHideCode.HideAll
                        End If

                        ' The source table and ID recorded here are what FindAutoDocket and the
                        ' one-occurrence lookup above match on later.
                        .SourceTableName = docketObject.GetTableName
                        .SourceTableID = docketObject.ID

                        .DocketText = dc.Parse(docketObject)
                        Dim docketdate As Date = Date.MinValue

                        If dc.DocketDateDefault <> "" Then
                            Dim errormessage As String = dc.ParseDate(docketObject, docketdate)
                            ' A parse result that is blank, or whose trimmed text is exactly
                            ' "1/1/0001 12:00:00 AM", is not logged.
                            If errormessage <> "" AndAlso errormessage.Trim <> "1/1/0001 12:00:00 AM" Then
                                GlobalClass.LogMessage("AutoDocket DateParsing from " & docketObject.GetType.Name & " (" & docketObject.ToString & ") had " & dc.Parser.ErrorCount & " error(s) - " & errormessage & " from Docket Code: " & dc.DocketCode & "(ID: " & dc.ID & ")", Nothing, TraceEventType.Warning, False)
                            End If
                        End If

                        ' When there is no default-date expression or the parse gave no date,
                        ' today's date from the database server is used.
                        If docketdate = Date.MinValue Then
                            docketdate = _DB.GetCurrentDateTime.Date
                        End If
                        .DocketDate = docketdate
                        ' A positive offset lowers the sequence until it is at or below the
                        ' offset. For example, with offset 2, DecreaseSequence is called while the
                        ' number is above 2. The loop relies on DecreaseSequence lowering
                        ' DocketSequenceNumber each time, or it would not end.
                        If dc.SequenceOffset > 0 Then
                            While .DocketSequenceNumber > dc.SequenceOffset
                                .DecreaseSequence()
                            End While
                        ElseIf dc.SequenceOffset < 0 Then
                            Dim seq As Integer = .DocketSequenceNumber
                            If (seq + dc.SequenceOffset) > 0 Then
                                seq = seq + dc.SequenceOffset
                                While .DocketSequenceNumber > seq
                                    .DecreaseSequence()
                                End While
                            End If
                        End If

                        If TypeOf (docketObject) Is cCaseCharge Then
                            ' Marks the charge as docketed and saves it only once; a charge
                            ' already flagged is not saved again.
                            If Not DirectCast(docketObject, cCaseCharge).IsDocketed Then
                                DirectCast(docketObject, cCaseCharge).IsDocketed = True
                                DirectCast(docketObject, cCaseCharge).Save()
                            End If
                        End If

                        .Save()
                    End With
                    addedcasedocket = casedocket
                End If
            End If
        Next

        Return addedcasedocket
    End Function

#Region "Sequence Helper Functions (DocketDate,DocketSequenceNumber)"


    ''' <summary>
    ''' Returns the highest sequence number across all dates, or 0 when the collection is empty.
    ''' </summary>
    Public Function GetMaxSequenceNumber() As Integer
        Dim iMax As Integer = 0
        For Each lDoc As cCaseDocket In Me
            iMax = Math.Max(iMax, lDoc.DocketSequenceNumber)
        Next
        Return iMax
    End Function

    ''' <summary>
    ''' The date argument is cut to its Date part, so a docket matches only when its stored
    ''' DocketDate has no time part.
    ''' </summary>
    Public Function GetByDateAndSequenceNumber(ByVal pdDate As Date, ByVal piSeqNum As Integer) As cCaseDocket
        Dim lDoc As cCaseDocket
        lDoc = Nothing

        pdDate = pdDate.Date
        For Each lDoc In Me
            If lDoc.DocketDate = pdDate AndAlso lDoc.DocketSequenceNumber = piSeqNum Then
                Return lDoc
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' With a parent case the number comes from cCase.SetGetNextDocketSequenceNumber using the case
    ''' ID, date and docket ID. Without one, it is the largest in-memory sequence on that date plus
    ''' one: existing sequences 1, 2 and 5 give 6, and no dockets on that date give 1.
    ''' </summary>
    Public Function NextSequenceNumber(ByVal pdDate As Date, ByVal caseDocketID As Integer) As Integer
        Dim iMax As Integer = 0
        Dim lDoc As cCaseDocket

        pdDate = pdDate.Date

        If ParentCase IsNot Nothing Then
            'Use Stored Procedure
            iMax = cCase.SetGetNextDocketSequenceNumber(ParentCase.CaseID, pdDate, caseDocketID)
        Else
            For Each lDoc In Me
                If lDoc.DocketDate = pdDate Then
                    iMax = Math.Max(iMax, lDoc.DocketSequenceNumber)
                End If
            Next
            iMax = iMax + 1
        End If

        Return iMax
    End Function

    ''' <summary>
    ''' With a parent case the maximum comes from cCase.MaxDocketSequenceByCaseIDAndDate. Otherwise
    ''' it comes from the loaded items on that date, and 0 when there are none.
    ''' </summary>
    Public Function GetMaxSequenceNumber(ByVal ddate As Date) As Integer

        Dim iMax As Integer = 0
        Dim lDoc As cCaseDocket
        ddate = ddate.Date

        If ParentCase IsNot Nothing Then
            iMax = cCase.MaxDocketSequenceByCaseIDAndDate(ParentCase.CaseID, ddate)
        Else
            For Each lDoc In Me
                If lDoc.DocketDate = ddate Then
                    iMax = Math.Max(iMax, lDoc.DocketSequenceNumber)
                End If
            Next


        End If

        Return iMax

    End Function

    ''' <summary>
    ''' Renumbers every distinct docket date by calling ResequenceDate for each one. The Finally
    ''' block saves the collection, clears the flag and raises the finished event even when an
    ''' exception is rethrown.
    ''' </summary>
    Public Sub ResequenceAll()
        Try
            ReSequencingAll = True
            RaiseEvent ReSequencingAllStarted()
            Dim thedates() As String = GetDistinctByField("DocketDate", "")
            For Each thedate As String In thedates
                ' Date strings that convert to Date.MinValue are skipped and their dockets keep
                ' their current numbers.
                Dim mydate As Date = ElvaRo.Conversion.CDateFromObj(thedate)

                If mydate <> Date.MinValue Then
                    ResequenceDate(mydate)
                End If

            Next
        Catch ex As Exception
            ReSequencingAll = False
            Throw
        Finally
            Save()
            ReSequencingAll = False
            RaiseEvent ReSequencingAllFinished()
        End Try
    End Sub

    ''' Sub: ResequenceDate
    ''' Purpose: Set the Docket Sequence Number for Every Docket that has a DocketDate 
    ''' that matches the pdDate parameter starting at 1 with each successive
    ''' Docket incremented in order of the current sequence number (if any).
    ''' Parameters: pdDate - A Date where each docket having a DocketDate equal to 
    '''             pdDate will have it's sequence number reset starting from 1
    Public Overloads Sub ResequenceDate(ByVal pdDate As Date)
        Try
            ReSequencingDate = True
            RaiseEvent ReSequencingDateStarted()

            Dim SeqNum As Integer = 1
            'Only Reorder those at the same date
            Dim lColF As ArrayList = GetFilteredSortedArray("DocketDate,DocketSequenceNumber,CaseDocketID", "DocketDate='" & pdDate.ToShortDateString & "'")
            For Each lDoc As cCaseDocket In lColF
                ' Insert order is cleared as each entry is renumbered, so an insert-order sort no
                ' longer lifts these entries above the others.
                lDoc.InsertOrder = 0
                lDoc.DocketSequenceNumber = SeqNum
                SeqNum = SeqNum + 1

            Next
        Finally
            Save()
            ReSequencingDate = False
            RaiseEvent ReSequencingDateFinished()
        End Try
    End Sub


#End Region

#Region "Insert Order Helper Functions"

    ''' <summary>
    ''' Hands out 1, 2, 3 and so on, never 0, so 0 stays free to mean "not inserted". From a counter
    ''' of 0, the first call moves it to 2 and returns 1, and the next call moves it to 3 and
    ''' returns 2.
    ''' </summary>
    Public Function GetNextInsertOrder() As Integer
        If _CurrentInsertOrder = 0 Then
            _CurrentInsertOrder += 1
        End If
        _CurrentInsertOrder += 1

        Return _CurrentInsertOrder - 1
    End Function

    ''' <summary>
    ''' Does nothing when no insert order has been handed out; otherwise it zeroes every item's
    ''' InsertOrder and restarts the counter, so the next GetNextInsertOrder returns 1.
    ''' </summary>
    Public Sub ClearInsertOrders()
        If _CurrentInsertOrder > 0 Then
            For Each obj As cCaseDocket In Me
                obj.InsertOrder = 0
            Next
            _CurrentInsertOrder = 0
        End If

    End Sub


#End Region

#Region "Sorting Routines"
    ''' <summary>
    ''' Newest date first, then highest sequence, then highest ID; the chosen sort string is kept in
    ''' _ActiveSortString.
    ''' </summary>
    Public Sub SortByDateSequence()
        _ActiveSortString = "DocketDate DESC,DocketSequenceNumber DESC, CaseDocketID DESC"
        _DateSequenceSorter = GetSortComparer(_ActiveSortString)
        Sort(_DateSequenceSorter)
    End Sub

    Public Sub SortByInsertOrderDateSequence()
        ' Entries with a higher InsertOrder come first; all entries with InsertOrder 0 follow, in
        ' date and sequence order.
        _ActiveSortString = "InsertOrder DESC, DocketDate DESC, DocketSequenceNumber DESC, CaseDocketID Desc"
        If _DateSequenceAndInsertOrderSorter Is Nothing Then
            _DateSequenceAndInsertOrderSorter = GetSortComparer(_ActiveSortString)
        End If
        Sort(_DateSequenceAndInsertOrderSorter)
    End Sub

#End Region


    ''' <summary>
    ''' Returns the first docket, in the collection's current order, whose source table name, source
    ''' ID and code all match; the table name is compared with =, unlike the case-insensitive
    ''' comparisons used elsewhere.
    ''' </summary>
    Public Function GetOneOccurenceOnlyDocket(ByVal psSourceTableName As String, ByVal piSourceTableID As Integer, ByVal piDocketCodeID As Integer) As cCaseDocket
        Dim lDoc As cCaseDocket

        For Each lDoc In Me
            With lDoc
                If .SourceTableName = psSourceTableName AndAlso .SourceTableID = piSourceTableID AndAlso .DocketCodeID = piDocketCodeID Then
                    Return lDoc
                End If
            End With
        Next
        Return Nothing
    End Function

    ''' Function: FindCitationAutoDocket
    ''' Purpose: Find the AutoDocket tied to this cCitation
    ''' Parameters: pcCitation - cCitation object
    ''' Returns: If found, a cCaseDocket.  Nothing otherwise
    Public Function FindCitationAutoDocket(ByRef pcCitation As cCitation) As cCaseDocket

        Try

            For Each lDock As cCaseDocket In Me
                ' The table name is lowercased before comparing, so any casing of "tblcitation"
                ' matches.
                If lDock.SourceTableName.ToLower() = "tblcitation" AndAlso lDock.SourceTableID = pcCitation.CitationID Then
                    Return lDock
                End If
            Next
            Return Nothing
        Catch ex As Exception
            ' Any failure is rethrown as an ApplicationException with the same message and the
            ' original as the inner exception.
            Throw New ApplicationException(ex.Message, ex)
        End Try


    End Function

    ''' <summary>
    ''' Returns the first docket, in current order, whose source table and ID match the item. When
    ''' nothing matches it returns a new docket with CaseDocketID 0 rather than Nothing, so callers
    ''' test the ID.
    ''' </summary>
    Public Function FindAutoDocket(ByRef pcBaseItem As FENRIZABaseClassItem) As cCaseDocket
        Dim lDock As cCaseDocket

        Dim lSourceTable As String
        Dim lSourceID As Integer

        Try
            ' A null item fails here with a NullReferenceException, which the Catch block turns
            ' into an ApplicationException.
            lSourceTable = pcBaseItem.GetTableName
            lSourceID = pcBaseItem.ID

            For Each lFound As cCaseDocket In Me

                With lFound

                    If .SourceTableID = lSourceID AndAlso .SourceTableName = lSourceTable Then
                        Return lFound
                    End If
                End With

            Next

            lDock = New cCaseDocket((_DB_), _GlobalClass)

            lDock.CaseDocketID = 0

        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try

        Return lDock
    End Function


    Public Function FindAutoDocket(ByRef pbaseItem As FENRIZABaseClassItem, ByVal pautoDocketField As cAutoDocketField) As cCaseDocket
        Dim lDock As cCaseDocket

        Dim lSourceTable As String
        Dim lSourceID As Integer

        Try
            If pbaseItem Is Nothing OrElse pautoDocketField Is Nothing Then
                Return Nothing
            End If

            ' Sorting by ID descending makes the newest matching docket win, and it leaves the
            ' collection in that order afterwards. The null check above has already returned, so
            ' the later IsNot Nothing test always passes.
            Sort("ID DESC")

            If pbaseItem IsNot Nothing Then
                lSourceTable = pbaseItem.GetTableName
                lSourceID = pbaseItem.ID
                For Each lDock In Me
                    With lDock
                        ' A match also requires the docket's AutoDocketFieldID to equal the
                        ' rule's, so dockets made by other rules for the same record are passed
                        ' over.
                        If .SourceTableID = lSourceID AndAlso .AutoDocketFieldID = pautoDocketField.AutoDocketFieldID AndAlso .SourceTableName = lSourceTable Then
                            Return lDock
                        End If

                    End With
                Next

            End If

            Return Nothing

        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try

    End Function

    Public Function FindAutoDocket(ByRef pcBaseItem As FENRIZABaseClassItem, ByVal piDocketCodeID As Integer) As cCaseDocket
        'Add a sort based on ID DESC
        Try
            Dim lSourceTable As String
            Dim lSourceID As Integer
            Dim lDock As cCaseDocket

            ' Sorts the collection in place by ID descending, so the newest docket with this code
            ' for the record is returned.
            Sort("ID DESC")

            If pcBaseItem IsNot Nothing Then


                lSourceTable = pcBaseItem.GetTableName

                lSourceID = pcBaseItem.ID

                For Each lDock In Me
                    With lDock

                        If .SourceTableID = lSourceID AndAlso .SourceTableName = lSourceTable AndAlso .DocketCodeID = piDocketCodeID Then
                            Return lDock
                        End If
                    End With
                Next

            End If

            Return Nothing
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Looks for a docket from this record whose code's DefaultImage list includes pDefaultImage,
    ''' ignoring case. A matching docket that has no documents yet is preferred; if every match
    ''' already has documents, the newest match by CaseDocketID is returned; with no match the
    ''' result is Nothing.
    ''' </summary>
    Public Function FindAutoDocket(ByVal pcBaseitem As FENRIZABaseClassItem, ByVal pDefaultImage As String) As cCaseDocket

        Dim bFoundMatch As Boolean
        Dim cCaseDocketItem As cCaseDocket

        'Look for an existing Docket that is NOT attached to this image first
        'before reusing the docket

        If pcBaseitem Is Nothing Then Return Nothing

        bFoundMatch = False
        For Each cCaseDocketItem In Me

            If cCaseDocketItem.SourceTableID = pcBaseitem.ID AndAlso String.Compare(cCaseDocketItem.SourceTableName, pcBaseitem.GetTableName, True) = 0 Then
                Dim strCodeArray() As String
                ' DefaultImage is a comma-separated list, and empty segments from doubled or
                ' trailing commas are skipped by the length test below. The code ID is read from
                ' the global list without a check that it exists.
                strCodeArray = Split(GlobalClass.DocketCodes(cCaseDocketItem.DocketCodeID).DefaultImage, ",", , CompareMethod.Binary)
                For Each CodeName In strCodeArray
                    If CodeName.Length > 0 AndAlso String.Compare(CodeName, pDefaultImage, True) = 0 Then
                        bFoundMatch = True
                        ' The first pass returns right away on a match with DocumentCount 0, in
                        ' whatever order the collection is in at that moment.
                        If cCaseDocketItem.DocumentCount = 0 Then
                            Return cCaseDocketItem
                        End If
                    End If
                Next
                System.Array.Clear(strCodeArray, 0, strCodeArray.Length)
                System.Array.Resize(strCodeArray, 0)
                strCodeArray = Nothing
            End If

        Next

        ' Reached only when every match already has documents. For example, matches with IDs 5 and
        ' 9 both holding images return ID 9.
        If bFoundMatch Then
            'Need to sort backwards so we get the latest Docket (ID wise) returned and not the earliest one
            Sort("CaseDocketID DESC")
            For Each cCaseDocketItem In Me
                If cCaseDocketItem.SourceTableID = pcBaseitem.ID AndAlso String.Compare(cCaseDocketItem.SourceTableName, pcBaseitem.GetTableName, True) = 0 Then
                    Dim strCodeArray() As String
                    strCodeArray = Split(GlobalClass.DocketCodes(cCaseDocketItem.DocketCodeID).DefaultImage, ",", , CompareMethod.Binary)
                    For Each CodeName In strCodeArray
                        If CodeName.Length > 0 AndAlso String.Compare(CodeName, pDefaultImage, True) = 0 Then
                            Return cCaseDocketItem
                        End If
                    Next
                    System.Array.Clear(strCodeArray, 0, strCodeArray.Length)
                    System.Array.Resize(strCodeArray, 0)
                    strCodeArray = Nothing
                End If
            Next
        End If
        Return Nothing

    End Function

#Region "Old FindActivityDocketCode Functions Requiring a Reference to cCaseActivity"
    ''' <summary>
    ''' Sorts the collection in place by CaseDocketID descending and returns the newest docket with
    ''' this code, or Nothing.
    ''' </summary>
    Public Function GetByDocketCodeID(ByVal docketCodeID As Integer) As cCaseDocket
        Me.Sort("CaseDocketID DESC")
        For Each lDock As cCaseDocket In Me
            If lDock.DocketCodeID = docketCodeID Then
                Return lDock
            End If
        Next
        Return Nothing
    End Function
#End Region

    ''' <summary>
    ''' Loads dockets by source table and ID through parameterized SQL with a NOLOCK table hint, and
    ''' returns the count reported by Load. Because this goes through the overridden
    ''' Load(DbCommand), the reference-number manager is rebuilt afterwards.
    ''' </summary>
    Public Function LoadBySourceTableAndSourceID(ByVal psSourceTable As String, ByVal piSourceID As Integer) As Integer

        Dim lCmd As System.Data.Common.DbCommand
        Dim lSQL As String
        Dim RecsInCol As Integer

        lSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE SourceTableName = @SourceTableName AND SourceTableID = @SourceTableID"

        lCmd = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@SourceTableName", psSourceTable))
        lCmd.Parameters.Add(_DB.Param("@SourceTableID", piSourceID))


        RecsInCol = Load(lCmd)
        lCmd.Dispose()

        Return RecsInCol

    End Function



    ''' <summary>
    ''' Setting the parent rebuilds the reference-number manager, since whether one exists depends
    ''' on the parent case's court type.
    ''' </summary>
    Public Overloads Property ParentItem As FENRIZABaseClassItem
        Get
            Return MyBase.ParentItem
        End Get
        Set(value As FENRIZABaseClassItem)
            MyBase.ParentItem = value
            InitDocketRefClass()
        End Set
    End Property

    Public Overloads Overrides Function Load(pCmd As System.Data.Common.DbCommand) As Integer
        'Added this option for the Queueing code that re-uses these columns to prevent cacheing of the cDocketCodes info due to garbage collection.
        Dim itmp As Integer
        ' The count is read and discarded before the base load runs; the same line opens each Load
        ' override below.
        itmp = GlobalClass.DocketCodes.Count
        Dim toRet As Integer = MyBase.Load(pCmd)
        ' The manager is rebuilt after the base load so that it is created with the newly loaded
        ' dockets present.
        InitDocketRefClass()
        Return toRet
    End Function

    Public Overloads Overrides Function Load(psSQL As String) As Integer
        'Added this option for the Queueing code that re-uses these columns to prevent cacheing of the cDocketCodes info due to garbage collection.
        Dim itmp As Integer
        itmp = GlobalClass.DocketCodes.Count
        Dim toRet As Integer = MyBase.Load(psSQL)
        InitDocketRefClass()
        Return toRet
    End Function

    Public Overloads Overrides Function LoadByCaseID(pCaseID As Integer) As Integer
        'Added this option for the Queueing code that re-uses these columns to prevent cacheing of the cDocketCodes info due to garbage collection.
        Dim itmp As Integer
        itmp = GlobalClass.DocketCodes.Count
        Dim toRet As Integer = MyBase.LoadByCaseID(pCaseID)
        InitDocketRefClass()
        Return toRet
    End Function
    Public Overloads Overrides Function Load() As Integer
        'Added this option for the Queueing code that re-uses these columns to prevent cacheing of the cDocketCodes info due to garbage collection.
        Dim itmp As Integer
        itmp = GlobalClass.DocketCodes.Count
        Dim toRet As Integer = MyBase.Load()
        InitDocketRefClass()
        Return toRet
    End Function


    ''' <summary>
    ''' Acts only when the parent is a cCase whose court type shows or assigns reference numbers; in
    ''' any other case an existing manager is kept unchanged. Any previous manager is disposed
    ''' before the new one replaces it.
    ''' </summary>
    Private Sub InitDocketRefClass(Optional ByVal loadCaseDockets As Boolean = True)
        If ParentItem IsNot Nothing AndAlso TypeOf ParentItem Is cCase AndAlso DirectCast(ParentItem, cCase).CourtType IsNot Nothing AndAlso (DirectCast(ParentItem, cCase).CourtType.ShowReferenceNumberOnDockets OrElse DirectCast(ParentItem, cCase).CourtType.AssignReferenceNumbers) Then
            If _ReferenceNumberClass IsNot Nothing Then
                _ReferenceNumberClass.Dispose()
                _ReferenceNumberClass = Nothing
            End If
            _ReferenceNumberClass = New cDocketRefNumber(Me, loadCaseDockets)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the manager with loadCaseDockets set to False, unlike the loads and the ParentItem
    ''' setter, which pass True.
    ''' </summary>
    Public Sub ResetDocketRefClass()
        InitDocketRefClass(False)
    End Sub

    ''' <summary>
    ''' Runs for each item added through the base collection. A docket flagged to disburse funds or
    ''' garnishment funds sets the matching flag on the owning case and saves that case straight
    ''' away.
    ''' </summary>
    Private Sub cCaseDockets_ItemAdded(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.ItemAddedEventArgs) Handles MyBase.ItemAdded
        Dim NewDoc As cCaseDocket = CType(e.ItemAdded, cCaseDocket)
        If NewDoc.DisburseFunds Then
            If NewDoc.ParentCaseDockets IsNot Nothing AndAlso NewDoc.ParentCaseDockets.ParentCase IsNot Nothing Then
                NewDoc.ParentCaseDockets.ParentCase.NeedToDisburseFunds = True
                NewDoc.ParentCaseDockets.ParentCase.Save()
            End If
        End If
        If NewDoc.DisburseGarnishmentFunds Then
            If NewDoc.ParentCaseDockets IsNot Nothing AndAlso NewDoc.ParentCaseDockets.ParentCase IsNot Nothing Then
                NewDoc.ParentCaseDockets.ParentCase.NeedToDisburseGarnishmentFunds = True
                NewDoc.ParentCaseDockets.ParentCase.Save()
            End If
        End If

        ' Only entries that arrive without a sequence number get one, so entries that already have
        ' a number keep it; see NextSequenceNumber for how the number is chosen.
        If NewDoc.DocketSequenceNumber = 0 Then
            NewDoc.DocketSequenceNumber = NextSequenceNumber(NewDoc.DocketDate, NewDoc.CaseDocketID)
        End If

    End Sub


    ''' <summary>
    ''' Adds up the page counts of each docket's child documents; dockets with no pages add nothing,
    ''' and an empty collection gives 0.
    ''' </summary>
    Public Function GetTotalImageCount() As Integer
        Dim ttlCnt As Integer = 0
        For Each docket As cCaseDocket In Me
            If docket.ChildDocuments.PageCount > 0 Then
                ttlCnt += docket.ChildDocuments.PageCount
            End If
        Next
        Return ttlCnt
    End Function


End Class
