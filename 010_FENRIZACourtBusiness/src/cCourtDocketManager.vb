' Keeps the events, cases and case events shown on a court docket screen, and builds the docket
' SQL from a stored query plus a mapping table. Events, cases and case events each live in a pair
' of lists: an object list and an ID list that must stay aligned by index, because lookups find
' the position in the ID list and then read the object list at that position. Setting
' CurrentDataSet reads its second table into field mappings and ICP replacements, and ICPQuery
' then uses those values. Case change notifications are re-raised as four typed events.
' ClearValues empties every list, disposes the events and unhooks the case handlers.
Imports System.Text
Imports ElvaRo.Conversion

Public Class cCourtDocketManager
    Implements IDisposable

    ''' <summary>
    ''' Each entry here matches the ID at the same index of _EventIDs. An entry may be Nothing,
    ''' which is stored with ID 0.
    ''' </summary>
    Private _Events As New List(Of cEvent)
    Private _EventIDs As New List(Of Integer)
    ''' <summary>
    ''' Matches _CaseIDs by index. Each case in it has HandleChildChanged attached.
    ''' </summary>
    Private _Cases As New List(Of cCase)
    Private _CaseIDs As New List(Of Integer)
    ''' <summary>
    ''' Matches _caseEventIDs by index, in the order the case events were added.
    ''' </summary>
    Private _caseEvents As New List(Of cCaseEvent)
    Private _caseEventIDs As New List(Of Integer)
    ''' <summary>
    ''' Holds 0 when nothing is selected. The setter only accepts IDs that are already in
    ''' _caseEventIDs.
    ''' </summary>
    Private _selectedCaseEventID As Integer = 0
    Private _newCaseIDs As New List(Of Integer)
    Private _multiSelectedCases As Boolean = False

    ''' <summary>
    ''' Maps query column names to display field names. These come from the first row of the
    ''' dataset's second table, from every column whose name does not start with "ICP".
    ''' </summary>
    Private _queryFieldMappings As New SortedList(Of String, String)
    ''' <summary>
    ''' Text for the "--ICP..." markers in the query, taken from the same row, from the columns
    ''' whose names start with "ICP".
    ''' </summary>
    Private _queryICPReplacements As New SortedList(Of String, String)
    Private _currentDataset As DataSet = Nothing

    ''' <summary>
    ''' Raised by HandleChildChanged when a watched property of a case event or case charge changes
    ''' inside one of the loaded cases.
    ''' </summary>
    Public Event CourtResultChanged(ByVal pcaseEvent As cCaseEvent, ByVal e As System.EventArgs)
    Public Event RemarkChanged(ByVal pcaseEvent As cCaseEvent, ByVal e As System.EventArgs)
    Public Event CourtActionTakenChanged(ByVal pCaseCharge As cCaseCharge, ByVal e As System.EventArgs)
    Public Event CourtFinalPleaChanged(ByVal pCaseCharge As cCaseCharge, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Provides the query text and the global object that ICPQuery uses. While it is Nothing,
    ''' ICPQuery returns an empty string.
    ''' </summary>
    Public Property CourtDocketQuery As cQuery = Nothing
    ''' <summary>
    ''' Case event IDs picked on the screen. Callers change this list through SelectedCaseEventsIDs,
    ''' which hands out the list itself. ClearValues does not empty it.
    ''' </summary>
    Private _selectedCaseEvents As New List(Of Integer)

    Public Sub New()
    End Sub

    Public Sub New(ByVal pEvents As cEvents)
        LoadEvents(pEvents)
    End Sub

    Public ReadOnly Property ShowEditTimesButton() As Boolean
        Get
            Dim b As Boolean = False
            ' The button is shown when the result table has a column named CheckIn, ignoring case,
            ' or a column whose mapped name is CheckIn.
            If CurrentDataSet IsNot Nothing Then
                Dim dt As DataTable = CurrentDataSet.Tables(0)
                Dim s As String = "CheckIn"
                For i As Integer = 0 To dt.Columns.Count - 1
                    If String.Compare(dt.Columns(i).ColumnName, s, True) = 0 OrElse
                       String.Compare(MappedFieldName(dt.Columns(i).ColumnName), s, True) = 0 Then
                        b = True
                        Exit For

                    End If

                Next
            End If
            Return b

        End Get
    End Property

    Public ReadOnly Property CheckInFunction As String
        Get
            Return MappedFieldName("CheckinFunction")

        End Get
    End Property


    Public Property CurrentDataSet As DataSet
        Get
            Return _currentDataset
        End Get
        Set(value As DataSet)
            ' Assigning a new dataset disposes the old one, so a caller must not keep using a
            ' dataset after it has been replaced.
            If _currentDataset IsNot Nothing Then
                _currentDataset.Dispose()
                _currentDataset = Nothing
            End If
            _currentDataset = value
            ' Mappings are rebuilt only when a second table exists. A dataset with one table keeps
            ' the old mappings.
            If _currentDataset IsNot Nothing AndAlso _currentDataset.Tables.Count > 1 Then
                SetQueryFieldMappings(_currentDataset.Tables(1))
            End If
        End Set
    End Property


    ''' <summary>
    ''' Returns an empty string for a name that has no mapping, so callers can't tell an unmapped
    ''' name from one mapped to an empty value.
    ''' </summary>
    Public Function MappedFieldName(ByVal originalQueryFieldName As String) As String
        Dim mappedName As String = String.Empty
        If _queryFieldMappings IsNot Nothing AndAlso _queryFieldMappings.ContainsKey(originalQueryFieldName) Then
            mappedName = _queryFieldMappings.Item(originalQueryFieldName)
        End If
        Return mappedName
    End Function

    Public ReadOnly Property QueryFieldMappings() As Collections.Generic.SortedList(Of String, String)
        Get
            Return _queryFieldMappings

        End Get

    End Property

    ''' <summary>
    ''' Reverse lookup. It compares values ignoring case and returns the first key, in sorted key
    ''' order, whose value matches. It returns an empty string when nothing matches.
    ''' </summary>
    Default Public ReadOnly Property OrginalQueryFieldNameFromMappedFieldName(ByVal mappedFieldName As String) As String
        Get
            For Each k As String In QueryFieldMappings.Keys
                If String.Compare(QueryFieldMappings.Item(k), mappedFieldName, True) = 0 Then
                    Return k
                End If
            Next
            Return String.Empty
        End Get
    End Property


    Public Overloads ReadOnly Property OrginalQueryFieldMappedTo(ByVal fieldname As String) As String
        Get
            ' Does the same as the default property, but first guards against the mappings being
            ' set to Nothing, as Dispose does.
            If QueryFieldMappings Is Nothing Then
                Return String.Empty
            End If

            For Each k As String In QueryFieldMappings.Keys
                If String.Compare(QueryFieldMappings.Item(k), fieldname, True) = 0 Then
                    Return k
                End If
            Next
            Return String.Empty
        End Get
    End Property


    ''' <summary>
    ''' Clears both lists before filling them, so only the columns of the given table remain.
    ''' </summary>
    Public Sub SetQueryFieldMappings(ByVal dt As DataTable)
        If _queryFieldMappings Is Nothing Then
            _queryFieldMappings = New SortedList(Of String, String)
        End If
        _queryFieldMappings.Clear()
        If _queryICPReplacements Is Nothing Then
            _queryICPReplacements = New SortedList(Of String, String)
        End If
        _queryICPReplacements.Clear()
        If dt IsNot Nothing Then

            For i As Integer = 0 To dt.Columns.Count - 1
                If Not dt.Columns(i).ColumnName.StartsWith("ICP") Then
                    ' Reads row 0, so the table needs at least one row whenever it has columns.
                    ' Add throws on a duplicate key, but column names in one DataTable are already
                    ' unique.
                    _queryFieldMappings.Add(dt.Columns(i).ColumnName, CStrFromObj(dt.Rows(0).Item(dt.Columns(i).ColumnName)))
                Else
                    _queryICPReplacements.Add(dt.Columns(i).ColumnName, CStrFromObj(dt.Rows(0).Item(dt.Columns(i).ColumnName)))
                End If
            Next

        End If
    End Sub


    'this is the Main Case Query associated with this screen
    Public Function ICPQuery() As String
        If CourtDocketQuery Is Nothing Then
            Return String.Empty
        End If
        Dim q As String = CourtDocketQuery.QueryText
        ' For example, a key ICPSTATUS with value 'A'' turns "--ICPSTATUS" into 'A': doubled
        ' single quotes in the stored value are collapsed first.
        For Each k As String In _queryICPReplacements.Keys
            q = q.Replace("--" & k, _queryICPReplacements(k).Replace("''", "'"))
        Next
        ' The ICPHIDEON and ICPHIDEOFF markers become a block comment, so SQL between them is
        ' hidden from the server. A value from the ICP replacements can contain these markers too,
        ' since they are replaced afterwards.
        q = q.Replace("--ICPHIDEON", "/*")
        q = q.Replace("--ICPHIDEOFF", "*/")
        ' The event IDs are placed into the text as a literal list, such as "12,15". When no
        ' events are loaded the list is empty.
        q = q.Replace("@EventIDs", GetCommaDelimitedListOfEventIDs)
        q = q.Replace("@CourtTypeIDs", CourtDocketQuery.GlobalClass.CourtTypes.GetCommaDelimitedListOfAccesibleCourtTypeIDs)
        Return q
    End Function

    Public ReadOnly Property Cases() As List(Of cCase)
        Get
            Return _Cases
        End Get
    End Property

    ''' <summary>
    ''' The setter swaps in the caller's list. ClearValues then clears that same list object.
    ''' </summary>
    Public Property NewCaseIds() As List(Of Integer)
        Get
            Return _newCaseIDs
        End Get
        Set(value As List(Of Integer))
            _newCaseIDs = value
        End Set
    End Property

    Public Property MultiSelectedCases() As Boolean
        Get
            Return _multiSelectedCases
        End Get
        Set(value As Boolean)
            _multiSelectedCases = value
        End Set
    End Property


    Public ReadOnly Property EventCount() As Integer
        Get
            Return _Events.Count
        End Get
    End Property

    Public ReadOnly Property HasEvents() As Boolean
        Get
            Return _Events.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Only the date parts are compared, so an event at 09:30 matches any time on the same day.
    ''' Entries that are Nothing are skipped.
    ''' </summary>
    Public Function HasEventForThisDay(ByVal pdate As DateTime) As Boolean
        For Each ev As cEvent In _Events
            If ev IsNot Nothing AndAlso ev.StartDateTime.Date = pdate.Date Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Clears everything first, so events from a previous load are disposed. Passing Nothing leaves
    ''' exactly one entry, Nothing with ID 0, so EventCount is 1 and the ID list reads "0".
    ''' </summary>
    Public Sub LoadEvents(ByVal pEvents As cEvents)
        ClearValues()
        If pEvents Is Nothing Then
            AddEvent(Nothing)
        Else
            For Each evnt As cEvent In pEvents
                AddEvent(evnt)

            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns the index of the event in the aligned lists. If the ID is already there, the
    ''' existing index is returned and the new object is not stored. The Nothing branch has no
    ''' Return statement, so it returns 0.
    ''' </summary>
    Public Function AddEvent(ByVal pEvent As cEvent) As Integer
        If pEvent Is Nothing Then
            _Events.Add(pEvent)
            _EventIDs.Add(0)
        Else
            If Not _EventIDs.Contains(pEvent.EventID) Then
                _Events.Add(pEvent)
                _EventIDs.Add(pEvent.EventID)
                Return _EventIDs.Count - 1
            Else
                Return _EventIDs.IndexOf(pEvent.EventID)
            End If
        End If
    End Function

    ''' <summary>
    ''' Loads from the database only when the ID is not present yet. Setting aEvent to Nothing only
    ''' drops the local variable, and the list keeps the loaded event.
    ''' </summary>
    Public Function AddEvent(pEventID As Integer, pDatabase As FENRIZA.SharedRemoting.FENRIZADataBase, pglobalclass As cGlobal) As Integer
        If Not _EventIDs.Contains(pEventID) Then
            Dim aEvent As New cEvent(pDatabase, pglobalclass)
            aEvent.Load(pEventID)
            Dim i As Integer = AddEvent(aEvent)
            aEvent = Nothing
            Return i
        Else
            Return _EventIDs.IndexOf(pEventID)
        End If


    End Function

    ''' <summary>
    ''' Removes at the same index from both lists to keep them aligned. It does not dispose the
    ''' event, and pEvent must not be Nothing.
    ''' </summary>
    Public Sub RemoveEvent(ByVal pEvent As cEvent)
        If _EventIDs.Contains(pEvent.EventID) Then
            Dim i As Integer = _EventIDs.IndexOf(pEvent.EventID)
            _EventIDs.RemoveAt(i)
            _Events.RemoveAt(i)
        End If
    End Sub
    Public Function EventForEventID(ByVal peventID As Integer) As cEvent
        If _EventIDs.Contains(peventID) Then
            Return _Events.Item(_EventIDs.IndexOf(peventID))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Ignores Nothing and IDs that are already present, so the first object added for an ID is the
    ''' one that stays.
    ''' </summary>
    Public Sub AddCaseEevent(pcaseevent As cCaseEvent)
        If pcaseevent IsNot Nothing Then
            If Not _caseEventIDs.Contains(pcaseevent.CaseEventID) Then
                _caseEventIDs.Add(pcaseevent.CaseEventID)
                _caseEvents.Add(pcaseevent)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Duplicate IDs are skipped before AddHandler, so each case gets the handler once, and
    ''' ClearValues removes it once.
    ''' </summary>
    Public Sub AddCase(pcase As cCase)
        If Not _CaseIDs.Contains(pcase.CaseID) Then
            _CaseIDs.Add(pcase.CaseID)
            _Cases.Add(pcase)
            AddHandler pcase.ChildChanged, AddressOf HandleChildChanged
        End If
    End Sub

    ''' <summary>
    ''' Only CourtResult and Remark on case events, and CourtActionTaken and CourtFinalPlea on case
    ''' charges, are forwarded. Other items and other property names are ignored.
    ''' </summary>
    Public Sub HandleChildChanged(ByVal sender As Object, ByVal e As SharedRemoting.BaseItemChangedEventArgs)
        If TypeOf e.Item Is cCaseEvent Then
            Select Case e.PropertyName
                Case "CourtResult"
                    RaiseEvent CourtResultChanged(TryCast(e.Item, cCaseEvent), System.EventArgs.Empty)
                Case "Remark"
                    RaiseEvent RemarkChanged(TryCast(e.Item, cCaseEvent), System.EventArgs.Empty)
            End Select
        ElseIf TypeOf e.Item Is cCaseCharge Then
            Select Case e.PropertyName
                Case "CourtActionTaken"
                    RaiseEvent CourtActionTakenChanged(TryCast(e.Item, cCaseCharge), System.EventArgs.Empty)
                Case "CourtFinalPlea"
                    RaiseEvent CourtFinalPleaChanged(TryCast(e.Item, cCaseCharge), System.EventArgs.Empty)
            End Select

        End If
    End Sub

    Public Function GetCaseEvent(pCaseEventID As Integer) As cCaseEvent
        If _caseEventIDs.Contains(pCaseEventID) Then
            Return _caseEvents.Item(_caseEventIDs.IndexOf(pCaseEventID))
        Else
            Return Nothing

        End If
    End Function

    Public Function GetCase(pcaseID As Integer) As cCase
        ' Searches the objects directly instead of the ID list, and returns Nothing when no case
        ' matches.
        Return _Cases.Where(Function(x) x.CaseID = pcaseID).FirstOrDefault
    End Function

    Public Function ContainsCaseEvent(pcaseevent As cCaseEvent) As Boolean
        Return _caseEventIDs.Contains(pcaseevent.CaseEventID)
    End Function

    Public Property SelectedCaseEventID() As Integer
        Get
            Return _selectedCaseEventID
        End Get
        Set(value As Integer)
            If _caseEventIDs.Contains(value) Then
                _selectedCaseEventID = value
            Else
                _selectedCaseEventID = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Needs the case of the selected case event to have been added with AddCase. If it was not,
    ''' IndexOf gives -1 and Item throws.
    ''' </summary>
    Public ReadOnly Property SelectedCase() As cCase
        Get
            If SelectedCaseEventID > 0 Then
                Dim caseid As Integer = _caseEvents.Item(_caseEventIDs.IndexOf(SelectedCaseEventID)).CaseID
                Return _Cases.Item(_CaseIDs.IndexOf(caseid))
            Else
                Return Nothing

            End If

        End Get
    End Property

    Public ReadOnly Property SelectedEvent() As cEvent
        Get
            ' With exactly one event loaded, that event is returned whatever is selected, even
            ' when the entry is Nothing.
            If _Events.Count = 1 Then
                Return _Events.Item(0)
            Else
                If SelectedCaseEventID > 0 Then
                    Dim eventid As Integer = _caseEvents.Item(_caseEventIDs.IndexOf(SelectedCaseEventID)).EventID
                    Return _Events.Item(_EventIDs.IndexOf(eventid))
                Else
                    Return Nothing
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property SelectedCaseEventsIDs() As List(Of Integer)
        Get
            Return _selectedCaseEvents
        End Get
    End Property

    Public ReadOnly Property AllEvents() As List(Of cEvent)
        Get
            Return _Events
        End Get
    End Property

    ''' <summary>
    ''' Walks the selected case event IDs in order and collects each distinct event they point to.
    ''' IDs that are not loaded are skipped, and so are events whose ID is not in _EventIDs, because
    ''' IndexOf then gives -1 and fails the range check.
    ''' </summary>
    Public ReadOnly Property SelectedEvents() As List(Of cEvent)
        Get
            Dim lst As New List(Of cEvent)
            If _Events IsNot Nothing Then
                Dim evt As cEvent = Nothing
                Dim i As Integer = 0
                For Each id As Integer In _selectedCaseEvents
                    If _caseEventIDs.Contains(id) Then
                        i = _EventIDs.IndexOf(_caseEvents.Where(Function(ev) ev.CaseEventID = id).FirstOrDefault.EventID)
                        If i >= 0 AndAlso i < _Events.Count Then
                            evt = _Events.Item(i)
                            If evt IsNot Nothing Then
                                If Not lst.Contains(evt) Then
                                    lst.Add(evt)
                                End If

                            End If
                        End If
                    End If
                Next
            End If
            Return lst
        End Get
    End Property


    ''' <summary>
    ''' Returns the first match in the order the case events were added, or 0 when the case has
    ''' none.
    ''' </summary>
    Public Function GetFirstCaseEventIDForCase(pcase As cCase) As Integer
        For i As Integer = 0 To _caseEvents.Count - 1
            If _caseEvents.Item(i).CaseID = pcase.CaseID Then
                Return _caseEvents.Item(i).CaseEventID
            End If
        Next
        Return 0
    End Function

    Public Sub Initialize()

        ClearValues()

    End Sub

    ''' <summary>
    ''' Leaves the selected ID list, the mappings and CurrentDataSet unchanged. Only Dispose
    ''' releases the mappings and the dataset.
    ''' </summary>
    Private Sub ClearValues()
        For i As Integer = 0 To _Events.Count - 1
            If _Events.Item(i) IsNot Nothing Then
                _Events.Item(i).Dispose()
            End If
        Next
        _Events.Clear()
        _EventIDs.Clear()
        If _Cases IsNot Nothing Then
            For i As Integer = 0 To _Cases.Count - 1
                ' Removes the handler that AddCase attached, so that cleared cases stop raising
                ' this manager's events.
                RemoveHandler _Cases.Item(i).ChildChanged, AddressOf HandleChildChanged
            Next

        End If
        _Cases.Clear()
        _CaseIDs.Clear()

        _caseEventIDs.Clear()
        _caseEvents.Clear()
        _selectedCaseEventID = 0
        _newCaseIDs.Clear()
        _multiSelectedCases = False

    End Sub


    Public Function GetCommaDelimitedListOfEventIDs() As String
        Dim sb As New StringBuilder
        For Each si As Integer In _EventIDs
            ' For IDs 12, 15 and 20 this builds "12,15,20". No IDs gives an empty string.
            sb.AppendFormat("{0}{1}", IIf(sb.Length = 0, "", ","), si)
        Next
        Return sb.ToString
    End Function


#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The guard makes a second call do nothing.
        If Not Me.disposedValue Then
            If disposing Then
                ClearValues()
                If _queryFieldMappings IsNot Nothing Then
                    _queryFieldMappings.Clear()
                    _queryFieldMappings = Nothing
                End If
                If _queryICPReplacements IsNot Nothing Then
                    _queryICPReplacements.Clear()
                    _queryICPReplacements = Nothing
                End If
                ' The field is disposed here directly, without going through the CurrentDataSet
                ' setter.
                If _currentDataset IsNot Nothing Then
                    _currentDataset.Dispose()
                    _currentDataset = Nothing
                End If


                CourtDocketQuery = Nothing

            End If


        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ''' <summary>
    ''' Calls the disposing path, then tells the garbage collector not to finalize this object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

End Class
