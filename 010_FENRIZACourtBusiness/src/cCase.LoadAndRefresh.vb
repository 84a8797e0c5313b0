Imports FENRIZA.SharedRemoting
Imports System.Drawing.Printing
Imports FENRIZA.Court.Business.Constants
Partial Public Class cCase
  Inherits cBaseCase
  Implements IImageParent

  Implements ElvaRo.IRightsSupport
  'used in OC screen

  Private WithEvents _DocPrinter As PrintDocument

  ''' <summary>
  ''' Related and parent codefendant cases are released through GlobalClass.CloseGlobalCase rather
  ''' than disposed here, since they are opened as global cases.
  ''' </summary>
  Public Overrides Sub Dispose()

    _SelectedImageClass = Nothing
    If _thumbnail IsNot Nothing Then
      _thumbnail.Dispose()
      _thumbnail = Nothing
    End If

    If _Appeals IsNot Nothing Then
      _Appeals.Dispose()
    End If
    If _paymentPlans IsNot Nothing Then _paymentPlans.Dispose()
    _paymentPlans = Nothing
    If _printPDFDocument IsNot Nothing Then _printPDFDocument.Dispose()
    _printPDFDocument = Nothing

    Me.DocketCodeCollection.Clear()

    ' The handler is removed before disposing so the purge manager cannot call back into this case
    ' after teardown.
    If _purgeDocManager IsNot Nothing Then
      RemoveHandler _purgeDocManager.DocCollectionChanged, AddressOf HandleDocsCollectionChanged
      _purgeDocManager.Dispose()
    End If

    If _parentCodefendantCase IsNot Nothing Then
      Me.GlobalClass.CloseGlobalCase(_parentCodefendantCase, False)
      _parentCodefendantCase = Nothing
    End If

    If _allRelatedCases IsNot Nothing Then
      For Each related_case As cCase In _allRelatedCases
        Me.GlobalClass.CloseGlobalCase(related_case, False)
      Next
      _allRelatedCases = Nothing
    End If

    MyBase.Dispose()
  End Sub

#Region " Load "
  ''' <summary>
  ''' Loads 1 instance of the cCase object.&nbsp; If you do not pass the primary key
  ''' value, call Save to insert the item or Load 
  ''' function with a parameter.
  ''' </summary>
  ''' <returns>Integer value containing the number of retrieved items (0 or 1).</returns>
  Public Overrides Function Load(ByRef pCmd As Data.Common.DbCommand) As Integer
    ' Read-only state is computed after the base load, so it reflects the record just loaded.
    Dim rv As Integer = MyBase.Load(pCmd)

    ' Drops any thumbnail built for the previously loaded data.
    If _thumbnail IsNot Nothing Then
      _thumbnail.Dispose()
      _thumbnail = Nothing
    End If

    Me.BaseObjectReadOnly = IsReadOnly()

    Me.BaseObjectReadOnly = IsReadOnly()

    Return rv
  End Function

  Public Overrides Function Load(ByVal piID As Integer) As Integer
    ' Returns the number of rows loaded, 0 or 1.
    Dim rv As Integer = MyBase.LoadProcedure("win_CaseByID_2_4", "@CaseID", piID)

    If _thumbnail IsNot Nothing Then
      _thumbnail.Dispose()
      _thumbnail = Nothing
    End If

    Me.BaseObjectReadOnly = IsReadOnly()

    Return rv
  End Function

  Public Sub ReadOnlyOverride(ByVal value As Boolean)
    Me.BaseObjectReadOnly = value
    _TempReadOnlyNotOverrode = value
  End Sub
#End Region

#Region " Collection Functions "
  Public Overrides Function GetChildCollection(ByRef ptSingleTargetType As System.Type, Optional ByVal pbLoadAll As Boolean = True) As System.Collections.Generic.List(Of IPTGBaseClassCollection)
    Dim rv As List(Of IPTGBaseClassCollection) = MyBase.GetChildCollection(ptSingleTargetType, pbLoadAll)

    ' Only requests for cDocument add the initialized document collections, and any already
    ' returned by the base are skipped to avoid duplicates.
    If ptSingleTargetType IsNot Nothing AndAlso ptSingleTargetType.FullName = GetType(cDocument).FullName Then
      For Each doc_type_collection As cDocuments In Me.GetInitializedDocumentsClasses()
        If Not rv.Contains(doc_type_collection) Then rv.Add(doc_type_collection)
      Next
    End If

    Return rv
  End Function

