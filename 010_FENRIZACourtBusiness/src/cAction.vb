' Runs a configured action, made of the action tasks held by the base class, against a single item
' or a list of case rows. Each PerformAction overload either runs the tasks once on the item or,
' depending on eRepeatOption, once for each child record of a case. PerformTasks then walks the
' tasks: ordinary tasks run through cActionTask.PerformTask, and nested actions run by calling
' PerformAction again. Initialize must run before the list-row path, because that path reads
' per-task prompt answers from two dictionaries keyed by task Sequence, and Initialize seeds them.
' Prompt values and an image stream pass from one task to the next, and prompt answers carry over
' between the rows of one multi-case run.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

<Description("Contains information about Actions that can be performed. - Individual Row Class for the tblAction Table")> _
Public Class cAction
    Inherits cBaseAction

#Region " Public Enumerations "

    ''' <summary>
    ''' Chooses what the action runs on. None runs the tasks once on the item passed in. Each other
    ''' value runs them once per record in the matching child collection of a case. The number is
    ''' the one stored in the base RepeatOption and read back through eRepeatOption.
    ''' </summary>
    Public Enum enumRepeatOption
        None = 0
        AllCaseFees = 1
        AllDockets = 2
        AllCompliances = 3
        AllCaseCharges = 4
        AllCaseBonds = 5
        AllCaseEvents = 6
        AllCaseParties = 7
        AllCasePetitions = 8
        AllCaseProcessActions = 9
        AllCaseReopens = 10
        AllCaseTasks = 11
        AllCitations = 12
    End Enum

#End Region


#Region " Private Data Members "

    ''' <summary>
    ''' Holds the last cCase passed to either PerformAction overload. It is given to every
    ''' ConditionalCompare check as the case context, and it keeps its value when a later call
    ''' passes an item that is not a case.
    ''' </summary>
    Private _case As cCase = Nothing
    ''' <summary>
    ''' Created on first use by the Parser property, then reused for every condition check made by
    ''' this instance.
    ''' </summary>
    Private _parser As ElvaRo.FENRIZAParser = Nothing

    ''' <summary>
    ''' Answer to each task's update prompt, keyed by the task's Sequence. Initialize seeds one
    ''' Nothing entry per task, and both PerformTasks versions write back after each task, so
    ''' answers outlive a single row.
    ''' </summary>
    Private _updatePromptValues As New Dictionary(Of Integer, Object)
    ''' <summary>
    ''' Same as the update prompt store, but for the value passed to each task as ValuePrompt.
    ''' </summary>
    Private _addPromptValues As New Dictionary(Of Integer, Object)
    ''' <summary>
    ''' Filled only through AddToCommonTasksCollection and emptied by every Initialize, so its
    ''' contents cover one run started with initializevalues True.
    ''' </summary>
    Private _colTaskValues As New List(Of Object)

#End Region

#Region " Constructors / Destructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Properties "

    Private ReadOnly Property UpdatePromptValues() As Dictionary(Of Integer, Object)
        Get
            Return _updatePromptValues
        End Get
    End Property

    Private ReadOnly Property AddPromptValues() As Dictionary(Of Integer, Object)
        Get
            Return _addPromptValues
        End Get
    End Property

    Public ReadOnly Property CommonTasksCollection() As List(Of Object)
        Get
            Return _colTaskValues
        End Get
    End Property

    Private ReadOnly Property Parser() As ElvaRo.FENRIZAParser
        Get
            If _parser Is Nothing Then _parser = New ElvaRo.FENRIZAParser(False, False)
            Return _parser
        End Get
    End Property

    Public Property eRepeatOption() As enumRepeatOption
        Get
            ' RepeatOption is turned into text and parsed back, so a member name or a numeric
            ' string both work; for example, a stored 2 becomes "2" and parses to AllDockets. A
            ' number with no matching member still parses, and PerformAction then matches no
            ' repeat branch and runs nothing.
            Return System.Enum.Parse(GetType(enumRepeatOption), Me.RepeatOption.ToString())
        End Get
        Set(ByVal value As enumRepeatOption)
            ' Stores the enum's value in the base RepeatOption, so the getter and setter share
            ' that single field.
            RepeatOption = value
        End Set
    End Property

