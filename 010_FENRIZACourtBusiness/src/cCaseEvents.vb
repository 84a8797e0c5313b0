Imports ElvaRo.Conversion
Imports FENRIZA.SharedRemoting
''' <summary>
''' Holds the group of case events that have been scheduled for the given case.
''' </summary>
''' <remarks></remarks>
Public Class cCaseEvents
    Inherits cBaseCaseEvents

#Region "Constructors"

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns the first event whose parent event type key matches, ignoring case. Events with no
    ''' parent are skipped, and Nothing comes back when none match.
    ''' </summary>
    Public Function GetByEventTypeKey(psEventTypeKey As String) As cCaseEvent
        For Each oCaseEvent As cCaseEvent In Me
            If oCaseEvent.ParentEvent IsNot Nothing Then
                If oCaseEvent.ParentEvent.EventType.EventTypeKey.ToLower = psEventTypeKey.ToLower Then
                    Return oCaseEvent
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Not to be confused with the Scheduled Date Time
    ''' </summary>
    ''' <param name="pcEvent"></param>
    ''' <param name="piActualEventTypeID"></param>
    ''' <returns></returns>
    ''' <revision>
    ''' 10/11/2018: Updated to not use peName. We must allow events to be the same between Process Actions.
    ''' </revision>
    Public Function AddCaseEvent(pcEvent As cEvent, piActualEventTypeID As Integer) As cCaseEvent
        Dim rtnEvt As cCaseEvent = Nothing
        Try
            ' A null pcEvent creates nothing and returns Nothing.
            If pcEvent IsNot Nothing Then
                rtnEvt = Me.CreateNew()
                With rtnEvt
                    .EventID = pcEvent.EventID
                    'Note: PA Category sets PAEvent, but still needs to know the real EventTypeID
                    ' and that may be different than the PAEvent EventTypeID.
                    'dont load from cEvent due to performance hit
                    If piActualEventTypeID > 0 Then
                        .CaseEventTypeID = piActualEventTypeID
                    Else
                        .CaseEventTypeID = pcEvent.EventTypeID
                    End If
                    .Save()
                End With
            End If
        Catch ex As Exception
            ' Any failure is rethrown with the event name and type ID, keeping the original as the
            ' inner exception.
            Throw New ApplicationException("Failed to Add a Case Event using Primary Event """ & GetObjectName(pcEvent) & """ ActualEventTypeID: " & piActualEventTypeID.ToString & ": " & ex.Message, ex)
        End Try
        Return rtnEvt
    End Function

    Public Function NextEvent(ptStartTime As Date) As cCaseEvent
        Dim rtnEvt As cCaseEvent = Nothing
        Try
            ' Keeps events starting at or after ptStartTime, compared as an invariant date literal,
            ' and takes the first row. It returns Nothing if there are none.
            Dim dtble As DataTable = GetDataViewSorted("CaseStartDateTime", "CaseStartDateTime >= #" & ptStartTime.ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#", False).ToTable
            If dtble.Rows.Count > 0 Then rtnEvt = Me.Item(CInt(dtble.Rows(0).Item(IDFieldName)))
            dtble.Dispose()
            dtble = Nothing
        Catch ex As Exception
            Throw New ApplicationException("Failure finding next case event after " & CDateFromObj(ptStartTime).ToString & " for " & GetObjectName(ParentCase) & ": " & ex.Message, ex)
        End Try
        Return rtnEvt
    End Function
    Public Function NextEvent() As cCaseEvent
        ' Uses the database object's current time, not the local clock.
        Return NextEvent(MyBase._DB.GetCurrentDateTime)
    End Function
    ''' <summary>
    ''' Returns cCaseEvent if case has event, or nothing if event missing.
    ''' </summary>
    ''' <param name="pEventID"></param>
    ''' <returns></returns>
    Public Function IsScheduledFor(pEventID As Integer) As cCaseEvent
        For Each oCE As cCaseEvent In Me
            If oCE.EventID = pEventID Then Return oCE
        Next
        Return Nothing
    End Function
    Public Function GetByCaseProcessAction(pCPA As cCaseProcessAction) As cCaseEvent
        For Each ocEvent As cCaseEvent In Me
            ' Matches on calendar date only, so the first event on the order date wins whatever
            ' its time.
            If ocEvent.CaseStartDateTime.Date = pCPA.OrderDate.Date Then
                Return ocEvent
            End If
        Next
        Return Nothing
    End Function
    Public Function GetByParentEventICPDescription(ByVal pdesc As String) As cCaseEvent
        For Each ce As cCaseEvent In Me
            ' Case-insensitive match; events without a parent event are skipped.
            If ce.ParentEvent IsNot Nothing AndAlso String.Compare(ce.ParentEvent.ICPDescription, pdesc, True) = 0 Then
                Return ce
            End If
        Next
        Return Nothing

    End Function
#End Region

#Region "Save"
    Public Overrides Function Save() As Integer
        Dim rtnRecs = 0
        ' New events are collected before the base save, while CaseEventID <= 0 still marks them
        ' as unsaved.
        Dim addedEvents As New List(Of cCaseEvent)
        For Each ce As cCaseEvent In Me
            If ce.CaseEventID <= 0 Then addedEvents.Add(ce)
        Next

        rtnRecs = MyBase.Save()

        'Auto-add Fines if keys exist (below)
        'for Event Types: ARR-IC
        ' and for Events: IC ARR (Init)

        For Each ce In addedEvents
            ' Fees are checked only after the base save, and only for events that were new in this
            ' save.
            ce.CheckToAddFees()
        Next

        Return rtnRecs
    End Function

#End Region


End Class