#End Region


  ''' <summary>
  ''' Returns true if any case court event is today or in the future, and false otherwise.
  ''' </summary>
  Public ReadOnly Property FutureEventScheduled() As Boolean
    Get
      '6/29/2010 - Changed BeginDate to CaseStartDateTime
      'so case list screen comparison was evaluating calendared events with no date.
      Dim rv As Boolean = False

      For Each ce As cCaseEvent In Me.CaseEvents
        ' The full date and time is compared, so an event earlier today is not counted.
        ' NextCaseEvent compares dates only and would still return it.
        If ce.CaseStartDateTime >= Me.GlobalClass.Database.GetCurrentDateTime() AndAlso Not ce.CourtResultIsDisposed Then
          rv = True
          Exit For
        End If
      Next

      Return rv
    End Get
  End Property

  Public ReadOnly Property NextCourtEventDescription() As String
    Get
      Dim sEventDesc As String = String.Empty, next_event As cCaseEvent = Me.NextCaseEvent

      If next_event IsNot Nothing Then
        ' Produces text like "3/4/2024 9:00 AM - ARR-Smith" from the date, time, event type code
        ' and judge.
        sEventDesc = String.Format("{0} {1} - {2}-{3}", _
          next_event.CaseStartDateTime.ToShortDateString, _
          next_event.CaseStartDateTime.ToShortTimeString, _
          next_event.CaseEventTypeCode, _
          next_event.EventJudge)
      End If

      Return sEventDesc
    End Get
  End Property

  Public ReadOnly Property NextCaseEvent() As cCaseEvent
    Get
      Dim ev As cCaseEvent

      ' Sorting reorders CaseEvents itself, not a copy. It is needed so the first match is the
      ' earliest undisposed event on or after today.
      Me.CaseEvents.Sort("CaseStartDateTime")
      For Each ev In Me.CaseEvents
        If ev.CaseStartDateTime.Date >= Me.GlobalClass.Database.GetCurrentDateTime.Date AndAlso Not ev.CourtResultIsDisposed Then
          Return ev
        End If
      Next 'event

      Return Nothing
    End Get
  End Property


  Public ReadOnly Property UndisposedCaseParties() As cCaseParties
    Get
      Dim rv As New cCaseParties(Me.GlobalClass.Database, Me.GlobalClass)
      rv.ParentCase = Me
      rv.ParentItem = Me

      ' Date.MinValue marks a party with no disposition date.
      For Each cp As cCaseParty In Me.CaseParties.Where(Function(x) x.DispositionDate = Date.MinValue)
        rv.Add(cp)
      Next

      Return rv
    End Get
  End Property

  'moved from cBaseCase in order to streamline BaseCase down
  Public Overrides Function ToString() As String
    Return Me.CaseNumber & " " & Me.CaseStyle
  End Function

  Public ReadOnly Property JudgeIDFromLoad() As Integer
    Get
      Return _judgeIDFromLoad
    End Get
  End Property

  ''' <summary>
  ''' Judge history is written only when JudgeID is among the changed fields and the new judge is
  ''' set (JudgeID &gt; 0). Clearing the judge to 0 records nothing.
  ''' </summary>
  Private Sub _case_BaseClassSaveBegin(ByVal sender As Object, ByVal e As FENRIZABaseClassItem.BaseClassSaveBeginEventArgs) Handles Me.BaseClassSaveBegin
    If e.FieldChangeCollection IsNot Nothing Then
      If e.FieldChangeCollection.Contains("JudgeID") AndAlso Me.JudgeID > 0 Then
        Dim judgeHistory As New cCaseJudgeAssignmentHistory(Nothing, Nothing)
        Dim TempJudgeChange As Boolean = False
        ' With a previous judge, that judge's open record is closed with an unassigned date. If no
        ' record is found and the judge really changed, a closing-only record for the previous
        ' judge is created instead.
        If Me.JudgeIDFromLoad > 0 Then
          judgeHistory = cCaseJudgeAssignmentHistorys.ForCaseByJudge(Me.CaseID, Me.JudgeIDFromLoad)
          If judgeHistory.CaseJudgeAssignmentHistoryID > 0 Then
            judgeHistory.UnassignedDate = Me._DB.GetCurrentDateTime
            'raise won't display screen for temp judge change.  Add  
            'a bln for use within booking at this time
            RaiseEvent JudgeChanged(judgeHistory, TempJudgeChange)
            judgeHistory.Save()
          Else
            'If the original judge and the new judge are the same person … then do not spin off another record
            If Me.JudgeID <> Me.JudgeIDFromLoad Then
              'created because changing judge twice didn't update judge history twice
              judgeHistory.Dispose()
              judgeHistory = Nothing
              judgeHistory = New cCaseJudgeAssignmentHistory(Nothing, Nothing)
              With judgeHistory
                .CaseID = Me.CaseID
                .JudgeID = Me.JudgeIDFromLoad
                .UnassignedDate = Me._DB.GetCurrentDateTime
              End With
              judgeHistory.Save()
              RaiseEvent JudgeChanged(judgeHistory, TempJudgeChange)
            End If
          End If
          ' The previous-judge record is disposed and replaced, so the assignment below always
          ' starts as a new record.
          judgeHistory.Dispose()
          judgeHistory = Nothing
          judgeHistory = New cCaseJudgeAssignmentHistory(Nothing, Nothing)
        End If
        ' The new judge's assignment row carries only an assigned date. It stays open until a
        ' later judge change closes it.
        With judgeHistory
          .CaseID = Me.CaseID
          .JudgeID = Me.JudgeID
          .AssignedDate = Me._DB.GetCurrentDateTime
        End With
        'only raise the event if the judge was assigned or changed on the case
        If judgeHistory IsNot Nothing Then
          TempJudgeChange = True
          ' The event for the new assignment is raised only when there was a previous judge, so a
          ' first assignment shows no screen.
          If Me.JudgeIDFromLoad > 0 Then
            'if there is no previous judge, then do not raise screen
            RaiseEvent JudgeChanged(judgeHistory, TempJudgeChange)
          End If
          judgeHistory.Save()
        End If
      End If
    End If

  End Sub

  Public Overrides Sub HandleChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
    ' Suppressed changes exit before the base handler, so they are not passed on either.
    If (e.Item.SuppressDirty) OrElse (e.Item.SuppressDirtyButAllowFieldChangedCollectionToBeModified) Then Exit Sub

    If TypeOf e.Item Is cCaseProcessAction Then
      ' Only these two fields affect the active-process flag and docket visibility. Names are
      ' compared case-insensitively.
      If String.Compare(e.PropertyName, "ExecuteStatusCode", True) = 0 OrElse _
         String.Compare(e.PropertyName, "ProcessActionTypeID", True) = 0 Then
        Dim cpa As cCaseProcessAction = DirectCast(e.Item, cCaseProcessAction)
        'hancle active process 
        SetActiveProcessFlag()
        'handle case events visibility
        SetVisibilityOfDockets(cpa)
      End If
    ElseIf TypeOf e.Item Is cCaseCharge Then
    End If
    MyBase.HandleChildChanged(sender, e)
  End Sub

#Region " Court Fees Properties "

  ''' <summary>
  ''' Clears the fee information will also force the case object
  ''' to relookup the fee information the next time it's accessed.
  ''' </summary>
  ''' <remarks>
  ''' Added so we can recognize that the fee information needs to be checked if changes are made
  ''' One instance is - if we change the case code after opening 
  ''' this screen the first time, this remeasure the fee 
  ''' </remarks>
  Public Sub RefreshCaseFees()
    ' Clearing the backing field makes the next access look the fees up again, for example after
    ' the case code changes.
    Me.CaseFees.Dispose()
    Me._FKT_CaseFees = Nothing
  End Sub

  ''' <summary>
  ''' Clears the recording information will also force the case object
  ''' to relookup the recording information the next time it is accessed.
  ''' </summary>
  Public Sub RefreshCaseRecordings()
    Me.CaseRecordings.Dispose()
    Me._FKT_CaseRecordings = Nothing
  End Sub

  ''' <summary>
  ''' Clears the redemption information will also force the case object
  ''' to relookup the redemption information the next time it is accessed.
  ''' </summary>
  ''' <remarks>
  ''' Added to refresh late on cases so all indicators are off
  ''' If the fees are paid, CourtFees Class was not being reset.
  ''' See cCourtFees Class.  1682
  ''' </remarks>
  Public Sub RefreshCaseRedemptions()
    Me.CaseRedemptions.Dispose()
    Me._FKT_CaseRedemptions = Nothing
  End Sub

  Public Sub RefreshCaseCharges()
    Me.CaseCharges.Dispose()
    Me._FKT_CaseCharges = Nothing
  End Sub

#End Region


  ''' <summary>
  ''' Moved from each of the child forms.  If this is called, the child forms
  ''' MUST be sure to call .LoadProcedure again to get the correct Case ID and 
  ''' Case Number
  ''' </summary>
  Public Overrides Sub Refresh()
    If _thumbnail IsNot Nothing Then
      _thumbnail.Dispose()
      _thumbnail = Nothing
    End If

    MyBase.Refresh()
    ' Raised after the base refresh so listeners see the reloaded values.
    RaiseEvent CaseRefreshed(Me, EventArgs.Empty)

  End Sub


  Public ReadOnly Property FirstCourtFinalPlea() As String
    Get
      ' No charges, or no charge with count 1, gives an empty plea.
      If Me.CaseCharges.Count = 0 Then Return String.Empty

      If Me.CaseCharges.GetChargeByCount(1) IsNot Nothing Then
        Return Me.CaseCharges.GetChargeByCount(1).CourtFinalPlea
      Else
        Return String.Empty
      End If
    End Get
  End Property

  Public ReadOnly Property FirstCourtFinalPleaDescription() As String
    Get
      If Me.CaseCharges.Count = 0 Then Return String.Empty

      Dim code As String = Me.FirstCourtFinalPlea

      ' An empty plea code skips the lookup and returns an empty description.
      If code.Length > 0 AndAlso Me.GlobalClass.Lookups.GetByCodeLookupGroup(code, "CourtFinalPlea") IsNot Nothing Then
        Return Me.GlobalClass.Lookups.GetByCodeLookupGroup(code, "CourtFinalPlea").Description
      Else
        Return String.Empty
      End If
    End Get
  End Property

