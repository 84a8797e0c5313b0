''' <summary>
''' Represents one court event as scheduled for a single case, tying a case-event row to a shared
''' event and exposing values derived from the parent case, the parent event and the global lookup
''' tables. The parent case and parent event are resolved lazily: first from the owning collection's
''' ParentItem, otherwise by loading them by CaseID or EventID. The cached references are dropped
''' when those IDs change, on Refresh and on Dispose. Changing EventID while SuppressDirty is off
''' also assigns the judge, copies the event type and completes flagged compliances. Save adds
''' event-type fees for new rows and pushes jail booking data when tracked fields changed, and
''' recordings are stored, listed and deleted as document records tied to tblCaseEvent.
''' </summary>
Public Class cCaseEvent
  Inherits cBaseCaseEvent

  Private _ParentEvent As cEvent
  Private _ParentCase As cCase
  ''' <summary>
  ''' Set by the PropertyChanged handler and cleared by Save once the jail booking table has been
  ''' updated for the parent case.
  ''' </summary>
  Private _updateJailBookingData As Boolean

  Public NoticeMailedTo As String

  ''' <summary>
  ''' Both constructors start with no cached parents, no pending jail booking update and empty
  ''' strings for the notice and plea text.
  ''' </summary>
  Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
    _ParentEvent = Nothing
    _ParentCase = Nothing
    _updateJailBookingData = False
    NoticeMailedTo = String.Empty
    InCourtPlea = String.Empty
  End Sub

  ''' <summary>
  ''' Because the Obsolete attribute is marked as an error, any call to this constructor is rejected
  ''' at build time.
  ''' </summary>
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
  Public Sub New()
    MyBase.New()
    _ParentEvent = Nothing
    _ParentCase = Nothing
    _updateJailBookingData = False
    NoticeMailedTo = String.Empty
    InCourtPlea = String.Empty
  End Sub

  'Legacy processing
  Private Sub HandlePropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
    ' Only these three property names set the jail booking flag; any other change leaves the flag
    ' as it is.
    Select Case e.PropertyName
      Case "EventID", "CaseEventTypeID", "CaseStartDateTime"
        _updateJailBookingData = True
      Case Else
        'Do Nothing
    End Select
  End Sub

  Public Property InCourtPlea As String

  ''' <summary>
  ''' Returns the first (earliest) court case offense date.
  ''' </summary>
  Public ReadOnly Property FirstOffenseDate As DateTime
    Get
      ' Stays DateTime.MinValue when there is no parent case or the case has no charges.
      Dim follow As DateTime = DateTime.MinValue

      ' Takes the charge at position 0 of CaseCharges as the collection holds it, with no sorting
      ' here; reading ParentCase may load the case.
      If Not ParentCase Is Nothing AndAlso ParentCase.CaseCharges.Count() > 0 Then follow = ParentCase.CaseCharges.ElementAt(0).OffenseDate

      Return follow
    End Get
  End Property

  Public ReadOnly Property ParentCase() As FENRIZA.Court.Business.cCase
    Get
      If _ParentCase Is Nothing Then
        'Maybe it was loaded by the cCases collection, and therefore knows its parent:
        If Not ParentCollection Is Nothing AndAlso Not ParentCollection.ParentItem Is Nothing Then
          If TypeOf ParentCollection.ParentItem Is cCase Then
            ' A case taken from the owning collection is not closed later by
            ' CloseOpenedParentCase.
            _ParentCase = ParentCollection.ParentItem
          End If
        End If
        'Otherwise load the case from the caseID
        If _ParentCase Is Nothing Then
          If MyBase.CaseID > 0 Then
            ' Opened through the global case cache, which is why CloseOpenedParentCase closes it
            ' on Refresh and Dispose. A CaseID of 0 or less leaves the property Nothing.
            Me._ParentCase = GlobalClass.OpenGlobalCase(MyBase.CaseID)
            If _ParentCase Is Nothing Then
              ' A missing case is only logged as a warning; the property returns Nothing and the
              ' next read tries the load again.
              GlobalClass.LogMessage("Note: Tried CaseEvent ID #" & MyBase.ID & " may be orphaned.  (Parent CaseID was " & MyBase.CaseID & " and this case does not exist) at: " & Environment.StackTrace, Nothing, TraceEventType.Warning, False)
            End If
          End If
        End If
      End If
      Return Me._ParentCase
    End Get
  End Property

  Public Property ParentEvent() As FENRIZA.Court.Business.cEvent
    Get
      If _ParentEvent Is Nothing Then
        'Maybe it was loaded by the cEvents collection, and therefore knows its parent:
        If Not ParentCollection Is Nothing AndAlso Not ParentCollection.ParentItem Is Nothing Then
          If TypeOf ParentCollection.ParentItem Is FENRIZA.Court.Business.cEvent Then
            _ParentEvent = ParentCollection.ParentItem
          End If
        End If
        'Otherwise load the event from the eventID
        If _ParentEvent Is Nothing Then
          If MyBase.EventID > 0 Then
            ' Loads a new cEvent with this object's database and global context; an EventID of 0
            ' or less leaves the property Nothing.
            _ParentEvent = New FENRIZA.Court.Business.cEvent(_DB_, _GlobalClass)
            _ParentEvent.Load(MyBase.EventID)
          End If
        End If
      End If
      Return Me._ParentEvent
    End Get
    Set(value As FENRIZA.Court.Business.cEvent)
      ' The value must not be Nothing, since its start time and ID are read next. The ID goes to
      ' the base EventID, so this class's EventID setter and its side effects do not run.
      Me._ParentEvent = value
      Me.CaseStartDateTime = _ParentEvent.StartDateTime
      MyBase.EventID = _ParentEvent.ID
    End Set
  End Property

  Public ReadOnly Property ParentEventStartDateTime As DateTime
    Get
      If Me.ParentEvent Is Nothing Then
        ' Nothing for a Date is DateTime.MinValue, so callers see MinValue when there is no parent
        ' event.
        Return Nothing
      Else
        Return Me.ParentEvent.StartDateTime
      End If
    End Get
  End Property

  Public ReadOnly Property CourtRoomCode As String
    Get
      If Me.ParentEvent Is Nothing Then
        Return String.Empty
      Else
        Return Me.ParentEvent.CourtRoomCode
      End If
    End Get
  End Property

  Public ReadOnly Property CourtRoomDescription As String
    Get
      If Me.ParentEvent Is Nothing Then
        Return String.Empty
      Else
        Return Me.ParentEvent.CourtRoom.Description
      End If
    End Get
  End Property

  Public ReadOnly Property EventJudge() As String
    Get
      If Me.ParentEvent Is Nothing OrElse Me.ParentEvent.Judge Is Nothing Then
        Return String.Empty
      Else
        Return Me.ParentEvent.Judge.DisplayName
      End If
    End Get
  End Property

  Public ReadOnly Property CaseEventTypeCode() As String
    Get
      ' These two use this row's own CaseEventTypeID, while EventTypeCode and EventTypeDescription
      ' use the parent event's EventTypeID. An ID of 0, or one missing from the global EventTypes
      ' table, gives an empty string.
      If CaseEventTypeID = 0 Then
        Return String.Empty
      Else
        If GlobalClass.EventTypes.Contains(CaseEventTypeID) Then
          Return GlobalClass.EventTypes(CaseEventTypeID).EventTypeCode
        Else
          Return String.Empty
        End If
      End If

    End Get
  End Property

  Public ReadOnly Property CaseEventTypeDescription() As String
    Get
      If CaseEventTypeID = 0 Then
        Return String.Empty
      Else
        If GlobalClass.EventTypes.Contains(CaseEventTypeID) Then
          Return GlobalClass.EventTypes(CaseEventTypeID).EventTypeDescription
        Else
          Return String.Empty
        End If
      End If

    End Get
  End Property

  Public ReadOnly Property EventTypeCode() As String
    Get
      ' A parent event with EventTypeID 0 is treated like a missing parent.
      If Me.ParentEvent Is Nothing OrElse Me.ParentEvent.EventTypeID = 0 Then
        Return String.Empty
      Else
        If GlobalClass.EventTypes.Contains(ParentEvent.EventTypeID) Then
          Return GlobalClass.EventTypes(ParentEvent.EventTypeID).EventTypeCode
        Else
          Return String.Empty
        End If
      End If
    End Get
  End Property

  Public ReadOnly Property EventTypeDescription() As String
    Get
      If Me.ParentEvent Is Nothing OrElse Me.ParentEvent.EventTypeID = 0 Then
        Return String.Empty
      Else
        If GlobalClass.EventTypes.Contains(ParentEvent.EventTypeID) Then
          Return GlobalClass.EventTypes(ParentEvent.EventTypeID).EventTypeDescription
        Else
          Return String.Empty
        End If
      End If
    End Get
  End Property

  Public ReadOnly Property CourtResultDescription() As String
    Get
      Dim courtTypeID As Integer = 0
      ' The court type comes from the parent case, or from a lookup by CaseID when no case is
      ' loaded.
      If Not ParentCase Is Nothing Then
        courtTypeID = ParentCase.CourtTypeID
      Else
        courtTypeID = cCase.CourtTypeIDByCaseID(Me.CaseID)
      End If
      ' Example: court type 0 gives "UNKNOWN"; a known type with a blank or unmatched court result
      ' gives an empty string.
      If courtTypeID > 0 Then
        ' GetByCourtResult is called twice with the trimmed result, once to test for a match and
        ' once to read the description.
        If Me.CourtResult.Trim.Length > 0 AndAlso Not GlobalClass.CourtTypes(courtTypeID) Is Nothing AndAlso Not GlobalClass.CourtTypes(courtTypeID).CourtTypeCourtResults.GetByCourtResult(Me.CourtResult.Trim) Is Nothing Then
          Return GlobalClass.CourtTypes(courtTypeID).CourtTypeCourtResults.GetByCourtResult(Me.CourtResult.Trim).CourtResultDescription
        Else
          Return ""
        End If
      Else
        Return "UNKNOWN"
      End If
    End Get
  End Property

  Public ReadOnly Property CourtResultIsDisposed() As Boolean
    Get
      Dim bDisposed As Boolean = False
      Dim _courtTypeID As Integer = 0
      If Not ParentCase Is Nothing Then
        _courtTypeID = ParentCase.CourtTypeID
      Else
        _courtTypeID = cCase.CourtTypeIDByCaseID(Me.CaseID)
      End If

      Dim courtTypeResult As cCourtTypeCourtResult = Nothing

      ' Returns False when there is no court type, the type is not in the global table, or no
      ' court result matches the trimmed value.
      If _courtTypeID > 0 AndAlso Not GlobalClass.CourtTypes(_courtTypeID) Is Nothing Then
        courtTypeResult = GlobalClass.CourtTypes(_courtTypeID).CourtTypeCourtResults.GetByCourtResult(Me.CourtResult.Trim())
      End If
      If Not courtTypeResult Is Nothing Then
        bDisposed = courtTypeResult.Disposed
      End If
      courtTypeResult = Nothing
      Return bDisposed
    End Get
  End Property

  Public ReadOnly Property CountyBranch() As String
    Get
      If Me.ParentEvent Is Nothing OrElse Me.ParentEvent.EventTypeID = 0 Then
        Return String.Empty
      Else
        ' Follows a chain: the event's court room code, then its CourtRoom lookup, then that
        ' lookup's LookupKey as a county branch code, then the branch description. Any missing
        ' link gives an empty string, as does an event whose EventTypeID is 0.
        Dim courtRoomLookup As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(ParentEvent.CourtRoomCode, "CourtRoom")
        If courtRoomLookup Is Nothing OrElse courtRoomLookup.LookupKey.Trim = "" Then
          Return String.Empty
        Else
          Dim courtCountyBranch As cCountyBranch = GlobalClass.CountyBranches.GetByCountyBranchCode(courtRoomLookup.LookupKey)
          If courtCountyBranch Is Nothing Then
            Return String.Empty
          Else
            Return courtCountyBranch.CountyBranchDescription
          End If
        End If

      End If
    End Get
  End Property

  Public ReadOnly Property JudgeID() As Integer
    Get
      If Me.ParentEvent Is Nothing Then
        Return 0
      Else
        Return Me.ParentEvent.JudgeID
      End If
    End Get
  End Property

  Public ReadOnly Property Judge() As FENRIZA.Court.Business.cPartyJudge
    Get
      If Me.ParentEvent Is Nothing Then
        Return Nothing
      Else
        Return Me.ParentEvent.Judge
      End If
    End Get
  End Property

  Public Overrides Property CaseStartDateTime() As Date
    Get
      If Not Me.SuppressDirty Then
        ' While dirty tracking is on, an unset start time is filled from the parent event on first
        ' read and written into the base property.
        If MyBase.CaseStartDateTime = Nothing AndAlso Not Me.ParentEvent Is Nothing Then MyBase.CaseStartDateTime = Me.ParentEvent.StartDateTime
      End If

      Return MyBase.CaseStartDateTime
    End Get
    Set(value As Date)
      MyBase.CaseStartDateTime = value
    End Set
  End Property

  Public ReadOnly Property ParentEventDescription() As String
    Get
      If Me.ParentEvent Is Nothing Then
        Return "Unknown Event"
      Else
        Return Me.ParentEvent.ToString
      End If
    End Get
  End Property

  Public Overrides Function ToString() As String
    ' ParentEvent is read once into a local, so at most one lazy load happens per call.
    Dim parent As cEvent = Me.ParentEvent
    If parent Is Nothing Then
      Return "(Unknown Event ID#" & Me.EventID.ToString & ")"
    Else
      Return parent.StartDateTime.ToString & ": " & parent.EventTypeDescription
    End If
  End Function

  Public Overrides Property CaseID As Integer
    Get
      Return MyBase.CaseID
    End Get
    Set(value As Integer)
      ' A different CaseID drops the cached case so the next read of ParentCase resolves it again.
      If Not value = Me.CaseID Then
        _ParentCase = Nothing
      End If
      MyBase.CaseID = value
    End Set
  End Property

  Public Overrides Property EventID As Integer
    Get
      Return MyBase.EventID
    End Get
    Set(value As Integer)
      ' A different EventID drops the cached event; the steps below then reload it from the new
      ' ID.
      If Not value = Me.EventID Then
        _ParentEvent = Nothing
      End If
      MyBase.EventID = value
      ' Skipped while SuppressDirty is set, so assignments made in that state do not reassign the
      ' judge, change the type or complete compliances.
      If Not SuppressDirty Then
        If Not ParentCase Is Nothing Then
          ParentCase.AssignJudge()
        End If
        If Not ParentEvent Is Nothing Then
          ' Keeps CaseEventTypeID in step with the newly linked event's type.
          CaseEventTypeID = ParentEvent.EventTypeID
        End If

        Dim lookup As cLookup = Nothing
        Dim caseCompliance As cCaseCompliance = Nothing
        If Not ParentCase Is Nothing Then
          ' Walks the compliances from last to first. Each incomplete one whose ComplianceType
          ' lookup key contains "completeonaddevent" is marked complete with the database's
          ' current time and saved at once.
          For i As Integer = ParentCase.CaseCompliances.Count - 1 To 0 Step -1
            caseCompliance = ParentCase.CaseCompliances.Items(i)
            lookup = GlobalClass.Lookups.GetByCodeLookupGroup(caseCompliance.ComplianceType, "ComplianceType")
            If Not lookup Is Nothing Then
              If lookup.LookupKey.Contains("completeonaddevent") AndAlso Not caseCompliance.Complete Then
                caseCompliance.Complete = True
                caseCompliance.CompleteDate = MyBase._DB.GetCurrentDateTime
                caseCompliance.Save()
              End If
            End If
          Next
        End If
      End If
    End Set
  End Property


  Public Overloads Overrides Function Save() As Integer
    ' Captured before MyBase.Save, so fees are added only for a row whose CaseEventID was 0 or
    ' less when Save began.
    Dim IsNew As Boolean = (Me.CaseEventID <= 0)
    Dim returnValue As Integer = 0
    returnValue = MyBase.Save
    If IsNew Then CheckToAddFees()

    'This boolean variable gets set to true when the
    'EventID, CaseEventTypeID or CaseStartDateTime are changed.
    If _updateJailBookingData And Not ParentCase Is Nothing Then
      ' The flag is cleared only after this update; with no parent case it stays set for a later
      ' Save.
      ParentCase.UpdateJailBookingTableToSendBackData(Nothing)
      _updateJailBookingData = False
    End If
    Return returnValue
  End Function

  ''' <summary>
  ''' Adds FeeID to the case, if indicated by EventType
  ''' </summary>
  Public Sub CheckToAddFees()
    ' For each global EventTypeFees entry whose EventTypeID equals this row's type, adds that fee
    ' to the parent case, sets Assessed from AutoAssess and saves it immediately. Example: two
    ' matching entries add two fees. Nothing happens without a parent case or with a type ID of 0
    ' or less.
    If Not Me Is Nothing AndAlso Not Me.ParentCase Is Nothing Then
      If Me._CaseEventTypeID > 0 Then
        For Each relatedFee As cEventTypeFee In GlobalClass.EventTypeFees
          If relatedFee.EventTypeID = Me.CaseEventTypeID Then
            Dim newCaseFee As cCaseFee = Me.ParentCase.CaseFees.AddCaseFee(relatedFee.FeeID, Nothing)
            newCaseFee.Assessed = relatedFee.AutoAssess
            newCaseFee.Save()
          End If
        Next 'relatedFee 
      End If 'CaseEventTypeID
    End If
  End Sub

  Public Overrides Sub Dispose()
    ' The event is released only when there is an owning collection whose ParentItem is of another
    ' type. The case is released unless the owning collection's ParentItem is a cCase.
    If Not Me._ParentEvent Is Nothing AndAlso Not Me.ParentCollection Is Nothing AndAlso Not Me.ParentCollection.ParentItem Is Nothing Then
      If Not TypeOf Me.ParentCollection.ParentItem Is FENRIZA.Court.Business.cEvent Then
        Me._ParentEvent.Dispose()
      End If
    End If
    ' Releases a case opened through the cache before the references are cleared and the base is
    ' disposed.
    CloseOpenedParentCase()
    Me._ParentEvent = Nothing
    Me._ParentCase = Nothing
    MyBase.Dispose()
  End Sub

  Public Overrides Sub Refresh()
    ' Releases a case opened through the cache and clears both references, so the next read of
    ' ParentCase or ParentEvent loads fresh copies.
    CloseOpenedParentCase()
    Me._ParentEvent = Nothing
    Me._ParentCase = Nothing
    MyBase.Refresh()
  End Sub

  ''' <summary>
  ''' Closes the parent case when ParentCase opened it through the global case cache, that is
  ''' unless the owning collection's ParentItem is a cCase.
  ''' </summary>
  Private Sub CloseOpenedParentCase()
    If Not Me._ParentCase Is Nothing Then
      If Me.ParentCollection Is Nothing OrElse Me.ParentCollection.ParentItem Is Nothing OrElse Not TypeOf Me.ParentCollection.ParentItem Is cCase Then
        GlobalClass.CloseGlobalCase(Me._ParentCase, False)
      End If
    End If
  End Sub

  Public Function GetRecordings() As FENRIZA.Court.Business.cDocuments

    Dim returnValues As New FENRIZA.Court.Business.cDocuments(GlobalClass.Database, GlobalClass)
    ' Recordings are the documents whose source is tblCaseEvent with this row's CaseEventID.
    returnValues.LoadBySourceTableIDSourceTableName(Me.CaseEventID, "tblCaseEvent")
    Return returnValues
  End Function

  Public Sub DeleteRecording(doc As FENRIZA.Court.Business.cDocument)

    ' The file is deleted first; a failure is only logged, and the document record is deleted
    ' either way.
    Dim p As String = System.IO.Path.Combine(doc.DocumentShare, doc.DocumentPath)
    Try
      System.IO.File.Delete(p)
    Catch ex As Exception
      GlobalClass.LogMessage(ex.Message, ex, TraceEventType.Error, False)
    End Try
    doc.Delete(True)
  End Sub

  Public Function SaveRecording(recordingPath As String) As FENRIZA.Court.Business.cDocument

    Dim returnDocument As New FENRIZA.Court.Business.cDocument(GlobalClass.Database, GlobalClass)
    returnDocument.SourceTableName = "tblCaseEvent"
    returnDocument.SourceTableID = Me.CaseEventID
    returnDocument.DocumentShare = GlobalClass.Settings.ImageUNC
    ' GetRecordingPath creates the folder and returns an unused name before the copy. The share
    ' prefix is then removed to form DocumentPath: share "\\srv\share" and destination
    ' "\\srv\share\rec\17.dcr" give "\rec\17.dcr", and a destination without that prefix is stored
    ' in full.
    Dim destinationFileName As String = Me.GetRecordingPath()
    System.IO.File.Copy(recordingPath, destinationFileName)
    returnDocument.DocumentPath = destinationFileName.Replace(returnDocument.DocumentShare, String.Empty)
    returnDocument.DocumentExtension = "dcr"
    returnDocument.Save()
    Return returnDocument
  End Function


  Public ReadOnly Property EventAttendees As String
    Get
      Dim returnString As String = ""

      If Not Me.ParentCase Is Nothing Then
        ' CourtAppearancePartyIDs is comma-separated; entries that do not parse as integers are
        ' skipped. Example: "5,x,9" with parties 5 and 9 found in the case gives their two names
        ' on separate lines.
        Dim list As List(Of String) = Microsoft.VisualBasic.Split(Me.CourtAppearancePartyIDs, ",").ToList
        Dim casePartyIds As New List(Of Integer)

        Dim nextPartyId As Integer = -1

        For Each id As String In list
          If Integer.TryParse(id, nextPartyId) Then
            casePartyIds.Add(nextPartyId)
          End If
        Next

        Dim currentName As cCaseParty = Nothing

        For Each casePartyId In casePartyIds
          currentName = Me.ParentCase.CaseParties.GetByPartyID(casePartyId)

          If Not currentName Is Nothing Then
            returnString = returnString & IIf(returnString.Length > 0, Environment.NewLine, "").ToString() & currentName.DisplayName
          End If
        Next
      End If

      Return returnString
    End Get
  End Property

  Public Sub SaveParticipants(casePartyIdList As List(Of Integer))
    If casePartyIdList IsNot Nothing Then
      ' Compares the wanted IDs with the current rows. IDs only in the existing set are deleted,
      ' IDs only in the new list get a new row, and shared IDs are left alone. Example: existing
      ' {1,2} and wanted {2,3} delete 1 and add 3. Except yields distinct values, so duplicates in
      ' the list add one row.
      Dim existingCasePartyIDs As List(Of Integer) = (From cecp As cCaseEventCaseParty In Me.CaseEventCaseParties Select cecp.CasePartyID).ToList
      Dim casePartiesToRemove As List(Of Integer) = existingCasePartyIDs.Except(casePartyIdList).ToList
      Dim casePartiesToAdd As List(Of Integer) = casePartyIdList.Except(existingCasePartyIDs).ToList

      For Each deleteId In casePartiesToRemove
        Dim casePartyToDelete = (From cecp As cCaseEventCaseParty In Me.CaseEventCaseParties Where cecp.CasePartyID = deleteId).FirstOrDefault
        ' Rows whose CasePartyID is 0 or less are never deleted here.
        If Not casePartyToDelete Is Nothing AndAlso casePartyToDelete.CasePartyID > 0 Then
          casePartyToDelete.Delete(True)
        End If
      Next

      For Each saveId In casePartiesToAdd
        Dim saveCaseEventCaseParty As cCaseEventCaseParty = Me.CaseEventCaseParties.CreateNew()
        saveCaseEventCaseParty.CasePartyID = saveId
        saveCaseEventCaseParty.Save()
      Next

      Me.CaseEventCaseParties.Save()
    End If
  End Sub

  Public Function GetRecordingPath() As String


    ' A missing or empty RecordingUNC setting throws before any folder is created.
    Dim pathSetting As cSetting = GlobalClass.Settings.GetBySettingKey("RecordingUNC")

    If pathSetting Is Nothing OrElse String.IsNullOrEmpty(pathSetting.SettingValue) Then
      Throw New Exception("RercordingUNC Setting is not set")
    End If
    ' Builds RecordingUNC\year\month\day from the local clock, with month and day not zero-padded,
    ' and creates the folder if it is missing.
    Dim returnValue As String = CombineMultiplePaths(pathSetting.SettingValue, DateTime.Now.Year.ToString, DateTime.Now.Month.ToString, DateTime.Now.Day.ToString)
    System.IO.Directory.CreateDirectory(returnValue)
    ' The file is named after CaseEventID. On a collision the suffix is appended to the current
    ' name each pass, so a second collision turns 17_1.dcr into 17_1_2.dcr.
    returnValue = System.IO.Path.Combine(returnValue, Me.CaseEventID.ToString & ".dcr")
    Dim valid As Boolean = False
    Dim appender As Integer = 1

    While Not valid

      If System.IO.File.Exists(returnValue) Then

        returnValue = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(returnValue), System.IO.Path.GetFileNameWithoutExtension(returnValue) & "_" & appender.ToString & ".dcr")
        appender += 1
      Else
        valid = True
      End If
    End While

    Return returnValue
  End Function

  Private Function CombineMultiplePaths(ParamArray paths() As String) As String
    ' Joins the parts with Path.Combine starting from the first; with no arguments it returns
    ' Nothing, and a rooted later part replaces everything before it.
    Dim returnValue As String = paths.FirstOrDefault

    For Each nextPath In paths.Skip(1)
      returnValue = System.IO.Path.Combine(returnValue, nextPath)
    Next

    Return returnValue
  End Function

  Private Sub cCaseEvent_CaseEventIDChanged(sender As Object, e As EventArgs) Handles Me.CaseEventIDChanged
    ' Runs the fee check whenever the base class raises CaseEventIDChanged.
    Me.CheckToAddFees()
  End Sub

  Public Function CaseEventDisposed() As Boolean
    ' Unlike CourtResultIsDisposed, this matches the untrimmed CourtResult by result key on the
    ' case's CourtType and returns False without a parent case.
    If Me.CourtResult.Trim.Length > 0 Then


      If Not Me.ParentCase Is Nothing AndAlso Not Me.ParentCase.CourtType Is Nothing AndAlso Not Me.ParentCase.CourtType.CourtTypeCourtResults.GetByCourtResultKey(Me.CourtResult) Is Nothing AndAlso Me.ParentCase.CourtType.CourtTypeCourtResults.GetByCourtResultKey(Me.CourtResult).Disposed Then
        Return True
      Else

        Return False
      End If
    Else

      Return False
    End If
  End Function

  ''' <summary>
  ''' Returns the earliest check in date of the participants of this case event.
  ''' </summary>
  ''' <param name="sql">Optional sql returning the date; @CaseEventID is replaced by this case event's ID.
  ''' If no sql is provided, the DefendantPresentDate, DefAttyPresentDate and PltfAttyPresentDate fields are used.</param>
  ''' <returns>The check in date, or DateTime.MinValue if none is found.</returns>
  Public Function CheckinDate(Optional sql As String = "") As DateTime

    Dim d As DateTime = Date.MinValue

    ' With no sql, or with an ID of 0 or less, the three present-date fields are used instead of a
    ' query.
    If sql.Length > 0 AndAlso Me.ID > 0 Then
      sql = sql.Replace("@CaseEventID", Me.ID.ToString)
      d = ElvaRo.Conversion.CDateFromObj(_DB.ExecuteScalar(sql))
    Else
      Dim tDate As DateTime = DateTime.MaxValue
      Dim compDate As DateTime = DateTime.MinValue
      Dim checkFields() As String = {"DefendantPresentDate", "DefAttyPresentDate", "PltfAttyPresentDate"}
      For Each field As String In checkFields
        compDate = ElvaRo.Conversion.CDateFromObj(Me.FieldByName(field))
        ' Keeps the earliest set date. Example: 9:05, MinValue and 8:50 give 8:50; if all three
        ' are MinValue, tDate stays MaxValue and the result stays MinValue.
        If compDate > DateTime.MinValue AndAlso compDate < tDate Then
          tDate = compDate
        End If
      Next
      If tDate > DateTime.MinValue AndAlso tDate < DateTime.MaxValue Then d = tDate
    End If
    Return d
  End Function

  Public ReadOnly Property NonJudgeCaseParties As FENRIZA.Court.Business.cCaseParties
    Get
      ' Requires a parent case; reading this without one throws.
      Return Me.ParentCase.NonJudgeCaseParties
    End Get
  End Property

  Public ReadOnly Property CaseParties As FENRIZA.Court.Business.cCaseParties
    Get
      Return Me.ParentCase.NonJudgeCaseParties
    End Get
  End Property


End Class
