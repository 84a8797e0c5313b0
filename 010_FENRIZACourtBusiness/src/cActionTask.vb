' Runs one configured step of an action against a business item and reports success as a Boolean.
' Both PerformTask overloads clear the per-run fields, take in the objects and prompt answers
' carried over from the previous step, and choose a base item. They then dispatch on eTaskType to
' a private handler. Handlers add a child record to a case, write a field, run, print or stream a
' report, print images, manage signatures or act on a payment plan. Handlers share state through
' private fields: _baseItem is where they start, _addCollection is what ShouldAddItem inspects,
' and _previousUpdateObject and _previousValueObject flow back to the caller so the next step can
' reuse them. Printing is event driven: PrintPDF and PrintImageClass set the page source before
' calling Print, and the PrintPage handler renders it.
#Region "References and Setup"

#Region "FENRIZA"

Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting
Imports ElvaRo

#End Region

#Region "Microsoft"

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

#End Region

#Region "SpecialPrinting References"

Imports WebSupergoo.ABCpdf11

#End Region

#End Region

#Region "Task Class"

''' <summary>
''' One instance is one configured step. Its settings (AddCode, UpdateTableName, UpdateFieldName,
''' UpdateValue, the prompt and value settings) are inherited members, while the private fields
''' below hold the state of a single run and are cleared by Initialize.
''' </summary>
<System.ComponentModel.Description("Contains information about tasks to be performed. - Individual Row Class for the tblActionTask Table")> _
Public Class cActionTask
    Inherits cBaseActionTask

#Region "Properties"

#Region "Storage Properties"

#Region "Abstract Properties"


#End Region

#Region "Virtual Properties"

#End Region

#End Region

#Region "Reference Properties"

#Region "Action List Information Items"

    ''' <summary>
    ''' Last item written or created in this run. It is seeded from and copied back to the caller's
    ''' ByRef argument, so a later step with UpdateUseObjectFromPreviousStep can target it.
    ''' </summary>
    Private _previousUpdateObject As FENRIZABaseClassItem = Nothing
    ''' <summary>
    ''' Last item a value was read from in UpdateField. AddCaseCompliance uses it to link the new
    ''' compliance to a charge or fee.
    ''' </summary>
    Private _previousValueObject As FENRIZABaseClassItem = Nothing

    ''' <summary>
    ''' Item the step starts from, chosen by PerformTask. Most add handlers walk up from it to its
    ''' case through GetParentCaseForBaseItem.
    ''' </summary>
    Private _baseItem As FENRIZABaseClassItem = Nothing
    ''' <summary>
    ''' Collection that ShouldAddItem scans under AddIfNotThere, so every add handler must assign it
    ''' before calling ShouldAddItem.
    ''' </summary>
    Private _addCollection As IPTGBaseClassCollection = Nothing
    ''' <summary>
    ''' Single target of UpdateField, AddDocument and GetReportStream. The add handlers only fall
    ''' back to the parent case while this is still Nothing, which it is right after Initialize.
    ''' </summary>
    Private _updateObject As FENRIZABaseClassItem = Nothing
    Private _valueObject As FENRIZABaseClassItem = Nothing
    Private _parser As FENRIZAParser = Nothing
    ''' <summary>
    ''' Prompt answer for this step. The list overload hands it back through ByRef valueprompt, so a
    ''' multi-select run can reuse the first answer for later rows.
    ''' </summary>
    Private _updatePromptValue As Object = Nothing
    Private _addPromptValue As Object = Nothing
    ''' <summary>
    ''' List row the step runs for. Only the cActionListInfo overload of PerformTask assigns it;
    ''' GetAddCode, AddFee, UpdateField and UpdateWithSqlStatement read its column info.
    ''' </summary>
    Private _listInfoItem As cActionListInfo = Nothing
    Private _tempPromptComboList As String = String.Empty
    ''' <summary>
    ''' Add code chosen through an add-code prompt. GetAddCode returns it in place of AddCode when
    ''' AddCode holds no {{ expression.
    ''' </summary>
    Private _tempAddCode As Object = Nothing
    ''' <summary>
    ''' Add code actually used for the current add, written before ShouldAddItem so the
    ''' AddIfNotThere comparisons see the prompted or evaluated code rather than the raw setting.
    ''' </summary>
    Private _resolvedAddCode As String = Nothing
    ''' <summary>
    ''' PDF stream handed between steps: GetReportStream fills it and AddDocument stores it as a
    ''' document.
    ''' </summary>
    Private _imageStream As Stream = Nothing

#End Region

#End Region

#Region "Calculated Properties"

    ''' <summary>
    ''' Not cleared by Initialize, so a stream set by the caller or by an earlier GetReportStream
    ''' step stays available to a following AddDocument step.
    ''' </summary>
    Public Property ImageStream() As Stream
        Get
            Return _imageStream
        End Get
        Set(ByVal value As Stream)
            _imageStream = value
        End Set
    End Property

    ''' <summary>
    ''' Descriptor passed to ShowValuePrompt: field type, combo list and question joined by "~~".
    ''' With PromptFieldType "Int32", a filled combo list "X" and question "Q", it yields
    ''' "Int32~~X~~Q". The filled combo list wins over the stored one.
    ''' </summary>
    Private ReadOnly Property ValueCode() As String
        Get
            If _tempPromptComboList.Trim.Length > 0 Then
                Return String.Format("{0}~~{1}~~{2}", Me.PromptFieldType, _tempPromptComboList, Me.PromptQuestion)
            Else
                Return String.Format("{0}~~{1}~~{2}", Me.PromptFieldType, Me.PromptComboList, Me.PromptQuestion)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Created on first use and then reused for every evaluation this task makes. Each caller
    ''' overwrites OwnerObject and Text before running it, so no expression state leaks between
    ''' evaluations.
    ''' </summary>
    Private ReadOnly Property Parser() As FENRIZAParser
        Get
            If _parser Is Nothing Then
                _parser = New FENRIZAParser(True, False)
            End If
            Return _parser
        End Get
    End Property


#End Region

#Region "ShadowedProperties"

#Region "Shadowed Enum Properties"

    ''' <summary>
    ''' Converts the stored TaskType through its string form with Enum.Parse, which accepts either a
    ''' member name or a numeric string. A text that matches neither throws, so PerformTask fails
    ''' before any handler runs.
    ''' </summary>
    Public Property eTaskType() As enumTaskType
        Get
            Return [Enum].Parse(GetType(enumTaskType), TaskType.ToString)
        End Get
        Set(ByVal Value As enumTaskType)
            TaskType = Value
        End Set
    End Property

    ''' <summary>
    ''' Same name-or-number conversion for AddType, which ShouldAddItem switches on.
    ''' </summary>
    Public Property eAddType() As enumAddType
        Get
            Return [Enum].Parse(GetType(enumAddType), AddType.ToString)
        End Get
        Set(ByVal Value As enumAddType)
            AddType = Value
        End Set
    End Property

    ''' <summary>
    ''' Rule used by GetItemsToUpdate when several update targets match.
    ''' </summary>
    Public Property eUpdateMultipleResultsRule() As enumMultipleResultsRule
        Get
            Return [Enum].Parse(GetType(enumMultipleResultsRule), UpdateMultipleResultsRule.ToString)
        End Get
        Set(ByVal Value As enumMultipleResultsRule)
            UpdateMultipleResultsRule = Value
        End Set
    End Property

    ''' <summary>
    ''' Rule used by UpdateField when several value objects match.
    ''' </summary>
    Public Property eValueMultipleResultsRule() As enumMultipleResultsRule
        Get
            Return [Enum].Parse(GetType(enumMultipleResultsRule), ValueMultipleResultsRule.ToString)
        End Get
        Set(ByVal Value As enumMultipleResultsRule)
            ValueMultipleResultsRule = Value
        End Set
    End Property

#End Region

#Region "Shadowed Object Properties"

#End Region

#End Region

#End Region

#Region "Events"

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The database and global context passed here are what GlobalClass, _DB and the loaded child
    ''' objects in the handlers rely on.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'IS!! Vital - Use parameterized constructor
    End Sub

#End Region

#Region "Functions"

#Region "Public Methods"

#Region "Variables and Structures"

    ''' <summary>
    ''' Party picked for AddParty. It is public and Initialize does not clear it, so with
    ''' ValueUseObjectFromPreviousStep set, a party chosen for one list row is reused for the next
    ''' row without a new search.
    ''' </summary>
    Public AddPartyId As Integer

    ''' <summary>
    ''' Declared WithEvents so _DocPrinter_PrintPage renders each page. It is created once, reused
    ''' for later print jobs and disposed in Dispose.
    ''' </summary>
    Private WithEvents _DocPrinter As System.Drawing.Printing.PrintDocument = Nothing
    Private _printBitMap As System.Drawing.Bitmap = Nothing
    ''' <summary>
    ''' Image page source. PrintPDF sets it to Nothing so that only the PDF is rendered.
    ''' </summary>
    Private _printDocument As cDocument = Nothing
    ''' <summary>
    ''' PDF page source. PrintImageClass disposes it and sets it to Nothing so that only the image
    ''' is rendered.
    ''' </summary>
    Private _printPDFDocument As Doc = Nothing
    ''' <summary>
    ''' For PDF printing, a counter that starts at 0 and is raised before each page; for image
    ''' printing, the page sequence of the document being printed.
    ''' </summary>
    Private _printPageNumber As Integer = 0

#End Region

#Region "Functions"

    ''' <summary>
    ''' Runs the step against a single item rather than a list row. The previous-object arguments
    ''' are ByRef and are written back at the end, so the caller can chain them into the next step.
    ''' </summary>
    Public Function PerformTask(ByVal pbaseItem As FENRIZABaseClassItem, ByRef previousUpdateObject As FENRIZABaseClassItem, ByRef previousValueObject As FENRIZABaseClassItem, _
    ByVal valueprompt As Object, ByVal addprompt As Object, _
    ByVal lastInList As Boolean) As Boolean
        ' Clears the previous run's state first. The fields assigned next then hold only what the
        ' caller passed in.
        Initialize()

        _previousUpdateObject = previousUpdateObject
        _previousValueObject = previousValueObject
        _updatePromptValue = valueprompt
        _addPromptValue = addprompt

        ' Dropping the carried answer makes the handlers prompt again for this item instead of
        ' reusing the earlier one.
        If PromptEveryTimeInMultiSelect Then
            _updatePromptValue = Nothing
        End If
        _baseItem = pbaseItem

        ' Each handler returns False to mark the step as failed, for example a cancelled prompt or
        ' no captured signature. RunReport's own result is ignored here and True is reported.
        Select Case Me.eTaskType
            Case enumTaskType.UpdateField
                PerformTask = UpdateField()
            Case enumTaskType.AddFee
                PerformTask = AddFee()
            Case enumTaskType.AddDocket
                PerformTask = AddDocket()
            Case enumTaskType.AddCompliance
                PerformTask = AddCaseCompliance()
            Case enumTaskType.AddParty
                PerformTask = AddParty()
            Case enumTaskType.RunReport
                RunReport()
                PerformTask = True
            Case enumTaskType.AddDocument
                PerformTask = AddDocument()
            Case enumTaskType.GetReportStream
                PerformTask = GetReportStream()
            Case enumTaskType.PerformPPAction
                PerformTask = PerformPaymentPlanAction()
            Case enumTaskType.PrintImageClass
                PerformTask = PrintImageClass()
            Case enumTaskType.CallFunctionOnCaseObject
                PerformTask = CallFunctionOnCaseClass()
            Case enumTaskType.GetSignature
                PerformTask = GetSignature()
            Case enumTaskType.ClearSignature
                PerformTask = ClearSignatures(lastInList)
            Case enumTaskType.AddEvent
                PerformTask = AddEvent()
            Case enumTaskType.AddCaseTask
                PerformTask = AddCaseTask()
            Case enumTaskType.RunReportPrint
                PerformTask = RunReport(True)
            Case enumTaskType.ChangeEventIDonCaseEvent
                PerformTask = ChangeEventID(_updatePromptValue)
            Case enumTaskType.AddCaseAlert
                PerformTask = AddCaseAlert()
            Case enumTaskType.AddCaseProgram
                PerformTask = AddCaseProgram()
            Case enumTaskType.AddSupremeCourtReport
                PerformTask = AddSupremeCourtReport()
            Case enumTaskType.AddActiveProcess
                PerformTask = AddActiveProcess()
            Case enumTaskType.AddUCR
                PerformTask = AddUCR()
            Case Else
                PerformTask = True
        End Select

        ' Copies the chained objects back so the caller can pass them into the next step.
        previousUpdateObject = _previousUpdateObject
        previousValueObject = _previousValueObject

        valueprompt = _updatePromptValue
        addprompt = _addPromptValue
    End Function

    ''' <summary>
    ''' List-row variant. All four carried values are ByRef, so the prompt answers given for one row
    ''' travel back to the caller for the next row.
    ''' </summary>
    Public Function PerformTask(ByVal pListInfoItem As cActionListInfo, ByRef previousUpdateObject As FENRIZABaseClassItem, ByRef previousValueObject As FENRIZABaseClassItem, _
    ByRef valueprompt As Object, ByRef addprompt As Object, _
    ByVal lastInList As Boolean) As Boolean
        Initialize()

        _previousUpdateObject = previousUpdateObject
        _previousValueObject = previousValueObject
        _updatePromptValue = valueprompt
        _addPromptValue = addprompt
        _listInfoItem = pListInfoItem

        If PromptEveryTimeInMultiSelect Then
            _updatePromptValue = Nothing
        End If

        ' Picks the base item from the row. An UpdateTableName containing "." is looked up as a
        ' column name. One starting with "tbl" is matched together with UpdateFieldName, for
        ' example "tblCaseFee" with its field name. Otherwise the row's own BaseItem is used. Each
        ' lookup runs twice: once to test and once to assign.
        If UpdateTableName.Contains(".") AndAlso pListInfoItem.GetListItemByColName(UpdateTableName) IsNot Nothing Then
            _baseItem = pListInfoItem.GetListItemByColName(UpdateTableName)
        ElseIf UpdateTableName.StartsWith("tbl") AndAlso pListInfoItem.GetListItemByTableNameFieldName(UpdateTableName, UpdateFieldName) IsNot Nothing Then
            _baseItem = pListInfoItem.GetListItemByTableNameFieldName(UpdateTableName, UpdateFieldName)
        Else
            _baseItem = pListInfoItem.BaseItem
        End If

        Select Case Me.eTaskType
            Case enumTaskType.UpdateField
                PerformTask = UpdateField()
            Case enumTaskType.AddFee
                PerformTask = AddFee()
            Case enumTaskType.AddDocket
                PerformTask = AddDocket()
            Case enumTaskType.AddCompliance
                PerformTask = AddCaseCompliance()
            Case enumTaskType.AddParty
                PerformTask = AddParty()
            Case enumTaskType.RunReport
                RunReport()
                PerformTask = True
            Case enumTaskType.AddDocument
                PerformTask = AddDocument()
            Case enumTaskType.GetReportStream
                PerformTask = GetReportStream()
            Case enumTaskType.PerformPPAction
                PerformTask = PerformPaymentPlanAction()
                ' Also passes the payment plan on as the previous update object, so a following
                ' step can target it.
                _previousUpdateObject = _baseItem
            Case enumTaskType.PrintImageClass
                PerformTask = PrintImageClass()
            Case enumTaskType.CallFunctionOnCaseObject
                PerformTask = CallFunctionOnCaseClass()
            Case enumTaskType.GetSignature
                PerformTask = GetSignature()
            Case enumTaskType.ClearSignature
                PerformTask = ClearSignatures(lastInList)
            Case enumTaskType.AddCaseTask
                PerformTask = AddCaseTask()
            Case enumTaskType.RunReportPrint
                PerformTask = RunReport(True)
            Case enumTaskType.AddEvent
                PerformTask = AddEvent()
            Case enumTaskType.ChangeEventIDonCaseEvent
                PerformTask = ChangeEventID(_updatePromptValue)
            Case enumTaskType.AddCaseAlert
                PerformTask = AddCaseAlert()
            Case enumTaskType.AddCaseProgram
                PerformTask = AddCaseProgram()
            Case enumTaskType.AddSupremeCourtReport
                PerformTask = AddSupremeCourtReport()
            Case enumTaskType.AddActiveProcess
                PerformTask = AddActiveProcess()
            Case enumTaskType.DeleteCaseDocket
                PerformTask = DeleteCaseDocket()
            Case enumTaskType.AddUCR
                PerformTask = AddUCR()
            Case Else
                ' Task types without a handler still pass the base item on, so chaining continues
                ' through them.
                _previousUpdateObject = _baseItem
                PerformTask = True
        End Select

        previousUpdateObject = _previousUpdateObject
        previousValueObject = _previousValueObject

        valueprompt = _updatePromptValue
        addprompt = _addPromptValue

    End Function

#Region "Add Functions"


#Region "General Add Functions"

    ''' <summary>
    ''' Resolves who must sign. With ValueTableName "tblcaseparty", it takes the first case party
    ''' whose CasePartyType equals ValueFieldName in upper case. With "tblcase", the case property
    ''' named by ValueFieldName supplies the party ID. "loggedinuser" in either setting wins over
    ''' both. If no party resolves, or the party already has a signature, the step succeeds without
    ''' asking. Otherwise the signature is captured, imported and registered for clearing; the step
    ''' fails only when no image comes back.
    ''' </summary>
    Private Function GetSignature() As Boolean
        Dim ID As Integer = 0
        If Me.ValueTableName.ToLower.Trim = "tblcaseparty" Then
            ' A base item that is not a case has no parties to read, so the step is skipped as
            ' successful.
            If Not TypeOf _baseItem Is cCase Then
                Return True
            End If
            Dim basecase As cCase = CType(_baseItem, cCase)
            If basecase.CaseParties IsNot Nothing Then
                For Each item In basecase.CaseParties
                    If item.CasePartyType = Me.ValueFieldName.ToUpper Then
                        ID = item.PartyID
                        Exit For
                    End If
                Next
            End If
        End If
        If Me.ValueTableName.ToLower.Trim = "tblcase" Then
            If Not TypeOf _baseItem Is cCase Then
                Return True
            End If
            Dim basecase As cCase = CType(_baseItem, cCase)
            ' CallByName reads the property by name at run time, and the result is converted to
            ' Integer, so the named property must hold a party ID.
            ID = CallByName(basecase, Me.ValueFieldName, CallType.Get)
        End If
        If Me.ValueTableName.ToLower.Trim = "loggedinuser" OrElse Me.ValueFieldName.ToLower.Trim = "loggedinuser" Then
            ID = GlobalClass.LoggedInParty.PartyID
        End If
        ' Zero means no signer was resolved, so there is nothing to capture.
        If ID = 0 Then
            Return True
        End If

        Dim signparty As New cParty(GlobalClass.Database, GlobalClass)
        signparty.Load(ID)
        ' An existing signature means nothing needs to be captured.
        If signparty.GetSignature IsNot Nothing Then
            Return True
        End If

        Dim img As System.Drawing.Image = GlobalClass.GetSignature(signparty.DisplayName)


        If img Is Nothing Then
            Return False
        End If

        signparty.ImportSignature(img)
        ' Registering the party lets ClearSignatures find it once the whole list has run.
        Me.ParentActionTasks.ParentAction.AddToCommonTasksCollection(signparty)
        Return True
    End Function

    ''' <summary>
    ''' Acts only for the last item of a list run, so signatures captured during earlier items stay
    ''' in place until every item is processed. Each entry of the parent action's common collection
    ''' is converted to cParty and its signature cleared.
    ''' </summary>
    Private Function ClearSignatures(ByVal lastInList As Boolean) As Boolean
        If Not lastInList Then
            Return True
        End If

        Dim p As cParty = Nothing
        For Each item In Me.ParentActionTasks.ParentAction.CommonTasksCollection
            p = item
            p.ClearSignature()
        Next
        Return True
    End Function

    ''' <summary>
    ''' The add code may carry a party ID after a bar. For "X|42", "X" becomes the case party type
    ''' and 42 the party, with no search. Without a usable ID, the user searches for a party unless
    ''' a kept AddPartyId is reused. A cancelled search sets the ID to 0, so nothing is added but
    ''' the step still succeeds. After saving, the new CasePartyID can be written into a case
    ''' property named by UpdateFieldName.
    ''' </summary>
    Private Function AddParty() As Boolean
        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If

        'if the update starts with a case or the first item in the base's parent collection is a case we can assume was added support
        Dim basecase As cCase = GetParentCaseForBaseItem()

        ' The target is the base item when it is a case, otherwise its ancestor case. This handler
        ' has no other target, so the base item must be a case or sit under one.
        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If

        _addCollection = updateObject.CaseParties

        Dim partyId As Integer
        ' Split always yields at least one element, so addCodes(0) is the type code whether or not
        ' a bar is present.
        Dim addCodes() As String = addCode.Split("|"c)
        addCode = addCodes(0)

        ' A second part that is not an integer falls through to the search branch, as if no ID had
        ' been given.
        If addCodes.Length > 1 AndAlso Integer.TryParse(addCodes(1), partyId) Then
            AddPartyId = partyId
        ElseIf AddPartyId = 0 OrElse Me.ValueUseObjectFromPreviousStep = False Then
            Dim selParty As cParty = GlobalClass.ShowSearchParty(addCode)
            If selParty IsNot Nothing Then
                AddPartyId = selParty.PartyID
            Else
                AddPartyId = 0
            End If
        End If

        ' Under AddIfNotThere, ShouldAddItem compares AddPartyId against the existing case
        ' parties, so a party already on the case is not added again, whatever its party type.
        If AddPartyId > 0 AndAlso Me.ShouldAddItem Then
            Dim newItem As cCaseParty = updateObject.CaseParties.CreateNew(addCode)
            newItem.PartyID = AddPartyId
            newItem.Save()

            _previousUpdateObject = newItem

            If String.IsNullOrWhiteSpace(Me.UpdateFieldName) Then
                Return True
            End If
            ' Only public instance properties are considered. A blank or unknown UpdateFieldName
            ' just skips this write, and the step still succeeds.
            Dim prop As PropertyInfo = updateObject.GetType().GetProperty(Me.UpdateFieldName, BindingFlags.Public Or BindingFlags.Instance)
            If prop Is Nothing Then
                Return True
            End If
            prop.SetValue(updateObject, newItem.CasePartyID, Nothing)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds a process action to the case. The code is stored in _resolvedAddCode before
    ''' ShouldAddItem, because AddIfNotThere compares process action codes against it
    ''' case-sensitively. A code with no matching process action type still adds an item, with no
    ''' type set on it.
    ''' </summary>
    Private Function AddActiveProcess() As Boolean
        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If


        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If

        ' A prompted code replaces the configured one. If the prompt returns nothing, _tempAddCode
        ' stays Nothing and the configured code is used.
        If Me.PromptForAddCode Then
            Me.DoPrompt(_tempAddCode)
            If _tempAddCode IsNot Nothing Then
                addCode = _tempAddCode.ToString
            End If
        End If

        _addCollection = updateObject.CaseProcessActions
        _resolvedAddCode = addCode

        If Me.ShouldAddItem Then
            Dim newItem As cCaseProcessAction = updateObject.CaseProcessActions.CreateNew
            _previousUpdateObject = newItem
            ' The lookup happens after the item is created, so an unknown code leaves
            ' ProcessActionTypeID unset instead of preventing the add.
            Dim item As cProcessActionType = GlobalClass.ProcessActionTypes.GetByProcessActionTypeCode(addCode)
            If item IsNot Nothing Then
                newItem.ProcessActionTypeID = item.ProcessActionTypeID
            End If
            ' Saves the whole collection, which persists the new item together with any other
            ' pending changes in it.
            updateObject.CaseProcessActions.Save()
        End If
        updateObject = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Adds a UCR record to the case and copies the case's judge and division onto it.
    ''' ShouldAddItem has no UCR comparison, so AlwaysAdd and AddIfNotThere both add, and only None
    ''' prevents it.
    ''' </summary>
    Private Function AddUCR() As Boolean

        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If

        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If


        If Me.PromptForAddCode Then
            Me.DoPrompt(_tempAddCode)
            If _tempAddCode IsNot Nothing Then
                addCode = _tempAddCode.ToString
            End If
        End If


        _addCollection = updateObject.CaseUCRs
        If Me.ShouldAddItem Then
            Dim newItem As cCaseUCR = updateObject.CaseUCRs.CreateNew
            newItem.JudgeID = updateObject.JudgeID
            newItem.DivisionID = updateObject.DivisionID
            ' Date.Now is the local machine clock, whereas AddDocket takes its time from the
            ' database.
            newItem.EventDate = Date.Now
            _previousUpdateObject = newItem
            updateObject.CaseUCRs.Save()
        End If
        updateObject = Nothing
        Return True

    End Function

#End Region

#Region "Specific Add Functions"

    ''' <summary>
    ''' Event IDs come from the carried prompt answer or from a new prompt and must arrive as a
    ''' List(Of Integer). Each ID becomes a new case event. AddCode is overwritten with the ID text
    ''' first, so the AddEvent rule in ShouldAddItem can convert it with CInt. This leaves AddCode
    ''' holding the last ID on this instance. Any other answer, including a cancelled prompt, fails
    ''' the step.
    ''' </summary>
    Private Function AddEvent() As Boolean
        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If

        Dim eventCodes As List(Of Integer) = Nothing
        If _updatePromptValue Is Nothing Then
            Dim returnObject As Object = Nothing
            Me.DoPrompt(returnObject)
            ' TryCast gives Nothing for any other type. That includes the single Integer DoPrompt
            ' produces for frmNextEvent2 when PromptFieldType is "Int32", so that configuration
            ' fails here.
            eventCodes = TryCast(returnObject, List(Of Integer))
        Else
            eventCodes = TryCast(_updatePromptValue, List(Of Integer))
        End If


        If eventCodes IsNot Nothing Then
            ' Storing the list lets the next list row reuse the same events without prompting.
            _updatePromptValue = eventCodes
            For Each eventCode In eventCodes
                Me.AddCode = eventCode.ToString

                _addCollection = updateObject.CaseEvents
                If Me.ShouldAddItem Then
                    ' Each new event is saved on its own; the case's event collection as a whole
                    ' is not saved here.
                    With updateObject.CaseEvents.CreateNew
                        .EventID = eventCode
                        .Save()
                    End With
                End If
            Next
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Adds a case fee whose fee code must match an entry in GlobalClass.Fees. The case is passed
    ''' to AddCaseFee as the only related item. Afterwards, list columns named SetTotalFee or
    ''' SetEffectiveDate override the amount and date that AddCaseFee filled in.
    ''' </summary>
    Private Function AddFee() As Boolean

        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If


        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If


        If Me.PromptForAddCode Then
            Me.DoPrompt(_tempAddCode)
            If _tempAddCode IsNot Nothing Then
                addCode = _tempAddCode.ToString
            End If
        End If

        _addCollection = updateObject.CaseFees

        ' List holding the case as the single related item for AddCaseFee.
        Dim col As New List(Of FENRIZABaseClassItem)
        col.Add(updateObject)

        ' Written before ShouldAddItem so the AddIfNotThere fee comparison, which ignores case,
        ' uses the resolved code.
        _resolvedAddCode = addCode
        If Me.ShouldAddItem Then
            Dim fee As cFee = GlobalClass.Fees.GetByFeeCode(addCode)
            _previousUpdateObject = updateObject.CaseFees.AddCaseFee(fee.FeeID, col)
            'now that fee is created... Try to set values that may have been specified in the listColumnInfo
            If _listInfoItem IsNot Nothing Then
                ' Only exact field names match here; SetFieldValue is converted with CDecFromObj
                ' for the amount and CDateFromObj for the date.
                For Each item In _listInfoItem.ListColumnInfo
                    'fix the amount and date if specified in list column info.. sort of have to do here because of fact the above function inserts default
                    If item.GetFieldName = "SetTotalFee" Then
                        CType(Me._previousUpdateObject, cCaseFee).TotalFee = CDecFromObj(item.SetFieldValue)
                    ElseIf item.GetFieldName = "SetEffectiveDate" Then
                        CType(Me._previousUpdateObject, cCaseFee).EffectiveDate = CDateFromObj(item.SetFieldValue)
                    End If
                Next
            End If
            ' Saving the collection persists the new fee together with the overrides applied
            ' above.
            updateObject.CaseFees.Save()
        End If
        col.Clear()
        col = Nothing
        updateObject = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Adds a docket entry for the docket code, stamped with the database's current time. The code
    ''' must exist in GlobalClass.DocketCodes, because its DocketCodeID is read straight off the
    ''' lookup result.
    ''' </summary>
    Private Function AddDocket() As Boolean
        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If

        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If

        If Me.PromptForAddCode Then
            Me.DoPrompt(_tempAddCode)
            If _tempAddCode IsNot Nothing Then
                addCode = _tempAddCode.ToString
            End If
        End If

        _addCollection = updateObject.CaseDockets
        _resolvedAddCode = addCode
        If Me.ShouldAddItem Then
            _previousUpdateObject = updateObject.CaseDockets.AddDocketCodeWithParse(GlobalClass.DocketCodes.GetByDocketCode(addCode).DocketCodeID, _DB.GetCurrentDateTime)

            updateObject.CaseDockets.Save()

        End If
        updateObject = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Acts only when the base item is itself a case docket; any other item leaves the data
    ''' untouched and still reports success.
    ''' </summary>
    Private Function DeleteCaseDocket() As Boolean

        If TypeOf Me._baseItem Is cCaseDocket Then
            Me._baseItem.Delete(True)
        End If
        Return True

    End Function

    ''' <summary>
    ''' Loads the task type by code with a SQL query. Quotes are doubled, so a code such as O'X
    ''' becomes 'O''X' inside the literal, and a Nothing code becomes an empty string. A new case
    ''' task is created only when a task type is found, with its due date computed from the case.
    ''' </summary>
    Private Function AddCaseTask() As Boolean

        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If


        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If


        If Me.PromptForAddCode Then
            Me.DoPrompt(_tempAddCode)
            If _tempAddCode IsNot Nothing Then
                addCode = _tempAddCode.ToString
            End If
        End If

        _addCollection = updateObject.CaseTasks
        _resolvedAddCode = addCode
        If Me.ShouldAddItem Then
            Dim tt As New cTaskType(Me._DB, Me.GlobalClass)
            tt.Load(String.Format("SELECT TOP 1 {0} from tblTaskType WHERE TaskTypeCode = '{1}'", tt.GetCSVListofDBFields, If(addCode, String.Empty).Replace("'", "''")))

            ' TaskTypeID stays at 0 when no row matches, so an unknown code adds nothing while the
            ' step still succeeds.
            If Not tt Is Nothing And tt.TaskTypeID > 0 Then
                Dim newTask As cCaseTask = updateObject.CaseTasks.CreateNew
                With newTask
                    .TaskTypeID = tt.TaskTypeID
                    .TaskType = tt.TaskTypeCode
                    .TaskDescription = tt.TaskTypeDescription

                    .DueDate = tt.GetDueDate(updateObject, updateObject)
                    .Complete = False
                    .Waived = False
                    ' Source table name and ID point the task back at the case it was created for.
                    .SourceTableName = updateObject.GetTableName
                    .SourceTableID = updateObject.CaseID

                    .Save()
                End With
                ' The new task is passed on so a following UpdateField step can set more of its
                ' fields.
                _previousUpdateObject = newTask
                updateObject.CaseTasks.Save()

            End If

        End If
        updateObject = Nothing
        Return True

    End Function

    ''' <summary>
    ''' Adds a compliance for the code. When the previous step read a charge or a fee, the new
    ''' compliance is linked to it by ID, chosen from the table name of that object.
    ''' </summary>
    Private Function AddCaseCompliance() As Boolean

        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If


        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If

        If Me.PromptForAddCode Then
            Me.DoPrompt(_tempAddCode)
            If _tempAddCode IsNot Nothing Then
                addCode = _tempAddCode.ToString
            End If
        End If

        _addCollection = updateObject.CaseCompliances
        _resolvedAddCode = addCode
        If Me.ShouldAddItem Then
            _previousUpdateObject = updateObject.CaseCompliances.AddCompliance(addCode)
            ' Only the tblCaseCharge and tblCaseFee tables link; any other previous value object
            ' is ignored.
            If _previousValueObject IsNot Nothing Then
                'need to set charge id or fee id if available
                Select Case _previousValueObject.GetTableName
                    Case "tblCaseCharge"
                        CType(_previousUpdateObject, cCaseCompliance).CaseChargeID = _previousValueObject.ID
                    Case "tblCaseFee"
                        CType(_previousUpdateObject, cCaseCompliance).CaseFeeID = _previousValueObject.ID
                End Select
            End If

            ' _addCollection here is the case's compliance collection, so this saves the new
            ' compliance and its link.
            _addCollection.Save()
        End If
        Return True

    End Function

    ''' <summary>
    ''' Stores ImageStream as a PDF document on the target, which is the previous step's object or
    ''' the base item. The target must expose documents through IImageClass. A missing stream or a
    ''' target of the wrong type shows a message and fails the step.
    ''' </summary>
    Private Function AddDocument() As Boolean
        If Me.ImageStream Is Nothing Then
            GlobalClass.ShowMessageBox("Document to be added was not passed", "Could Not Complete Step " & Me.Sequence, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If _UpdateUseObjectFromPreviousStep Then
            _updateObject = _previousUpdateObject
        Else
            _updateObject = _baseItem
        End If

        Dim updateImageClass As IImageClass = TryCast(_updateObject, IImageClass)

        If updateImageClass Is Nothing Then
            GlobalClass.ShowMessageBox("Could not cast update item as image class", "Could Not Complete Step " & Me.Sequence, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        _addCollection = updateImageClass.Documents			'add the document collection of object
        Dim doc As cDocument = Nothing
        If Me.ShouldAddItem Then 		'If it should add the doc add it
            If Not ImageStream Is Nothing Then
                ' The document row is saved before its image, and the stream is rewound because an
                ' earlier step may have left it at its end.
                doc = CType(_addCollection.CreateNewSingleItem(True), cDocument)
                doc.SourceTableName = updateImageClass.ClassGetTableName
                doc.SourceTableID = updateImageClass.ClassID
                doc.DocumentExtension = "pdf"
                doc.Save()
                ImageStream.Position = 0
                doc.SaveImage(ImageStream, False, 0, True, "*pdf", True, True)

            End If
        End If
        ' When ShouldAddItem declines, this sets the previous update object to Nothing, so a
        ' following step that relies on it finds no object.
        _previousUpdateObject = doc
        Return True
    End Function

    ''' <summary>
    ''' Runs only for a case or a case event; any other base item succeeds without running anything.
    ''' For a case event, the report runs against its parent case, with the event definition loaded
    ''' from EventID and the case event passed as the single parameter. With bPrint, the resulting
    ''' PDF is sent to the report printer; either way the stream is closed before returning.
    ''' </summary>
    Private Function RunReport(Optional ByVal bPrint As Boolean = False) As Boolean

        If Not TypeOf _baseItem Is cCase AndAlso Not TypeOf _baseItem Is cCaseEvent Then
            Return True
        End If

        Dim updateObject As cCase = Nothing
        Dim updateObjectEvent As cEvent = Nothing
        Dim updateObjectQuery As cQuery = Nothing
        Dim updateObjectParameters As New List(Of FENRIZABaseClassItem)

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        End If
        If TypeOf _baseItem Is cCaseEvent Then
            updateObject = CType(_baseItem, cCaseEvent).ParentCase
            updateObjectEvent = New cEvent(Me._DB, Me._GlobalClass)
            updateObjectEvent.Load(CType(_baseItem, cCaseEvent).EventID)
            updateObjectParameters = New List(Of FENRIZABaseClassItem)
            updateObjectParameters.Add(_baseItem)
        End If

        ' The query comes from RunQueryID.
        updateObjectQuery = GlobalClass.Queries.GetByQueryID(Me.RunQueryID)
        Dim ms As System.IO.Stream = GlobalClass.PDFStreamFromReportAndAutoDocket(updateObject, updateObjectEvent, updateObjectQuery, updateObjectParameters.ToArray)

        If bPrint = True Then
            ' The print job is named "PDF_" followed by the query description.
            PrintPDF(ms, String.Format("PDF_{0}", updateObjectQuery.Description))
        End If

        ' Closing is safe at this point because PrintPDF has already read the stream into its PDF
        ' document and printed it synchronously.
        ms.Close()
        ms.Dispose()
        ms = Nothing
        updateObject = Nothing

        updateObjectEvent = Nothing
        updateObjectQuery = Nothing

        Return True
    End Function

    ''' <summary>
    ''' The printer name is taken from the "Report" printer setting when the PrintDocument is first
    ''' created, retried while it is still empty, and printing is abandoned with a message if it
    ''' remains unset. The PDF is then loaded into a fresh ABCpdf document and printed in full. The
    ''' page event renders each page through PrintPDFDocument.
    ''' </summary>
    Private Sub PrintPDF(ByVal pdfStream As System.IO.Stream, ByVal documentName As String)
        If Me._DocPrinter Is Nothing Then
            Me._DocPrinter = New System.Drawing.Printing.PrintDocument
            Dim reportPrinter As String = GlobalClass.GetPrinterName("Report")
            If Not String.IsNullOrEmpty(reportPrinter) Then Me._DocPrinter.PrinterSettings.PrinterName = reportPrinter
        End If

        If Me._DocPrinter.PrinterSettings.PrinterName.Length = 0 Then
            Me._DocPrinter.PrinterSettings.PrinterName = GlobalClass.GetPrinterName("Report")
        End If

        If Me._DocPrinter.PrinterSettings.PrinterName = "" Then
            GlobalClass.ShowMessageBox("The report printer has not been set.  Please set the report printer.", _
                        "Cannot Perform Action", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
            Return
        End If

        ' Clearing the image source means the PrintPage handler renders only the PDF. The page
        ' counter starts at 0 because PrintPDFDocument raises it before each page.
        Me._printDocument = Nothing
        Me._printPageNumber = 0

        Me._printBitMap = Nothing
        Const lice As String = "YOUR-ABCPDF-LICENSE-KEY"

        ' A document left over from an earlier print is disposed before it is replaced.
        If Me._printPDFDocument IsNot Nothing Then
            Me._printPDFDocument.Dispose()
        End If
        Me._printPDFDocument = New WebSupergoo.ABCpdf11.Doc()
        ' The licence is applied to this document before the PDF is read.
        Me._printPDFDocument.SetInfo(0, "License", lice)
        Me._printPDFDocument.Read(pdfStream)

        ' Uses the first resolution the printer reports.
        Me._DocPrinter.DefaultPageSettings.PrinterResolution = Me._DocPrinter.PrinterSettings.PrinterResolutions(0)

        Me._DocPrinter.DocumentName = documentName
        Me._DocPrinter.DefaultPageSettings.Margins.Left = 0
        Me._DocPrinter.DefaultPageSettings.Margins.Right = 0
        Me._DocPrinter.DefaultPageSettings.Margins.Top = 0
        Me._DocPrinter.DefaultPageSettings.Margins.Bottom = 0
        ' With all margins at zero, this puts the drawing origin at the corner of the page bounds.
        Me._DocPrinter.OriginAtMargins = True

        ' Set our print range
        Me._DocPrinter.PrinterSettings.FromPage = 1
        ' The range covers the whole PDF, for example pages 1 to 3 for a three-page report.
        Me._DocPrinter.PrinterSettings.ToPage = Me._printPDFDocument.PageCount

        ' Allow our user to choose a page range
        Me._DocPrinter.PrinterSettings.MinimumPage = 1
        Me._DocPrinter.PrinterSettings.MaximumPage = Me._printPDFDocument.PageCount

        Me._DocPrinter.PrinterSettings.Copies = 1

        Me._DocPrinter.Print()
    End Sub

    ''' <summary>
    ''' Upright pass before flattening: each landscape page gets its drawing transform rotated 90
    ''' degrees about its bottom-left corner and shifted by its width. Its drawing rectangle is
    ''' swapped, so a 792 by 612 page gets a 612 by 792 rectangle, and the page is marked with
    ''' /Rotate 90. Form fields are then stamped and the document flattened.
    ''' </summary>
    Private Sub FlattenFormFieldsOnPDF(ByVal pdf As WebSupergoo.ABCpdf11.Doc)
        Dim i, theCount As Integer

        theCount = pdf.PageCount

        'For each page
        For i = 1 To theCount
            'Make it active
            pdf.PageNumber = i
            'check to see if landscape
            If pdf.MediaBox.Width > pdf.MediaBox.Height Then
                'rotate the page
                Dim w As Double = pdf.MediaBox.Width
                Dim h As Double = pdf.MediaBox.Height
                Dim l As Double = pdf.MediaBox.Left
                Dim b As Double = pdf.MediaBox.Bottom
                pdf.Transform.Rotate(90, l, b)
                pdf.Transform.Translate(w, 0)
                pdf.Rect.Width = h
                pdf.Rect.Height = w
                pdf.SetInfo(pdf.Page, "/Rotate", "90")

            End If
        Next
        'Stamp the form
        pdf.Form.Stamp()
        'Flatten all fields
        pdf.Flatten()
    End Sub

    ''' <summary>
    ''' The payment plan is reloaded first, so action checks see the stored state. AddCode names the
    ''' action. When it is not a known action, only "SendToCollections" (in any case) does anything:
    ''' it sends a plan that has no collections date yet. A known action runs only if the plan
    ''' allows it, as an undo when AddCode contains "UNDO" in any case.
    ''' </summary>
    Private Function PerformPaymentPlanAction() As Boolean
        If Not TypeOf Me._baseItem Is cPaymentPlan Then
            Return True
        End If

        Dim pp As cPaymentPlan = CType(Me._baseItem, cPaymentPlan)
        pp.Load(pp.ID)

        Dim action As cPaymentPlanAction = GlobalClass.PaymentPlanActions.GetByAction(Me.AddCode)

        Dim haserror As Boolean = False
        If action Is Nothing Then
            If String.Compare(Me.AddCode, "SendToCollections", True) = 0 Then
                If pp.SentToCollectionsDate = Date.MinValue Then
                    ' UpdateValue may give the collections date; a value that converts to
                    ' Date.MinValue falls back to the database's current time.
                    Dim d As Date = CDateFromObj(Me.GetUpdateValue(haserror))
                    If d = Date.MinValue Then
                        d = GlobalClass.Database.GetCurrentDateTime()
                    End If
                    pp.SendToCollections(d, False)
                End If
            End If
            Return True
        End If
        If pp.CanPerformAction(action) Then

            Dim toInstall As Integer = 0
            If Me.UpdateValue.Trim.Length > 0 Then
                toInstall = CIntFromObj(Me.GetUpdateValue(haserror))
            End If

            ' The action is performed at the database's current time.
            pp.PerformAction(action, Me.AddCode.ToUpper.Contains("UNDO"), GlobalClass.Database.GetCurrentDateTime, 0)
        End If
        Return True

    End Function

    ''' <summary>
    ''' Prints the first page of every document in the item's first document collection, one print
    ''' job per document, rendering the image through PrintDocument. It succeeds without printing
    ''' when the base item has no documents interface, and fails only when no report printer is set.
    ''' </summary>
    Private Function PrintImageClass() As Boolean
        Dim updateObject As IImageClass = TryCast(Me._baseItem, IImageClass)
        If updateObject Is Nothing Then
            Return True
        End If

        If Me._DocPrinter Is Nothing Then
            Me._DocPrinter = New System.Drawing.Printing.PrintDocument
            Dim reportPrinter As String = GlobalClass.GetPrinterName("Report")
            If Not String.IsNullOrEmpty(reportPrinter) Then Me._DocPrinter.PrinterSettings.PrinterName = reportPrinter
        End If

        If Me._DocPrinter.PrinterSettings.PrinterName.Length = 0 Then
            Me._DocPrinter.PrinterSettings.PrinterName = GlobalClass.GetPrinterName("Report")
        End If

        If Me._DocPrinter.PrinterSettings.PrinterName = "" Then
            GlobalClass.ShowMessageBox("The report printer has not been set.  Please set the report printer.", _
                        "Cannot Perform Action", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Exclamation)
            Return False
        End If

        Me._DocPrinter.DefaultPageSettings.PrinterResolution = Me._DocPrinter.PrinterSettings.PrinterResolutions(0)
        Me._DocPrinter.DocumentName = String.Format("Image_{0}", updateObject.ToString)
        Me._DocPrinter.DefaultPageSettings.Margins.Left = 0
        Me._DocPrinter.DefaultPageSettings.Margins.Right = 0
        Me._DocPrinter.DefaultPageSettings.Margins.Top = 0
        Me._DocPrinter.DefaultPageSettings.Margins.Bottom = 0
        Me._DocPrinter.PrinterSettings.Copies = 1


        ' Sorting by document and then page sequence makes the documents print in order.
        updateObject.Documents(0).Sort("DocumentSequence, PageSequence")


        Dim tmpImagingDocument As cDocument = Nothing
        If Me._printPDFDocument IsNot Nothing Then
            Me._printPDFDocument.Dispose()
        End If
        ' Clearing the PDF source means the PrintPage handler renders only the image.
        Me._printPDFDocument = Nothing

        For i As Integer = 0 To updateObject.Documents(0).Count - 1

            tmpImagingDocument = updateObject.Documents(0).Items(i)
            'need the main docs for opening data
            If tmpImagingDocument.DocumentSequence = 1 Then

                ' Each job prints the page whose PageSequence belongs to this document;
                ' PrintDocument always ends the job after one page.
                Me._printDocument = tmpImagingDocument
                Me._printPageNumber = tmpImagingDocument.PageSequence
                Me._DocPrinter.Print()
            End If
        Next
        tmpImagingDocument = Nothing
        Return True
    End Function


    ''' <summary>
    ''' Adds a case alert whose type is looked up in the "CaseAlertTypes" lookups. An unknown code
    ''' adds nothing but still succeeds. ShouldAddItem has no alert comparison, so only None
    ''' prevents the add.
    ''' </summary>
    Private Function AddCaseAlert() As Boolean

        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If


        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If


        _addCollection = updateObject.CaseAlerts
        If Me.ShouldAddItem Then
            Dim alertType As cLookup = GlobalClass.Lookups.GetByCode(addCode, "CaseAlertTypes")
            If alertType IsNot Nothing Then
                Dim newAlert As cCaseAlert = updateObject.CaseAlerts.CreateNew
                With newAlert
                    .CaseAlertType = alertType.Code
                    ' Activation uses the current time from GlobalClass.
                    .ActivationDate = GlobalClass.GetCurrentDateTime

                    .Save()
                End With
                _previousUpdateObject = newAlert
                updateObject.CaseAlerts.Save()

            End If
        End If
        updateObject = Nothing


        Return True

    End Function

    ''' <summary>
    ''' Adds a case program whose type is looked up in the "ProgramType" lookups. An unknown code
    ''' adds nothing but still succeeds, and only None in AddType prevents the add.
    ''' </summary>
    Private Function AddCaseProgram() As Boolean

        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If


        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If

        _addCollection = updateObject.CasePrograms
        If Me.ShouldAddItem Then
            Dim caseProgramType As cLookup = GlobalClass.Lookups.GetByCode(addCode, "ProgramType")
            If caseProgramType IsNot Nothing Then
                Dim newProgram As cCaseProgram = updateObject.CasePrograms.CreateNew
                With newProgram
                    .ProgramType = caseProgramType.Code
                    .Save()
                End With
                _previousUpdateObject = newProgram
                updateObject.CasePrograms.Save()

            End If
        End If
        updateObject = Nothing

        Return True

    End Function

    ''' <summary>
    ''' Adds a court report whose form is looked up in the "SupremeCourtReport" lookups. The report
    ''' records the base item's table and ID as its source and the owning action's ID. Its Sequence
    ''' continues after the highest sequence already stored for the case.
    ''' </summary>
    Private Function AddSupremeCourtReport() As Boolean

        Dim failed As Boolean = False
        Dim addCode As String = Me.GetAddCode(failed)
        If failed Then
            Return False
        End If


        Dim basecase As cCase = GetParentCaseForBaseItem()

        Dim updateObject As cCase = Nothing

        If TypeOf _baseItem Is cCase Then
            updateObject = CType(_baseItem, cCase)
        ElseIf _updateObject Is Nothing AndAlso basecase IsNot Nothing Then
            updateObject = basecase
        End If

        _addCollection = updateObject.SupremeCourtReports
        If Me.ShouldAddItem Then
            Dim supremeCourtForm As cLookup = GlobalClass.Lookups.GetByCode(addCode, "SupremeCourtReport")


            If supremeCourtForm IsNot Nothing Then
                Dim newReport As cSupremeCourtReport = updateObject.SupremeCourtReports.CreateNew
                With newReport
                    .SCRForm = supremeCourtForm.Code
                    .SourceTableName = _baseItem.GetTableName
                    .SourceTableID = _baseItem.ID
                    .ActionID = Me.ActionID
                    ' The next sequence is one above the case's current maximum: with stored
                    ' sequences 1, 2 and 3 the new report gets 4.
                    .Sequence = CIntFromObj(_DB.ExecuteScalar("SELECT MAX(Sequence) FROM tblSupremeCourtReport WITH (NOLOCK) WHERE CaseID=" & updateObject.CaseID.ToString)) + 1

                    .Save()
                End With
                _previousUpdateObject = newReport
                updateObject.SupremeCourtReports.Save()

            End If
        End If
        updateObject = Nothing

        Return True

    End Function

#End Region

#End Region

#End Region

#Region "Support Functions"

    ''' <summary>
    ''' Each page is rendered from whichever source the print call set up; the source that draws
    ''' also decides HasMorePages.
    ''' </summary>
    Private Sub _DocPrinter_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _DocPrinter.PrintPage
        If Me._printDocument IsNot Nothing Then
            Me.PrintDocument(sender, e)
        End If

        If Me._printPDFDocument IsNot Nothing Then
            Me.PrintPDFDocument(sender, e)
        End If


    End Sub

    ''' <summary>
    ''' Draws one document page scaled into the page bounds minus the hard margin on each side. For
    ''' bounds of 850 by 1100 with hard margins of 25, the image is drawn at 800 by 1050 from the
    ''' origin. Any failure is rethrown with the document and page number added to the message.
    ''' </summary>
    Private Sub PrintDocument(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            Dim MyMarginX As Integer, MyMarginY As Integer

            'estabolish the margins
            MyMarginX = CInt(Me._DocPrinter.DefaultPageSettings.HardMarginX)
            MyMarginY = CInt(Me._DocPrinter.DefaultPageSettings.HardMarginY)

            Dim MyImageWidth As Integer = e.PageBounds.Width - (MyMarginX * 2)
            Dim MyImageHeight As Integer = e.PageBounds.Height - (MyMarginY * 2)

            ' The bitmap is requested at full page size and only scaled down when drawn; it is
            ' disposed straight after drawing.
            Me._printBitMap = Me._printDocument.GetBitMap(Me._printPageNumber, e.PageBounds.Width, e.PageBounds.Height, False)
            e.Graphics.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

            e.Graphics.DrawImage(Me._printBitMap, 0, 0, MyImageWidth, MyImageHeight)
            Me._printBitMap.Dispose()
            Me._printBitMap = Nothing
            'one page per document image
            e.HasMorePages = False

        Catch ex As Exception
            Dim excpWithDocInfo As New ApplicationException("Error During Printing Document " & Me._printDocument.ToString & " Page# " & Me._printPageNumber.ToString & ": " & ex.Message, ex)
            Throw excpWithDocInfo
        End Try
    End Sub

    ''' <summary>
    ''' The counter is raised before each page, so the first page printed is 1. Each page is
    ''' rendered at the configured DPI and drawn at its native size, 10 units down. For a three-page
    ''' PDF, pages 1, 2 and 3 print, and HasMorePages turns False after page 3.
    ''' </summary>
    Private Sub PrintPDFDocument(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Try
            Me._printPageNumber += 1
            Me._printPDFDocument.PageNumber = Me._printPageNumber
            Me._printPDFDocument.Rendering.DotsPerInch = GlobalClass.Settings.PDFRenderingDPI
            Me._printBitMap = Me._printPDFDocument.Rendering.GetBitmap
            e.Graphics.DrawImage(Me._printBitMap, 0, 10)
            Me._printBitMap.Dispose()

            ' Continue to print pages while there are pages left to be printed.
            e.HasMorePages = Not (Me._printPageNumber = Me._printPDFDocument.PageCount)
        Catch ex As Exception
            Dim excpWithDocInfo As New ApplicationException("Error During Printing PDF Document " & Me._DocPrinter.DocumentName & " Page# " & Me._printPageNumber.ToString & ": " & ex.Message, ex)
            Throw excpWithDocInfo
        End Try
    End Sub

    ''' <summary>
    ''' Decides per eAddType whether to add; None never adds. _addCollection must be set before
    ''' the call. AddIfNotThere matches existing items against the resolved add code, or AddPartyId for
    ''' parties. Fee, docket, compliance and task codes ignore case, process action codes do
    ''' not, and events compare as integers, so AddCode must then be numeric. Task types not
    ''' listed below (alerts, programs, UCRs, court reports, documents) never find a match and
    ''' are always added.
    ''' </summary>
    Private Function ShouldAddItem() As Boolean


        ' Under AddIfNotThere, the first match returns False. Finishing the loop without a match
        ' leaves the Select and reaches the final Return True.
        Select Case Me.eAddType
            Case enumAddType.AlwaysAdd
                Return True
                'break not needed here.. we return
            Case enumAddType.AddIfNotThere
                For Each item In _addCollection.InnerList()
                    Select Case Me.eTaskType
                        Case enumTaskType.AddFee
                            Dim checkitem As cCaseFee = CType(item, cCaseFee)
                            If String.Compare(checkitem.Fee.FeeCode, _resolvedAddCode, True) = 0 Then
                                Return False
                            End If
                        Case enumTaskType.AddParty
                            Dim checkitem As cCaseParty = CType(item, cCaseParty)
                            ' AddPartyId must already be set by AddParty when this comparison
                            ' runs.
                            If checkitem.PartyID = Me.AddPartyId Then
                                Return False
                            End If
                        Case enumTaskType.AddDocket
                            Dim checkitem As cCaseDocket = CType(item, cCaseDocket)
                            If String.Compare(checkitem.DocketCode, _resolvedAddCode, True) = 0 Then
                                Return False
                            End If
                        Case enumTaskType.AddCompliance
                            Dim checkitem As cCaseCompliance = CType(item, cCaseCompliance)
                            If String.Compare(checkitem.ComplianceType, _resolvedAddCode, True) = 0 Then
                                Return False
                            End If
                        Case enumTaskType.AddCaseTask
                            Dim checkitem As cCaseTask = CType(item, cCaseTask)
                            If String.Compare(checkitem.TaskType, _resolvedAddCode, True) = 0 Then
                                Return False
                            End If
                        Case enumTaskType.AddEvent
                            Dim checkitem As cCaseEvent = CType(item, cCaseEvent)
                            If checkitem.EventID = CInt(Me.AddCode) Then
                                Return False
                            End If
                        Case enumTaskType.AddActiveProcess
                            Dim item2 As cCaseProcessAction = CType(item, cCaseProcessAction)
                            ' String.Equals without options compares case-sensitively, and items
                            ' with no process action type never match.
                            If item2.ProcessActionType IsNot Nothing AndAlso String.Equals(item2.ProcessActionType.ProcessActionTypeCode, _resolvedAddCode) Then
                                Return False
                            End If
                    End Select
                Next
                'the break is nessary here, we want to fall out, faster then return false
            Case enumAddType.None
                Return False
        End Select
        ' An AddType outside the three known values also adds.
        Return True
    End Function

    ''' <summary>
    ''' Produces a PDF for the next step. The target is the previous step's object or the base item,
    ''' and the report is found by the key in AddCode. The report runs with the target as its only
    ''' item and an empty string alongside it. The case argument is filled only when the target is a
    ''' case.
    ''' </summary>
    Public Function GetReportStream() As Boolean
        If _UpdateUseObjectFromPreviousStep Then
            _updateObject = Me._previousUpdateObject
        Else
            _updateObject = Me._baseItem
        End If

        Dim query As cQuery = Me.GlobalClass.Queries.GetQueryByKey(Me.AddCode)

        Dim bi As New List(Of FENRIZABaseClassItem)
        Dim ss As New List(Of String)

        bi.Add(_updateObject)
        ss.Add("")
        Dim caseItem As cCase = Nothing
        If TypeOf _updateObject Is cCase Then
            caseItem = CType(_updateObject, cCase)
        End If

        Me.ImageStream = GlobalClass.PDFStreamFromReport(caseItem, query, bi, ss)
        'the action task list inherant will take a stream and add it to the next step assuming its set up.
        _previousUpdateObject = _updateObject
        Return True
    End Function

    ''' <summary>
    ''' Finds the case as the base item itself or its direct parent only. It then invokes the case
    ''' method named by UpdateFieldName through CallByName and converts that method's return value
    ''' into the step result. A base item with no such case throws.
    ''' </summary>
    Private Function CallFunctionOnCaseClass() As Boolean
        Dim updateObject As cCase = Nothing
        If TypeOf Me._baseItem Is cCase Then
            updateObject = CType(Me._baseItem, cCase)
        End If

        If updateObject Is Nothing Then
            If _baseItem.ParentCollection IsNot Nothing AndAlso _baseItem.ParentCollection.ParentItem IsNot Nothing AndAlso TypeOf (_baseItem.ParentCollection.ParentItem) Is cCase Then
                updateObject = CType(_baseItem.ParentCollection.ParentItem, cCase)
            End If
        End If

        If updateObject Is Nothing Then
            Throw New Exception("ActionTask Not Setup Properly")
        End If

        Return CallByName(updateObject, Me.UpdateFieldName, CallType.Method)

    End Function

    ''' <summary>
    ''' Prompts only when no answer was carried in. valuePrompt is passed ByRef from
    ''' _updatePromptValue, so one answer serves every row of a multi-select run. For a case, the
    ''' case events matching UpdateConditionalCompare are moved to the chosen event, taking its ID
    ''' and start date-time, but only if that event loads with an ID above 0. The result is whether
    ''' an answer was obtained.
    ''' </summary>
    Private Function ChangeEventID(ByRef valuePrompt As Object) As Boolean
        Dim doProcess As Boolean
        If valuePrompt Is Nothing Then
            doProcess = Me.DoPrompt(valuePrompt)
        Else
            doProcess = True
        End If
        If doProcess Then
            If TypeOf Me._baseItem Is cCase Then

                Dim updateObject As cCase = TryCast(_baseItem, cCase)
                Dim caseevents As New List(Of cCaseEvent)
                For Each casevent In updateObject.CaseEvents

                    If cAutoDocketField.Compare(UpdateConditionalCompare, casevent, updateObject, GlobalClass, updateObject, Parser) Then
                        caseevents.Add(casevent)
                    End If

                Next

                Dim newEventId As Integer = CIntFromObj(valuePrompt)
                Dim newEvent As New cEvent(GlobalClass.Database, GlobalClass)
                newEvent.Load(newEventId)

                If newEvent.ID > 0 Then
                    For Each caseevent In caseevents
                        caseevent.EventID = newEvent.ID
                        caseevent.CaseStartDateTime = newEvent.StartDateTime
                    Next
                End If
            End If
        End If

        Return doProcess
    End Function


#Region "Get Item To Update"

    ''' <summary>
    ''' Returns the base item when it is a case, else the case owning its parent collection, else
    ''' the case one collection level higher. Otherwise it returns Nothing, which is also the result
    ''' when there is no base item.
    ''' </summary>
    Private Function GetParentCaseForBaseItem() As cCase
        Dim newcase As cCase = Nothing
        If TypeOf Me._baseItem Is cCase Then
            newcase = CType(Me._baseItem, cCase)
        End If

        If newcase Is Nothing Then
            ' The empty branch covers the cases with nothing to walk up through.
            If _baseItem Is Nothing OrElse _baseItem.ParentCollection Is Nothing OrElse _baseItem.ParentCollection.ParentItem Is Nothing Then
            ElseIf TypeOf (_baseItem.ParentCollection.ParentItem) Is cCase Then
                newcase = CType(_baseItem.ParentCollection.ParentItem, cCase)
            ElseIf _baseItem.ParentCollection.ParentItem.ParentCollection IsNot Nothing AndAlso _baseItem.ParentCollection.ParentItem.ParentCollection.ParentItem IsNot Nothing AndAlso TypeOf (_baseItem.ParentCollection.ParentItem.ParentCollection.ParentItem) Is cCase Then
                newcase = CType(_baseItem.ParentCollection.ParentItem.ParentCollection.ParentItem, cCase)
            End If
        End If
        Return newcase

    End Function

    ''' <summary>
    ''' Resolves which items UpdateField writes to. It sets _updateObject as a side effect and
    ''' returns a list only when the collection search runs. It returns Nothing when neither a case
    ''' nor a base item exists, when the previous step's object is used, or when the base item
    ''' itself is chosen. The order is: previous object, then the base item when its table matches
    ''' and no multiple-results rule is set, then a search of child collections derived from
    ''' UpdateTableName, filtered by UpdateConditionalCompare.
    ''' </summary>
    Private Function GetItemsToUpdate() As List(Of FENRIZABaseClassItem)
        Dim newlist As List(Of FENRIZABaseClassItem) = Nothing
        Dim newcase As cCase = GetParentCaseForBaseItem()

        Dim events As cEvent = Nothing

        If newcase Is Nothing AndAlso _baseItem Is Nothing Then
            Return Nothing
        Else

            If newcase Is Nothing Then
                ' An event that belongs to no case becomes the initial target.
                If TypeOf Me._baseItem Is cEvent Then
                    Me._updateObject = _baseItem
                    events = CType(_baseItem, cEvent)
                End If
            End If

            If Me.UpdateUseObjectFromPreviousStep AndAlso _previousUpdateObject IsNot Nothing Then
                Me._updateObject = _previousUpdateObject
            Else
                ' The table comparison ignores case, so "tblCaseFee" matches "TBLCASEFEE".
                If String.Compare(UpdateTableName, _baseItem.GetTableName, True) = 0 AndAlso Me.UpdateMultipleResultsRule = enumMultipleResultsRule.None Then
                    If Me.UpdateConditionalCompare.Trim.Length = 0 OrElse cAutoDocketField.Compare(UpdateConditionalCompare, _baseItem, newcase, GlobalClass, Me, Parser) Then
                        Me._updateObject = Me._baseItem
                    End If
                Else
                    Dim tempValues As New List(Of FENRIZABaseClassItem)
                    Dim checkObject As FENRIZABaseClassItem
                    Dim tmpUpdateValue As String = UpdateTableName.ToLower
                    Dim relatedCount As Integer = 0
                    Select Case tmpUpdateValue
                        Case "tblcase"
                            ' The case becomes the target only when nothing was chosen yet and the
                            ' compare passes. The child collection search below still runs for
                            ' this table name.
                            If Me._updateObject Is Nothing AndAlso newcase IsNot Nothing Then
                                If Me.UpdateConditionalCompare.Trim.Length = 0 OrElse cAutoDocketField.Compare(UpdateConditionalCompare, _baseItem, newcase, GlobalClass, Me, Parser) Then
                                    Me._updateObject = newcase
                                End If
                            End If
                        Case "tblcaseadditionalfield"
                            relatedCount = newcase.CaseAdditionalFields.Count
                        Case "tblcasealert"
                            relatedCount = newcase.CaseAlerts.Count
                        Case "tblcasebond"
                            relatedCount = newcase.CaseBonds.Count
                        Case "tblcasecharge"
                            relatedCount = newcase.CaseCharges.Count
                        Case "tblcasecompliance"
                            relatedCount = newcase.CaseCompliances.Count
                        Case "tblcasedocket"
                            relatedCount = newcase.CaseDockets.Count
                        Case "tblcaseevent"
                            relatedCount = newcase.CaseEvents.Count
                        Case "tblcaseevidence"
                            relatedCount = newcase.CaseEvidences.Count
                        Case "tblcasefee"
                            relatedCount = newcase.CaseFees.Count
                        Case "tblcaseforeclosure"
                            relatedCount = newcase.CaseForeclosures.Count
                        Case "tblcaseholdingaccount"
                            relatedCount = newcase.CaseHoldingAccounts.Count
                        Case "tblcaselien"
                            relatedCount = newcase.CaseLiens.Count
                        Case "tblcasemarriage"
                            relatedCount = newcase.CaseMarriages.Count
                        Case "tblcasemotion"
                            relatedCount = newcase.CaseMotions.Count
                        Case "tblcasenote"
                            relatedCount = newcase.CaseNotes.Count
                        Case "tblcaseparty"
                            relatedCount = newcase.CaseParties.Count
                        Case "tblcasepetition"
                            relatedCount = newcase.CasePetitions.Count
                        Case "tblcaseprocessaction"
                            relatedCount = newcase.CaseProcessActions.Count
                        Case "tblcaserearrest"
                            relatedCount = newcase.CaseRearrests.Count
                        Case "tblcasereopen"
                            relatedCount = newcase.CaseReopens.Count
                        Case "tblcasetask"
                            relatedCount = newcase.CaseTasks.Count
                        Case "tblcaseredemption"
                            relatedCount = newcase.CaseRedemptions.Count
                        Case "tblcaseprogram"
                            relatedCount = newcase.CasePrograms.Count
                        Case "tblsupremecourtreport"
                            relatedCount = newcase.SupremeCourtReports.Count
                        Case "tblcaseucr"
                            relatedCount = newcase.CaseUCRs.Count
                        Case "tblevent"
                            relatedCount = If(newlist Is Nothing, 0, newlist.Count())
                    End Select
                    checkObject = Nothing

                    ' The item type is derived from the table name, e.g. "tblCaseFee" becomes
                    ' FENRIZA.Court.Business.cCaseFee. Replace is case-sensitive.
                    ' Type.GetType with no assembly name only searches the calling assembly
                    ' and mscorlib, so the class must live in this assembly.
                    Dim collectionType As Type = Type.GetType(String.Format("FENRIZA.Court.Business.{0}", Me.UpdateTableName.Replace("tbl", "c")))
                    ' The base item's own child collections are searched first; the case's
                    ' collections are used only when the base item has none of that type.
                    Dim fenrizaCollection As List(Of IPTGBaseClassCollection) = _baseItem.GetChildCollection(collectionType, True)
                    If (fenrizaCollection Is Nothing OrElse fenrizaCollection.Count = 0) AndAlso newcase IsNot Nothing AndAlso collectionType IsNot Nothing Then
                        'try getting child collections from case
                        fenrizaCollection = newcase.GetChildCollection(collectionType, True)
                    End If
                    For collectionCounter As Integer = 0 To fenrizaCollection.Count - 1
                        For itemCounter As Integer = 0 To fenrizaCollection(collectionCounter).Count - 1
                            checkObject = TryCast(fenrizaCollection(collectionCounter).InnerList()(itemCounter), FENRIZABaseClassItem)
                            ' A blank compare accepts every item in the collections.
                            If Me.UpdateConditionalCompare.Trim.Length = 0 OrElse cAutoDocketField.Compare(UpdateConditionalCompare, checkObject, newcase, GlobalClass, Me, Parser) Then
                                tempValues.Add(checkObject)
                            End If
                        Next
                    Next

                    ' With no match, _updateObject keeps whatever was chosen earlier, such as the
                    ' case or a standalone event.
                    If tempValues.Count = 0 Then
                    ElseIf tempValues.Count = 1 Then
                        Me._updateObject = tempValues(0)
                    Else
                        ' The update rule picks the target. With rule None,
                        ' ApplyMultipleResultsRule returns Nothing and the target is cleared. With
                        ' All, every match is returned and the first becomes _updateObject.
                        newlist = Me.ApplyMultipleResultsRule(tempValues, True)

                        If newlist IsNot Nothing AndAlso newlist.Count > 0 Then
                            Me._updateObject = newlist(0)
                        Else
                            Me._updateObject = Nothing
                        End If
                    End If
                    ' A single target is wrapped in a list so callers can iterate over results
                    ' uniformly.
                    If newlist Is Nothing AndAlso Me._updateObject IsNot Nothing Then
                        newlist = New List(Of FENRIZABaseClassItem)
                        newlist.Add(Me._updateObject)
                    End If
                    tempValues.Clear()
                    tempValues = Nothing
                End If
            End If
        End If
        Return newlist
    End Function


    ''' <summary>
    ''' When AddCode is "sql", builds an UPDATE from the task settings and keys it on a list column
    ''' whose field name ends with "ID". With table tblCase, field Status, UpdateValue 'X' and
    ''' column CaseID holding 7, it runs "UPDATE tblCase SET Status = 'X' WHERE CaseID = 7".
    ''' UpdateValue is inserted as written, so it must already be a valid SQL value. Each matching
    ''' column replaces the statement, so only the last one runs.
    ''' </summary>
    Private Function UpdateWithSqlStatement() As Boolean

        Dim updateSql As String = String.Empty
        If _listInfoItem IsNot Nothing AndAlso _listInfoItem.ListColumnInfo IsNot Nothing Then
            For Each item In _listInfoItem.ListColumnInfo
                If item.GetFieldName.EndsWith("ID") Then
                    'Found it
                    If If(Me.AddCode, "").Trim.ToLower = "sql" Then
                        updateSql = "UPDATE " & Me.UpdateTableName & " SET " & Me.UpdateFieldName & " = " & Me.UpdateValue
                        updateSql &= " WHERE " & item.ColName & " = " & item.ID
                    End If
                End If
            Next
        End If
        If updateSql <> String.Empty Then
            GlobalClass.Database.ExecuteNonQuery(updateSql)
        End If

        Return True
    End Function


    ''' <summary>
    ''' With a list, UpdateValue is evaluated against each item in turn, and the text of the result
    ''' is written and saved. Otherwise the single target gets UpdateValue evaluated against the
    ''' base item. The last item written becomes the previous update object. An expression that
    ''' fails to evaluate yields Nothing, so ToString throws, and UpdateField turns that exception
    ''' into a failed step.
    ''' </summary>
    Private Function ProcessUpdateValue(ByVal colBaseItemsToUpdate As List(Of FENRIZABaseClassItem)) As Boolean
        Dim haserror As Boolean = False
        If colBaseItemsToUpdate IsNot Nothing Then
            For Each item In colBaseItemsToUpdate
                haserror = False
                Dim str As String = Me.GetUpdateEval(haserror, item).ToString
                item.FieldByName(Me.UpdateFieldName) = str
                item.Save()
                _previousUpdateObject = item
            Next
        ElseIf _updateObject IsNot Nothing Then
            Dim str As String = GetUpdateValue(haserror)
            _updateObject.FieldByName(Me.UpdateFieldName) = str
            _updateObject.Save()
            _previousUpdateObject = _updateObject
        End If

        Return True
    End Function



#Region "Updated - but wrong?"

    ''' <summary>
    ''' Write order: resolve targets, then a fixed or evaluated UpdateValue (which ends the
    ''' step), then a prompted value, then a value copied from a value object. Returns True when
    ''' no target resolves; returns False when the prompt is cancelled or the UpdateValue write fails.
    ''' </summary>
    Private Function UpdateField() As Boolean

        ' Must run first: besides returning the list, it sets _updateObject, which the rest of
        ' this method checks.
        Dim itemsToUpdate As List(Of FENRIZABaseClassItem) = Me.GetItemsToUpdate()

        ' With no target, the step either runs the SQL path or picks a child of the base item by
        ' the ID in the row's first column, keyed on that column's table. For example, a first
        ' column on "tblCaseFee" with ID 12 selects CaseFees(12). Every table except "tblevent"
        ' requires the base item to be a case; "tblevent" requires it to be an event.
        If _updateObject Is Nothing Then
            Dim addCode As String = Me.AddCode
            If addCode.Trim.ToLower = "sql" Then
                Return UpdateWithSqlStatement()
            ElseIf _listInfoItem IsNot Nothing AndAlso _listInfoItem.ListColumnInfo.Count > 0 Then
                Dim listInfoCol As cActionColumnInfo = _listInfoItem.ListColumnInfo(0)
                Select Case listInfoCol.GetTableName.ToLower
                    Case "tblcaseadditionalfield"
                        _updateObject = CType(_baseItem, cCase).CaseAdditionalFields(listInfoCol.ID)
                    Case "tblcasealert"
                        _updateObject = CType(_baseItem, cCase).CaseAlerts(listInfoCol.ID)
                    Case "tblcasebond"
                        _updateObject = CType(_baseItem, cCase).CaseBonds(listInfoCol.ID)
                    Case "tblcasecharge"
                        _updateObject = CType(_baseItem, cCase).CaseCharges(listInfoCol.ID)
                    Case "tblcasecompliance"
                        _updateObject = CType(_baseItem, cCase).CaseCompliances(listInfoCol.ID)
                    Case "tblcasedocket"
                        _updateObject = CType(_baseItem, cCase).CaseDockets(listInfoCol.ID)
                    Case "tblcaseemail"
                        _updateObject = CType(_baseItem, cCase).CaseEmails(listInfoCol.ID)
                    Case "tblcaseevent"
                        _updateObject = CType(_baseItem, cCase).CaseEvents(listInfoCol.ID)
                    Case "tblcaseevidence"
                        _updateObject = CType(_baseItem, cCase).CaseEvidences(listInfoCol.ID)
                    Case "tblcasefee"
                        _updateObject = CType(_baseItem, cCase).CaseFees(listInfoCol.ID)
                    Case "tblcaseforeclosure"
                        _updateObject = CType(_baseItem, cCase).CaseForeclosures(listInfoCol.ID)
                    Case "tblcaseholdingaccount"
                        _updateObject = CType(_baseItem, cCase).CaseHoldingAccounts(listInfoCol.ID)
                    Case "tblcaselien"
                        _updateObject = CType(_baseItem, cCase).CaseLiens(listInfoCol.ID)
                    Case "tblcasemarriage"
                        _updateObject = CType(_baseItem, cCase).CaseMarriages(listInfoCol.ID)
                    Case "tblcasemotion"
                        _updateObject = CType(_baseItem, cCase).CaseMotions(listInfoCol.ID)
                    Case "tblcasenote"
                        _updateObject = CType(_baseItem, cCase).CaseNotes(listInfoCol.ID)
                    Case "tblcaseparty"
                        _updateObject = CType(_baseItem, cCase).CaseParties(listInfoCol.ID)
                    Case "tblcasepetition"
                        _updateObject = CType(_baseItem, cCase).CasePetitions(listInfoCol.ID)
                    Case "tblcaseprocessaction"
                        _updateObject = CType(_baseItem, cCase).CaseProcessActions(listInfoCol.ID)
                    Case "tblcaseprogram"
                        _updateObject = CType(_baseItem, cCase).CasePrograms(listInfoCol.ID)
                    Case "tblcaserearrest"
                        _updateObject = CType(_baseItem, cCase).CaseRearrests(listInfoCol.ID)
                    Case "tblcaseredemption"
                        _updateObject = CType(_baseItem, cCase).CaseRedemptions(listInfoCol.ID)
                    Case "tblcasereopen"
                        _updateObject = CType(_baseItem, cCase).CaseReopens(listInfoCol.ID)
                    Case "tblcasetask"
                        _updateObject = CType(_baseItem, cCase).CaseTasks(listInfoCol.ID)
                    Case "tblcaseucr"
                        _updateObject = CType(_baseItem, cCase).CaseUCRs(listInfoCol.ID)
                    Case "tblevent"
                        _updateObject = CType(_baseItem, cEvent).CaseEvents(listInfoCol.ID)
                    Case "tblsupremecourtreport"
                        _updateObject = CType(_baseItem, cCase).SupremeCourtReports(listInfoCol.ID)
                End Select
            End If
            ' Still no target means there is nothing to write, and the step counts as done.
            If _updateObject Is Nothing Then
                Return True
            End If
        End If

        Dim haserror As Boolean = False
        ' A non-empty UpdateValue ends the step here. Any exception from it fails the step
        ' without going on to the prompt and value handling below.
        If Me.UpdateValue.Trim.Length > 0 Then
            Try
                Return ProcessUpdateValue(itemsToUpdate)
            Catch
                Return False
            End Try
        End If

        If Me.PromptForValue Then

            'if not set or we want to prompt each time
            If _updatePromptValue Is Nothing OrElse PromptEveryTimeInMultiSelect Then

                _updatePromptValue = Nothing
                If Me.DoPrompt(_updatePromptValue) = False Then
                    Return False
                End If

            End If
            ' Without a list from GetItemsToUpdate, the single target is written instead.
            If itemsToUpdate Is Nothing Then
                itemsToUpdate = New List(Of FENRIZABaseClassItem)
                itemsToUpdate.Add(_updateObject)
            End If
            For Each item In itemsToUpdate
                item.FieldByName(Me.UpdateFieldName) = _updatePromptValue
                item.Save()
                _previousUpdateObject = item

            Next
        End If

        'need a value too look for
        If Me.ValueUseObjectFromPreviousStep AndAlso Me._previousValueObject IsNot Nothing Then
            ' The value object comes from the first source that applies: the previous step's value
            ' object, then a conditional search of ValueTableName collections, then the list row's
            ' item for the value table and field.
            _valueObject = _previousValueObject
        ElseIf Me.ValueConditionalCompare.Trim.Length > 0 Then

            Dim tempValues As New List(Of FENRIZABaseClassItem)
            Dim newcase As cCase = Nothing
            If TypeOf Me._baseItem Is cCase Then
                newcase = CType(Me._baseItem, cCase)
            End If
            ' Unlike GetParentCaseForBaseItem, only the direct parent is checked for a case here.
            If newcase Is Nothing AndAlso Me._baseItem.ParentCollection IsNot Nothing AndAlso Me._baseItem.ParentCollection.ParentItem IsNot Nothing AndAlso TypeOf (Me._baseItem.ParentCollection.ParentItem) Is cCase Then
                newcase = CType(Me._baseItem.ParentCollection.ParentItem, cCase)
            End If


            Dim checkObject As FENRIZABaseClassItem = Nothing

            ' The class name is derived from the table name in the same way as in
            ' GetItemsToUpdate, so ValueTableName must map to a class in this assembly.
            Dim collectionType As Type = Type.GetType(String.Format("FENRIZA.Court.Business.{0}", Me.ValueTableName.Replace("tbl", "c")))
            Dim fenrizaCollection As List(Of IPTGBaseClassCollection) = Me._baseItem.GetChildCollection(collectionType, True)
            If (fenrizaCollection Is Nothing OrElse fenrizaCollection.Count = 0) AndAlso newcase IsNot Nothing Then
                'try getting child collections from case
                fenrizaCollection = newcase.GetChildCollection(collectionType, True)
            End If
            For collectionCounter As Integer = 0 To fenrizaCollection.Count - 1
                For itemCounter As Integer = 0 To fenrizaCollection(collectionCounter).Count - 1
                    checkObject = TryCast(fenrizaCollection(collectionCounter).InnerList()(itemCounter), FENRIZABaseClassItem)

                    If cAutoDocketField.Compare(Me.ValueConditionalCompare, checkObject, newcase, GlobalClass, Me, Parser) Then
                        tempValues.Add(checkObject)
                    End If
                Next
            Next
            If tempValues.Count = 0 Then
            ElseIf tempValues.Count = 1 Then
                Me._valueObject = tempValues(0)
            Else
                ' The value rule applies here, not the update rule.
                Dim ltemp As List(Of FENRIZABaseClassItem) = Me.ApplyMultipleResultsRule(tempValues, False)

                If ltemp IsNot Nothing AndAlso ltemp.Count > 0 Then
                    Me._valueObject = ltemp.Item(0)
                Else
                    Me._valueObject = Nothing
                End If
            End If
            tempValues.Clear()
            tempValues = Nothing
        ElseIf Me.ValueTableName.Trim.Length > 0 AndAlso Me.ValueFieldName.Trim.Length > 0 AndAlso Me._listInfoItem IsNot Nothing AndAlso Me._listInfoItem.GetListItemByTableNameFieldName(Me.ValueTableName, Me.ValueFieldName) IsNot Nothing Then
            _valueObject = Me._listInfoItem.GetListItemByTableNameFieldName(Me.ValueTableName, Me.ValueFieldName)
        End If

        ' Without a value object there is nothing to copy, and the step succeeds.
        If _valueObject Is Nothing Then
            Return True
        End If

        ' Recorded so later steps, such as AddCaseCompliance, can link to what was read.
        _previousValueObject = _valueObject

        If itemsToUpdate Is Nothing Then
            itemsToUpdate = New List(Of FENRIZABaseClassItem)
            itemsToUpdate.Add(_updateObject)
        End If


        If Me.UpdateValue.Trim.Length > 0 Then
            Dim success As Boolean = False
            Dim toParse As Object = Nothing
            For Each item In itemsToUpdate
                success = False
                toParse = GetUpdateEval(success, item)
                item.FieldByName(Me.UpdateFieldName) = toParse
                item.Save()
                _previousUpdateObject = item
            Next

        Else
            ' Copies the value object's ValueFieldName into UpdateFieldName on each target. With
            ' ValueFieldName "PartyID" on a party, every target gets that party's ID and is saved.
            For Each item In itemsToUpdate
                item.FieldByName(Me.UpdateFieldName) = Me._valueObject.FieldByName(Me.ValueFieldName)
                item.Save()
                _previousUpdateObject = item
            Next
        End If
        Return True
    End Function


#End Region

    ''' <summary>
    ''' Reduces several matches to one item by date or ID, or returns them all. Oldest and lowest
    ''' use LessThan, newest and highest use GreaterThan. The scan keeps the current best and
    ''' replaces it whenever DoCompare accepts a later item against it. For LowestID with IDs 5, 3
    ''' and 9, the result is the item with ID 3. Rule None, or any unlisted rule, returns Nothing.
    ''' </summary>
    Private Function ApplyMultipleResultsRule(ByVal pcol As List(Of FENRIZABaseClassItem), ByVal forupdate As Boolean) As List(Of FENRIZABaseClassItem)

        Dim newlist As New List(Of FENRIZABaseClassItem)
        Dim ValueDesired As String = String.Empty
        Dim compareType As ComparisonTypes = ComparisonTypes.GreaterThan
        Dim rulevalue As enumMultipleResultsRule = enumMultipleResultsRule.None
        If forupdate Then
            rulevalue = Me.eUpdateMultipleResultsRule
        Else
            rulevalue = Me.eValueMultipleResultsRule
        End If

        Select Case rulevalue
            Case enumMultipleResultsRule.OldestCreateDate
                ValueDesired = "CreateDate"
                compareType = ComparisonTypes.LessThan
            Case enumMultipleResultsRule.NewestCreateDate
                ValueDesired = "CreateDate"
                compareType = ComparisonTypes.GreaterThan
            Case enumMultipleResultsRule.OldestModifyDate
                ValueDesired = "ModifyDate"
                compareType = ComparisonTypes.LessThan
            Case enumMultipleResultsRule.NewestModifyDate
                ValueDesired = "ModifyDate"
                compareType = ComparisonTypes.GreaterThan
            Case enumMultipleResultsRule.LowestID
                ValueDesired = "ID"
                compareType = ComparisonTypes.LessThan
            Case enumMultipleResultsRule.HighestID
                ValueDesired = "ID"
                compareType = ComparisonTypes.GreaterThan
            Case enumMultipleResultsRule.All
                ValueDesired = "ID"
                compareType = ComparisonTypes.GreaterThan
            Case Else
                Return Nothing
        End Select

        ' Callers pass at least two items, so index 0 always exists as the starting candidate.
        Dim copybase As FENRIZABaseClassItem = pcol(0)

        If rulevalue = enumMultipleResultsRule.All Then
            newlist.AddRange(pcol)
        Else
            For i As Integer = 1 To pcol.Count - 1

                If ElvaRo.[Shared].DoCompare(pcol(i).FieldByName(ValueDesired), copybase.FieldByName(ValueDesired), compareType, False) Then
                    copybase = pcol(i)
                End If
            Next
            newlist.Add(copybase)
        End If
        Return newlist

    End Function

    Private Function DoPrompt(ByRef valuetopromptfor As Object) As Boolean
        If PromptComboList.StartsWith("FORM:") Then
            Select Case PromptComboList
                Case "FORM:frmSearchParty"
                    If Not GlobalClass.ShowSearchParty(CIntFromObj(valuetopromptfor)) Then
                        Return False
                    End If
                Case "FORM:frmNextEvent2"
                    valuetopromptfor = GlobalClass.ShowNextEvent
                    ' With PromptFieldType "Int32", a selection of [17, 22] collapses to 17.
                    ' Otherwise the whole list is kept, which is the form AddEvent needs.
                    If TypeOf valuetopromptfor Is List(Of Integer) AndAlso Me.PromptFieldType = "Int32" AndAlso CType(valuetopromptfor, List(Of Integer)).Count > 0 Then
                        valuetopromptfor = CType(valuetopromptfor, List(Of Integer)).Item(0)
                    End If
                    Return True
            End Select
        Else
            ' Placeholders must resolve before the prompt opens; a field the base item lacks shows
            ' a message instead.
            If CompleteRequestedValuesInComboList(Me.PromptComboList) Then
                Dim tempvalue As New List(Of Object)
                Dim tempvaluecode As List(Of String)

                If Me.UpdateTableName.ToLower.Trim = "tblcase" Then
                    If TypeOf Me._baseItem Is cCase Then
                        Dim newcase As cCase = CType(Me._baseItem, cCase)
                        ' Pre-filling from the case means the prompt opens on the value already
                        ' stored.
                        valuetopromptfor = CallByName(newcase, Me.UpdateFieldName, CallType.Get)
                    End If
                End If

                If Me.UpdateTableName.ToLower.Trim = "tblcaseparty" Then
                    If TypeOf Me._baseItem Is cCase Then
                        Dim basecase As cCase = CType(Me._baseItem, cCase)
                        If basecase.CaseParties IsNot Nothing Then
                            For Each item In basecase.CaseParties
                                If item.CasePartyType = Me.UpdateFieldName.ToUpper Then
                                    If item.PartyID <> 0 Then
                                        valuetopromptfor = item.PartyID
                                    End If
                                    ' Only the first party of the matching type is considered, and
                                    ' its ID is used only when it is non-zero.
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

                If Me.UpdateTableName.ToLower.Trim = "tblevent" Then
                    If TypeOf Me._baseItem Is cEvent Then
                        Dim theEvent As cEvent = CType(Me._baseItem, cEvent)
                        valuetopromptfor = theEvent.JudgeID
                    End If
                End If

                tempvalue.Add(valuetopromptfor)
                tempvaluecode = New List(Of String)
                tempvaluecode.Add(Me.ValueCode)


                ' ShowValuePrompt edits the list in place, and index 0 holds the answer.
                If GlobalClass.ShowValuePrompt(tempvalue, tempvaluecode) Then
                    valuetopromptfor = tempvalue(0)
                    tempvalue.Clear()
                    tempvaluecode.Clear()
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function


#End Region

#Region "String Parsing"

    Private Function CompleteRequestedValuesInComboList(ByVal pcomboList As String) As Boolean
        If pcomboList.Trim.Length = 0 Then
            Return True
        End If

        If Not pcomboList.Contains("@") Then
            Return True
        End If
        Dim startPos As Integer = pcomboList.IndexOf("@") + 1
        Dim endPos As Integer = pcomboList.IndexOf(" ", startPos)

        ' IndexOf returns -1 when no space follows, so the name runs to the end of the text.
        If endPos <= 0 Then
            endPos = pcomboList.Length
        End If
        Dim varName As String = pcomboList.Substring(startPos, endPos - startPos)
        If Not _baseItem.FieldExists(varName) Then
            Me.GlobalClass.ShowMessageBox(String.Format("Could not complete values in PromptComboList for task {0} in Action {1}", Me.Sequence, Me.ParentActionTasks.ParentAction.Description), "Failed to Complete Combo List", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        Else
            ' Only a placeholder followed by more text keeps a tail after the substituted value.
            If endPos <= pcomboList.Length - 1 Then
                _tempPromptComboList = pcomboList.Substring(0, startPos - 1) & _baseItem.FieldByName(varName).ToString & pcomboList.Substring(endPos)
            Else
                _tempPromptComboList = pcomboList.Substring(0, startPos - 1) & _baseItem.FieldByName(varName).ToString
            End If

            If _tempPromptComboList.Contains("@") Then
                Return CompleteRequestedValuesInComboList(_tempPromptComboList)
            Else
                Return True
            End If
        End If


    End Function

    ''' <summary>
    ''' Text form of UpdateValue, evaluated against the base item. {{...}} goes through the
    ''' parser, LoggedInUserPartyID in any case becomes the database user's party ID, and
    ''' anything else is used literally. haserror is ByVal, so parse failures are handled in
    ''' EvaluateFENRIZAFlee and are never reported back through the argument.
    ''' </summary>
    Private Function GetUpdateValue(ByVal haserror As Boolean) As String

        If Me.UpdateValue.Trim.Contains("{{") Then
            Return EvaluateFENRIZAFlee(Me.UpdateValue, _baseItem, haserror)
        ElseIf String.Compare(Me.UpdateValue, "LoggedInUserPartyID", True) = 0 Then
            Return Me.GlobalClass.Database.CurrentUser.PartyID.ToString
        End If
        'other items not dynamic.. simply return the update value property
        Return Me.UpdateValue

    End Function

    ''' <summary>
    ''' Same rules as GetUpdateValue, but it returns the raw object and evaluates against the given
    ''' item. LoggedInUserPartyID comes back as an Integer, and a parse failure returns Nothing
    ''' without showing a message.
    ''' </summary>
    Private Function GetUpdateEval(ByVal haserror As Boolean, ByVal baseItemToParse As FENRIZABaseClassItem) As Object

        If Me.UpdateValue.Trim.Contains("{{") Then
            Return EvalFENRIZAFlee(Me.UpdateValue, baseItemToParse, haserror)
        ElseIf String.Compare(Me.UpdateValue, "LoggedInUserPartyID", True) = 0 Then
            Return Me.GlobalClass.Database.CurrentUser.PartyID
        End If
        'other items not dynamic.. simply return the update value property
        Return Me.UpdateValue
    End Function

    ''' <summary>
    ''' "{{CaseList.Name}}" takes SetFieldValue from the list column whose field name is Name, so
    ''' "{{CaseList.FeeCode}}" reads the FeeCode column. This form needs a list row, and it returns
    ''' Nothing when no column matches. Any other {{...}} text is evaluated against the base item.
    ''' Plain text yields the prompted add code when one exists, otherwise AddCode itself.
    ''' </summary>
    Private Function GetAddCode(ByVal haserror As Boolean) As String
        Dim result As String
        If Me.AddCode.Trim.Contains("{{") Then
            If Me.AddCode.StartsWith("{{CaseList.") Then
                For Each item In Me._listInfoItem.ListColumnInfo
                    ' The prefix and every "}}" are stripped to get the column name.
                    If item.GetFieldName = Me.AddCode.Replace("{{CaseList.", "").Replace("}}", "") Then
                        result = item.SetFieldValue
                        Exit For
                    End If
                Next
            Else
                'parse it with flee
                result = EvaluateFENRIZAFlee(Me.AddCode, Me._baseItem, haserror)
            End If

        Else
            If _tempAddCode IsNot Nothing Then
                result = _tempAddCode.ToString
            Else
                result = Me.AddCode
            End If

        End If
        Return result
    End Function

    ''' <summary>
    ''' Runs the parser over the text with the given item as owner. On error, it shows a message
    ''' quoting the text and the parser's result, and returns an empty string so callers get no
    ''' partial value.
    ''' </summary>
    Private Function EvaluateFENRIZAFlee(ByVal text As String, ByVal baseitem As FENRIZABaseClassItem, ByVal haserror As Boolean) As String
        Parser.OwnerObject = baseitem
        Parser.Text = text

        Dim result As String = Parser.Run(haserror, True)

        If haserror Then
            GlobalClass.ShowMessageBox(String.Format("Could not parse '{0}'.  Error: {1}", text, result), "Could Not Parse", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return String.Empty
        End If
        Return result
    End Function

    ''' <summary>
    ''' Object-returning variant used for per-item updates. On error, it returns Nothing without
    ''' showing a message.
    ''' </summary>
    Private Function EvalFENRIZAFlee(ByVal text As String, ByVal baseitem As FENRIZABaseClassItem, ByVal haserror As Boolean) As Object
        Parser.OwnerObject = baseitem
        Parser.Text = text

        Dim result As Object = Parser.Eval(haserror, "", Nothing)

        If haserror Then
            Return Nothing
        End If
        Return result
    End Function
#End Region

#End Region

    ''' <summary>
    ''' Clears the state of one run. AddPartyId, ImageStream and the printing fields are kept, so
    ''' they carry over into the next run of this task.
    ''' </summary>
    Public Sub Initialize()
        Me._previousUpdateObject = Nothing
        Me._previousValueObject = Nothing

        Me._baseItem = Nothing
        Me._addCollection = Nothing
        Me._updateObject = Nothing
        Me._valueObject = Nothing
        Me._updatePromptValue = Nothing
        Me._addPromptValue = Nothing
        Me._tempPromptComboList = String.Empty
        Me._tempAddCode = Nothing
    End Sub


    ''' <summary>
    ''' Releases the printer and PDF documents before the base cleanup.
    ''' </summary>
    Public Overrides Sub Dispose()
        If Me._DocPrinter IsNot Nothing Then
            Me._DocPrinter.Dispose()
        End If
        If Me._printPDFDocument IsNot Nothing Then
            Me._printPDFDocument.Dispose()
        End If

        MyBase.Dispose()
    End Sub

#End Region

#End Region

#Region "Enums"

    Public Enum enumAddType
        None
        AlwaysAdd
        AddIfNotThere
    End Enum

    ''' <summary>
    ''' None makes ApplyMultipleResultsRule return Nothing, so several matches then yield no target
    ''' at all.
    ''' </summary>
    Public Enum enumMultipleResultsRule
        None
        NewestCreateDate
        OldestCreateDate
        NewestModifyDate
        OldestModifyDate
        LowestID
        HighestID
        All
    End Enum

    ''' <summary>
    ''' Action and None have no handler in PerformTask and fall to its default branch, which reports
    ''' success.
    ''' </summary>
    Public Enum enumTaskType
        None
        UpdateField
        AddFee
        AddDocket
        AddCompliance
        RunReport
        AddParty
        [Action]
        AddDocument
        GetReportStream
        PerformPPAction
        PrintImageClass
        CallFunctionOnCaseObject
        GetSignature
        ClearSignature
        AddEvent
        AddCaseTask
        RunReportPrint
        ChangeEventIDonCaseEvent
        AddCaseAlert
        AddCaseProgram
        AddSupremeCourtReport
        AddActiveProcess
        DeleteCaseDocket
        AddUCR
    End Enum

#End Region

End Class

#End Region