#Region " Active Process Public Properties "

  Public ReadOnly Property ActiveProcessText() As String
    Get
      ' With the multiple flasher setting, every distinct active status key is joined, e.g. "W |
      ' C". Without it, only the first active process is shown.
      If GlobalClass.Settings.MultipleActiveProcessFlasher Then
        Dim lstProcesses = (From x In Me.CaseProcessActions 'where we want to see our data from "grid"
                          Where x.ActiveProcess 'this is the filter
                          Select GlobalClass.Lookups.GetByCodeLookupGroup(x.ExecuteStatusCode, "ExecuteStatus").LookupKey Distinct).ToList

        If lstProcesses.Count > 0 Then Return String.Join(" | ", lstProcesses)
      Else
        For Each cpa As cCaseProcessAction In Me.CaseProcessActions
          If cpa.ActiveProcess Then
            Return GlobalClass.Lookups.GetByCodeLookupGroup(cpa.ExecuteStatusCode, "ExecuteStatus").LookupKey
          End If
        Next
      End If

      Return String.Empty
    End Get
  End Property

  Public ReadOnly Property ActiveProcessDescription() As String
    Get
      If GlobalClass.Settings.MultipleActiveProcessFlasher Then
        Dim lstProcesses = (From x In Me.CaseProcessActions 'where we want to see our data from "grid"
                          Where x.ActiveProcess 'this is the filter
                          Select x.ProcessActionTypeDescription Distinct).ToList

        ' Distinct descriptions are joined with ", ". Without the setting, only the first active
        ' one is returned.
        If lstProcesses.Count > 0 Then Return String.Join(", ", lstProcesses).Trim()
      Else
        For Each cpa As cCaseProcessAction In Me.CaseProcessActions
          If cpa.ActiveProcess Then
            Return cpa.ProcessActionTypeDescription
          End If
        Next
      End If

      Return String.Empty
    End Get
  End Property

#End Region


  Public Overrides Property SchoolElection() As String
    Get
      Return MyBase.SchoolElection()
    End Get
    Set(ByVal value As String)
      ' The old value is captured before the base setter runs, even when the new value is the
      ' same.
      _PreviousSchoolElection = _SchoolElection
      MyBase.SchoolElection() = value
    End Set
  End Property

  Public Overrides Property CaseOpenDate() As Date
    Get
      Return MyBase.CaseOpenDate()
    End Get
    Set(ByVal value As Date)
      ' The old date is kept before assignment so callers can compare against it. It is
      ' overwritten on every set.
      PreviousCaseOpenDate = _CaseOpenDate
      MyBase.CaseOpenDate() = value
    End Set
  End Property

End Class