#End Region

#Region " Public Functions "

    ''' <summary>
    ''' Runs the action across several list rows and initializes only before the first row, so
    ''' prompt answers given on one row are fed to the same tasks on later rows. The returned flag
    ''' comes from the last row, so a False on an earlier row is overwritten. An empty list runs
    ''' nothing and returns True.
    ''' </summary>
    Public Function PerformActionMultiCases(ByVal listInfos As List(Of cActionListInfo)) As Boolean

        Dim bResult As Boolean = True
        Dim counter As Integer = 0
        Dim bIsLast As Boolean = False

        'For all in the list perform
        For Each li As cActionListInfo In listInfos

            ' With three rows, the calls pass (initialize True, last False), then (False, False),
            ' then (False, True). A single row gets True for both flags.
            bIsLast = (counter = listInfos.Count - 1)

            If counter = 0 Then
                bResult = PerformAction(li, True, bIsLast)
            Else
                bResult = PerformAction(li, False, bIsLast)
            End If

            counter += 1

        Next
        'End of action


        For Each tsk As cActionTask In MyBase.ActionTasks
            ' After every row has run, the AddPartyId of each AddParty task is set back to 0, so
            ' whatever value it holds does not carry into the next call.
            If tsk.TaskType = cActionTask.enumTaskType.AddParty Then tsk.AddPartyId = 0
        Next


        Return bResult

    End Function

    ''' <summary>
    ''' Runs the action on one item. With None, it calls the item-level PerformTasks once. With any
    ''' other option the item must be a case, and the tasks run once per child record, each passed
    ''' through ToBaseItem. The returned flag is the result of the last PerformTasks call, or True
    ''' when nothing ran.
    ''' </summary>
    Public Function PerformAction(ByVal pBaseItem As FENRIZABaseClassItem, ByVal initializevalues As Boolean, ByVal lastInList As Boolean) As Boolean

        Dim bResult As Boolean = True

        ' A null item is treated as nothing to do and reported as success.
        If pBaseItem Is Nothing Then Return bResult

        ' Nested actions reach this overload with True, so each nested run starts with empty
        ' prompt stores and freshly sorted tasks.
        If initializevalues Then
            Initialize()
        End If

        If TypeOf pBaseItem Is cCase Then
            _case = pBaseItem
        End If


        ' The update and value objects are reset to Nothing before each call, and the prompt
        ' variables are never assigned in this method. So every PerformTasks call from here starts
        ' with all four set to Nothing.
        Dim UpdateObject As FENRIZABaseClassItem = Nothing
        Dim ValueObject As FENRIZABaseClassItem = Nothing
        Dim UpdatePrompt As Object = Nothing
        Dim AddPrompt As Object = Nothing

        'For eacn type of item that we can repeat on
        Select Case Me.eRepeatOption

            Case enumRepeatOption.None

                'just perform the action
                bResult = PerformTasks(pBaseItem, UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)


            Case Else

                ' Repeat options can only walk the children of a case, so any other item is passed
                ' over and reported as success.
                If TypeOf (pBaseItem) IsNot cCase Then
                    Return True
                End If


                Dim cs As cCase = pBaseItem

