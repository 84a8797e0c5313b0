' Keeps a case task row consistent with itself by reacting to its own property changes. Choosing a
' task type fills in the type code, description and default start and due dates taken from the
' parent case. Marking the task complete or incomplete keeps Complete, CompleteDate and
' CompleteByUserID in step, and completing a task whose type recurs saves it and creates the next
' occurrence. The handler depends on the base class raising PropertyChanged, and it sets further
' properties that the same handler watches.
Imports System.ComponentModel

<Description("Contains generic tasks associated with a case that may or may not be assined to a party - Individual Row Class for the tblCaseTask Table")>
Public Class cCaseTask
    Inherits cBaseCaseTask

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Resolved on every read from the global task type list, using the TaskType code rather than
    ''' TaskTypeID.
    ''' </summary>
    Public ReadOnly Property Type As cTaskType
        Get
            Return Me.GlobalClass.TaskTypes.GetByTaskTypeCode(Me.TaskType)
        End Get
    End Property

    Private Sub cCaseTask_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles MyBase.PropertyChanged

        Select Case e.PropertyName
            Case "TaskTypeID"

                ' Only a positive TaskTypeID is looked up. Start and due dates are defaulted only
                ' while they are blank and the task sits in a collection that has a parent case,
                ' so dates that are already set are kept.
                If Me.TaskTypeID > 0 Then
                    Dim oTaskType As cTaskType = GlobalClass.TaskTypes.GetByTaskTypeID(Me.TaskTypeID)
                    If oTaskType IsNot Nothing Then
                        Me.TaskType = oTaskType.TaskTypeCode
                        Me.TaskDescription = oTaskType.TaskTypeDescription
                        If Me.ParentCaseTasks IsNot Nothing AndAlso Me.ParentCaseTasks.ParentCase IsNot Nothing _
                                AndAlso Me.StartDate = Nothing Then
                            Me.StartDate = oTaskType.GetStartDate(Nothing, Me.ParentCaseTasks.ParentCase)
                        End If

                        If Me.ParentCaseTasks IsNot Nothing AndAlso Me.ParentCaseTasks.ParentCase IsNot Nothing _
                              AndAlso Me.DueDate = Nothing Then
                            Me.DueDate = oTaskType.GetDueDate(Nothing, Me.ParentCaseTasks.ParentCase)
                        End If
                    End If
                End If

            Case "Complete"
                If Me.Complete Then

                    If Me.CompleteDate = Nothing Then
                        ' The completion time comes from the database clock, not the local
                        ' machine's clock.
                        Me.CompleteDate = GlobalClass.Database.GetCurrentDateTime
                    End If

                    ' The completer is recorded only when none is set yet, meaning the ID is zero
                    ' or negative.
                    If Me.CompleteByUserID <= 0 Then
                        Me.CompleteByUserID = GlobalClass.LoggedInParty.PartyID
                    End If

                    ' Runs after the completion date and completer are filled in, so the row saved
                    ' by RecurTaskOnComplete carries them.
                    Me.RecurTaskOnComplete()

                Else
                    Me.CompleteDate = Nothing

                    ' a recurring task created on completion is left in place when the task is marked incomplete again
                End If

            Case "CompleteDate"

                ' Clearing the date reverts both the completion flag and the completer. Setting a
                ' date marks the task complete and records the logged-in party.
                If Me.CompleteDate = Nothing Then
                    Me.Complete = False
                    Me.CompleteByUserID = 0
                Else
                    Me.Complete = True
                    Me.CompleteByUserID = GlobalClass.LoggedInParty.PartyID
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Does nothing unless the task is complete and has a positive TaskTypeID and CaseID.
    ''' </summary>
    Public Sub RecurTaskOnComplete()
        If Me.Complete = False Then Exit Sub
        If Me.TaskTypeID <= 0 Then Exit Sub
        If Me.CaseID <= 0 Then Exit Sub

        Dim oTaskType As cTaskType = GlobalClass.TaskTypes.GetByTaskTypeID(Me.TaskTypeID)
        If oTaskType IsNot Nothing _
                AndAlso oTaskType.RecurrenceType > 0 Then
            ' The next due date is the current DueDate moved by one unit. For example, with
            ' RecurrenceType 2, 31 Jan becomes the last day of February because DateAdd clamps to
            ' the month end. Any other positive type keeps the same date.
            Dim dteDate As Date = Me.DueDate
            '1 Yearly
            '2 Monthly
            '3 Daily
            Select Case oTaskType.RecurrenceType
                Case 1
                    dteDate = DateAdd(DateInterval.Year, 1, dteDate)
                Case 2
                    dteDate = DateAdd(DateInterval.Month, 1, dteDate)
                Case 3
                    dteDate = DateAdd(DateInterval.Day, 1, dteDate)
            End Select

            ' The current task is saved before its successor is created.
            Me.Save()

            Dim oCaseTask As cCaseTask
            ' The successor is taken from the same collection through CreateNew when possible.
            ' Otherwise it is a stand-alone row built with this row's database and global objects.
            If Me.ParentCollection IsNot Nothing _
                    AndAlso TypeOf Me.ParentCollection Is cCaseTasks Then
                oCaseTask = CType(Me.ParentCollection, cCaseTasks).CreateNew()
            Else
                oCaseTask = New cCaseTask(_DB, _GlobalClass)
            End If
            ' The successor copies the type, source link and case, starts incomplete and not
            ' waived, and is saved at once.
            With oCaseTask
                .TaskTypeID = oTaskType.TaskTypeID
                .TaskType = oTaskType.TaskTypeCode
                .TaskDescription = oTaskType.TaskTypeDescription
                .DueDate = dteDate
                .Complete = False
                .Waived = False
                .SourceTableName = Me.SourceTableName
                .SourceTableID = Me.SourceTableID
                .CaseID = Me.CaseID
                .Save()
            End With

        End If

    End Sub
End Class