#Region " private cases "

                Dim colIntCase As List(Of Integer) = Nothing

                Select Case eRepeatOption

                    Case enumRepeatOption.AllCaseFees
                        Dim caseFee As cCaseFee = Nothing
                        ' The child IDs are copied into a list first, and each child is then
                        ' fetched by ID, so the loop does not enumerate the collection while tasks
                        ' run against its members. A case with no fees runs nothing and leaves
                        ' bResult True.
                        colIntCase = (From item As cCaseFee In cs.CaseFees Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseFee = cs.CaseFees.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            ' Only the last child's result is kept; a False from an earlier child
                            ' is overwritten by the next call.
                            bResult = PerformTasks(caseFee.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllDockets
                        Dim caseDocket As cCaseDocket = Nothing
                        colIntCase = (From item As cCaseDocket In cs.CaseDockets Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseDocket = cs.CaseDockets.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseDocket.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCompliances
                        Dim caseCompliance As cCaseCompliance = Nothing
                        colIntCase = (From item As cCaseCompliance In cs.CaseCompliances Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseCompliance = cs.CaseCompliances.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseCompliance.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseCharges
                        Dim caseCharge As cCaseCharge = Nothing
                        colIntCase = (From item As cCaseCharge In cs.CaseCharges Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseCharge = cs.CaseCharges.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseCharge.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseBonds
                        Dim caseBond As cCaseBond = Nothing
                        colIntCase = (From item As cCaseBond In cs.CaseBonds Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseBond = cs.CaseBonds.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseBond.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseEvents
                        Dim caseEvent As cCaseEvent = Nothing
                        colIntCase = (From item As cCaseEvent In cs.CaseEvents Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseEvent = cs.CaseEvents.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseEvent.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseParties
                        Dim caseParty As cCaseParty = Nothing
                        colIntCase = (From item As cCaseParty In cs.CaseParties Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseParty = cs.CaseParties.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseParty.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCasePetitions
                        Dim casePetition As cCasePetition = Nothing
                        colIntCase = (From item As cCasePetition In cs.CasePetitions Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            casePetition = cs.CasePetitions.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(casePetition.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseProcessActions
                        Dim caseProcessAction As cCaseProcessAction = Nothing
                        colIntCase = (From item As cCaseProcessAction In cs.CaseProcessActions Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseProcessAction = cs.CaseProcessActions.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseProcessAction.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseReopens
                        ' Reopens are enumerated directly from the case collection, not through a
                        ' copied list of IDs as the other options are.
                        For Each i As cCaseReopen In cs.CaseReopens
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(i.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseTasks
                        Dim caseTask As cCaseTask = Nothing
                        colIntCase = (From item As cCaseTask In cs.CaseTasks Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseTask = cs.CaseTasks.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(caseTask.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                    Case enumRepeatOption.AllCitations
                        Dim citation As cCitation = Nothing
                        colIntCase = (From item As cCitation In cs.Citations Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            citation = cs.Citations.Item(id)
                            UpdateObject = Nothing
                            ValueObject = Nothing
                            bResult = PerformTasks(citation.ToBaseItem(), UpdateObject, ValueObject, UpdatePrompt, AddPrompt, lastInList)
                        Next

                End Select

#End Region

        End Select
        'End of Select

        Return bResult

    End Function

    ''' <summary>
    ''' List-row counterpart of the overload above. Instead of passing each child, it points the
    ''' row's BaseItem at each child in turn and hands the whole row to the list-row PerformTasks.
    ''' Initialize runs before the empty-row check, so a first row that is passed over still resets
    ''' the prompt stores.
    ''' </summary>
    Public Function PerformAction(ByVal pListInfoItem As cActionListInfo, ByVal initializevalues As Boolean, ByVal lastInList As Boolean) As Boolean

        Dim bResult As Boolean = True

        If initializevalues Then
            Initialize()
        End If

        ' A row with neither a case object nor any column info is passed over and counts as
        ' success.
        If pListInfoItem.CaseObject Is Nothing AndAlso pListInfoItem.ListColumnInfo.Count = 0 Then Return bResult

        If TypeOf pListInfoItem.BaseItem Is cCase Then
            _case = pListInfoItem.BaseItem
        End If


        Dim UpdatePreviousObject As FENRIZABaseClassItem = Nothing
        Dim ValuePreviousObject As FENRIZABaseClassItem = Nothing

        'For eacn type of item that we can repeat on
        Select Case Me.eRepeatOption

            Case enumRepeatOption.None

                'just perform the action
                bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)

            Case Else

                ' Repeat options need the row's BaseItem to be a case; otherwise nothing runs and
                ' True is returned.
                If TypeOf (pListInfoItem.BaseItem) IsNot cCase Then
                    Return bResult
                End If


                Dim cs As cCase = pListInfoItem.BaseItem

#Region " private cases "

                Dim colIntCase As List(Of Integer) = Nothing

                Select Case eRepeatOption

                    Case enumRepeatOption.AllCaseFees
                        Dim caseFee As cCaseFee = Nothing
                        ' As in the item overload, child IDs are copied and looked up one at a
                        ' time. Here the same row object is reused for every child, so the prompt
                        ' answers stored for each task carry from one child to the next.
                        colIntCase = (From item As cCaseFee In cs.CaseFees Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseFee = cs.CaseFees.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            ' BaseItem is replaced by each child in turn and is set back to
                            ' the case once all children have run.
                            pListInfoItem.BaseItem = caseFee
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next
                        caseFee = Nothing

                    Case enumRepeatOption.AllDockets
                        Dim caseDocket As cCaseDocket = Nothing
                        colIntCase = (From item As cCaseDocket In cs.CaseDockets Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseDocket = cs.CaseDockets.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseDocket
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next
                        caseDocket = Nothing

                    Case enumRepeatOption.AllCompliances
                        Dim caseCompliance As cCaseCompliance = Nothing
                        colIntCase = (From item As cCaseCompliance In cs.CaseCompliances Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseCompliance = cs.CaseCompliances.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseCompliance
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseCharges
                        Dim caseCharge As cCaseCharge = Nothing
                        colIntCase = (From item As cCaseCharge In cs.CaseCharges Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseCharge = cs.CaseCharges.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseCharge
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseBonds
                        Dim caseBond As cCaseBond = Nothing
                        colIntCase = (From item As cCaseBond In cs.CaseBonds Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseBond = cs.CaseBonds.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseBond
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseEvents
                        Dim caseEvent As cCaseEvent = Nothing
                        colIntCase = (From item As cCaseEvent In cs.CaseEvents Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseEvent = cs.CaseEvents.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseEvent
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseParties
                        Dim caseParty As cCaseParty = Nothing
                        colIntCase = (From item As cCaseParty In cs.CaseParties Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseParty = cs.CaseParties.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseParty
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCasePetitions
                        Dim casePetition As cCasePetition = Nothing
                        colIntCase = (From item As cCasePetition In cs.CasePetitions Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            casePetition = cs.CasePetitions.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = casePetition
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseProcessActions
                        Dim caseProcessAction As cCaseProcessAction = Nothing
                        colIntCase = (From item As cCaseProcessAction In cs.CaseProcessActions Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseProcessAction = cs.CaseProcessActions.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseProcessAction
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseReopens
                        Dim caseReopen As cCaseReopen = Nothing
                        colIntCase = (From item As cCaseReopen In cs.CaseReopens Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseReopen = cs.CaseReopens.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseReopen
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCaseTasks
                        Dim caseTask As cCaseTask = Nothing
                        colIntCase = (From item As cCaseTask In cs.CaseTasks Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            caseTask = cs.CaseTasks.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = caseTask
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                    Case enumRepeatOption.AllCitations
                        Dim citation As cCitation = Nothing
                        colIntCase = (From item As cCitation In cs.Citations Select item.ID).ToList()
                        For Each id As Integer In colIntCase
                            citation = cs.Citations.Item(id)
                            UpdatePreviousObject = Nothing
                            ValuePreviousObject = Nothing
                            pListInfoItem.BaseItem = citation
                            bResult = PerformTasks(pListInfoItem, UpdatePreviousObject, ValuePreviousObject, lastInList)
                        Next

                End Select

                ' Puts the case back on the row, so later rows and callers see the case rather
                ' than the last child visited. When the option matched no branch, BaseItem is
                ' already the case.
                pListInfoItem.BaseItem = cs

#End Region

        End Select
        'End of Select

        Return bResult

    End Function

    ''' <summary>
    ''' Appends to the list exposed by CommonTasksCollection; entries stay until the next
    ''' Initialize.
    ''' </summary>
    Public Sub AddToCommonTasksCollection(ByVal obj As Object)
        _colTaskValues.Add(obj)
    End Sub
#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Runs every task of this action on one item, in the current order of ActionTasks. If
    ''' ConditionalCompare is set and the condition fails for the item, no task runs and True is
    ''' returned. Each task gets the same item and previous objects, plus the prompt variables and
    ''' image stream as the task before it left them. The loop stops at the first task that returns
    ''' False.
    ''' </summary>
    Private Function PerformTasks(ByVal pBaseItem As FENRIZABaseClassItem, ByVal previousUpdateObject As FENRIZABaseClassItem, _
                                  ByVal previousValueObject As FENRIZABaseClassItem, _
                                  ByVal previousUpdatePrompt As Object, ByVal previousAddPrompt As Object, _
                                  ByVal lastInList As Boolean) As Boolean

        Dim bResult As Boolean = True
        ' Trim makes a condition made only of spaces count as no condition. The check uses the
        ' item, the remembered case and this action's shared parser.
        If ConditionalCompare.Trim.Length > 0 Then
            If Not cAutoDocketField.Compare(ConditionalCompare.Trim(), pBaseItem, _case, Me.GlobalClass, Me, Parser) Then
                ' A failed condition on this path is reported as success. So a nested action whose
                ' condition fails does not end the parent action's task loop, which exits only on
                ' False.
                Return bResult
            End If
        End If

        Dim UpdatePrompt As Object = previousUpdatePrompt
        Dim ValuePrompt As Object = previousAddPrompt
        Dim UpdatePerformancePromptInfo As System.IO.Stream = Nothing

        ' Task IDs are copied up front and each task is fetched by ID. The order is whatever
        ' ActionTasks holds, which Initialize sorts by Sequence in ascending order.
        Dim aColTaskIDs As List(Of Integer) = (From a As cActionTask In ActionTasks Select a.ID).ToList()

        'For each item in this action Perform the task
        Dim aTask As cActionTask = Nothing
        For Each obj As Integer In aColTaskIDs
            aTask = ActionTasks.Item(obj)

            'Check to see if the task is an Action Task TYpe
            If aTask.eTaskType <> cActionTask.enumTaskType.Action Then

                ' The image stream is chained: each ordinary task receives the stream the previous
                ' ordinary task left, and the stream it leaves goes to the next one. Nested
                ' actions take no part in this chain.
                aTask.ImageStream = UpdatePerformancePromptInfo

                bResult = aTask.PerformTask(pBaseItem, previousUpdateObject, previousValueObject, UpdatePrompt, ValuePrompt, lastInList)

                UpdatePerformancePromptInfo = aTask.ImageStream

            Else 'Perform imbedded Action

                'Get the imbedded Action
                Dim ImbeddedAction As cAction = Me.GlobalClass.Actions.Item(aTask.ImbeddedActionId)
                ' The nested action is looked up in GlobalClass.Actions and run with
                ' initializevalues True, so it uses its own prompt stores, not this action's. Its
                ' result decides whether this loop continues.
                bResult = ImbeddedAction.PerformAction(pBaseItem, True, lastInList)
                'Clean up
                ImbeddedAction = Nothing


            End If


            ' Assigning through the indexer adds or overwrites, so this write-back succeeds even
            ' for a Sequence that Initialize did not seed.
            _updatePromptValues(aTask.Sequence) = UpdatePrompt
            _addPromptValues(aTask.Sequence) = ValuePrompt

            If bResult = False Then
                Exit For
            End If

        Next

        ' Only the stream left after the last ordinary task is disposed here.
        If UpdatePerformancePromptInfo IsNot Nothing Then
            UpdatePerformancePromptInfo.Dispose()
        End If

        Return bResult

    End Function

    ''' <summary>
    ''' List-row version of the task loop, with three differences from the item version. A failed
    ''' condition returns False. Each task's prompt values are read from the stores rather than
    ''' passed on from the previous task. A task returning False does not stop the loop, so the
    ''' returned flag is the last task's result.
    ''' </summary>
    Private Function PerformTasks(ByVal pListInfoItem As cActionListInfo, ByVal previousUpdateObject As FENRIZABaseClassItem, ByVal previousValueObject As FENRIZABaseClassItem, ByVal lastInList As Boolean) As Boolean
        Dim bResult As Boolean = True
        If ConditionalCompare.Trim.Length > 0 Then
            If Not cAutoDocketField.Compare(ConditionalCompare.Trim(), pListInfoItem.BaseItem, _case, Me.GlobalClass, Me, Parser) Then
                Return False
            End If
        End If

        Dim UpdatePrompt As Object = Nothing
        Dim ValuePrompt As Object = Nothing
        Dim UpdatePerformancePromptInfo As System.IO.Stream = Nothing

        Dim aColTaskIDs As List(Of Integer) = (From a As cActionTask In ActionTasks Select a.ID).ToList()

        'For each item in this action Perform the task
        Dim aTask As cActionTask = Nothing
        For Each obj As Integer In aColTaskIDs
            aTask = ActionTasks.Item(obj)

            ' Reading through the indexer throws KeyNotFoundException when the task's Sequence was
            ' not seeded, so Initialize must have run on this instance before this path is used.
            ' For example, if row 1 stored an answer under Sequence 3, row 2 starts task 3 with
            ' that answer.
            UpdatePrompt = _updatePromptValues(aTask.Sequence)
            ValuePrompt = _addPromptValues(aTask.Sequence)

            'Check to see if the task is an Action Task TYpe
            If aTask.eTaskType <> cActionTask.enumTaskType.Action Then

                aTask.ImageStream = UpdatePerformancePromptInfo
                bResult = aTask.PerformTask(pListInfoItem, previousUpdateObject, previousValueObject, UpdatePrompt, ValuePrompt, lastInList)
                UpdatePerformancePromptInfo = aTask.ImageStream

            Else 'Perform imbedded Action

                'Get the imbedded Action
                Dim ImbeddedAction As cAction = Me.GlobalClass.Actions.Item(aTask.ImbeddedActionId)
                ' The nested action gets the same row with initializevalues True, so it seeds and
                ' uses its own prompt stores. Its False result is kept but does not end this loop.
                bResult = ImbeddedAction.PerformAction(pListInfoItem, True, lastInList)
                'Clean up
                ImbeddedAction = Nothing

            End If


            ' Written back so that the next row or child run through this action starts this task
            ' from the answer just given.
            _updatePromptValues(aTask.Sequence) = UpdatePrompt
            _addPromptValues(aTask.Sequence) = ValuePrompt

        Next

        If UpdatePerformancePromptInfo IsNot Nothing Then
            UpdatePerformancePromptInfo.Dispose()
        End If

        Return bResult

    End Function

#End Region

#Region " Initialize "

    ''' <summary>
    ''' Prepares the action for a fresh run. It drops stored prompt answers and common task entries,
    ''' sorts the tasks by Sequence, and seeds one empty prompt slot per task. Two tasks with the
    ''' same Sequence make Add throw ArgumentException, so Sequence values must be distinct within
    ''' an action.
    ''' </summary>
    Private Sub Initialize()


        _updatePromptValues.Clear()
        _addPromptValues.Clear()

        _colTaskValues.Clear()

        ' Sorting fixes the order that both PerformTasks versions walk, since they copy task IDs
        ' in the collection's current order.
        ActionTasks.Sort("Sequence ASC")

        For Each a As cActionTask In MyBase.ActionTasks
            _updatePromptValues.Add(a.Sequence, Nothing)
            _addPromptValues.Add(a.Sequence, Nothing)
        Next

    End Sub

#End Region

End Class
