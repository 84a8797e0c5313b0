' Represents one case-compliance row linking a sentencing requirement to a case fee or charge. It
' keeps the TCATS D6 action code in step with completion, deletion and clearance-type actions.
' Setting ComplianceAction to an extend lookup completes and saves this row, then creates a
' follow-up row due a number of days later. Setting RequiredBy pushes the due date onto the linked
' fee. Changes to required-amount children, RequiredAmount or CaseFeeID recompute RequiredAmount
' and RequiredBalance, and each balance recomputation saves the row. The recurrence record is
' loaded lazily by this row's table name and ID, re-pointed after Save, deleted with the row and
' disposed with it.
Imports FENRIZA.Court.BusinessInterface
Imports FENRIZA.eRecord.Business
Imports FENRIZA.eRecord.jsonDataTypes
Imports ElvaRo.Conversion
Imports System.ComponentModel

''' <summary>
''' Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing. - Individual Row Class for the tblCaseCompliance Table
''' </summary>
<Description("Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing. - Individual Row Class for the tblCaseCompliance Table")>
Public Class cCaseCompliance
    Inherits cBaseCaseCompliance
    Implements IRecurrence

    ''' <summary>
    ''' Set by the extend branch of the ComplianceAction setter to the CaseComplianceID of the
    ''' follow-up row it created; it stays 0 until then.
    ''' </summary>
    Dim _NewCreatedComplianceID As Integer = 0
    ''' <summary>
    ''' While True, the ComplianceAction setter only stores the value and runs none of the TCATS or
    ''' extension steps.
    ''' </summary>
    Dim _RevertingCompliance As Boolean = False
    ''' <summary>
    ''' Picks the start of an extension: today's date when True, this row's RequiredBy when False.
    ''' Follow-up rows are always created with it False.
    ''' </summary>
    Private _extendFromToday As Boolean = False
    ''' <summary>
    ''' Cached recurrence. Nothing means not loaded yet or none found, so the Recurrence property
    ''' tries the load again on each access while it is Nothing.
    ''' </summary>
    Private _recurrence As cRecurrence = Nothing

    Public Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Builds the ComplianceType lookup description (empty when the code is not found), then " DUE
    ''' " and RequiredBy as MM/dd/yyyy, then " COMPLETED " and CompleteDate only when Complete is
    ''' set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim ct = GlobalClass.Lookups.GetByCodeLookupGroup(ComplianceType, "ComplianceType")
        Return If(ct Is Nothing, "", ct.Description) & " DUE " & RequiredBy.ToString("MM/dd/yyyy") & If(Complete, " COMPLETED " & CompleteDate.ToString("MM/dd/yyyy"), "")
    End Function
    ''' <summary>
    ''' This function ensures that all fields necessary to be sent to TCATS are filled in.
    ''' </summary>
    Public Function VerifyTCATSRequiredFields(ByRef errors As String) As Boolean
        ' Collected problems get a closing prompt and are added after any text passed in
        ' through errors. The result is False whenever anything was collected.
        Dim s As New Text.StringBuilder
        ' Checks run only for a compliance tied to a charge. Without a charge, this check
        ' always passes.
        If CaseChargeID > 0 Then
            ' The charge is loaded into a temporary object that the Using block disposes; a
            ' citation number is required only when the charge points at a citation.
            Using c = New cCaseCharge(Nothing, Nothing)
                c.Load(CaseChargeID)
                If c.CitationID > 0 Then
                    If c.Citation.CitationNumber.Length = 0 Then s.AppendLine("Associated Case Charge / Citation missing Citation Number")
                End If
            End Using
            ' A type made only of spaces counts as not set.
            If ComplianceType.Trim.Length = 0 Then
                s.AppendLine("Compliance Type is not set")
            End If
        End If
        If s.Length > 0 Then
            s.AppendLine("Please Complete the necessary fields.")
        End If
        errors &= s.ToString
        If s.Length > 0 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Returns Nothing when ComplianceAction is empty or its code is not found in the
    ''' ComplianceAction lookup group.
    ''' </summary>
    Public ReadOnly Property ComplianceActionLookup() As cLookup
        Get
            Dim lu As cLookup = Nothing
            If Not String.IsNullOrEmpty(ComplianceAction) Then
                lu = GlobalClass.Lookups.GetByCodeLookupGroup(ComplianceAction, "ComplianceAction")
            End If
            Return lu
        End Get
    End Property
    ''' <summary>
    ''' Uses the action lookup's LookupKey as a settings key, and a True setting marks the action as
    ''' a clearance type. It is False when there is no lookup or the key is empty. Save and Delete
    ''' touch TCATSD6Action only when this is True.
    ''' </summary>
    Public ReadOnly Property ComplianceActionIsClearanceType As Boolean
        Get
            Dim result As Boolean = False
            Dim cal = ComplianceActionLookup
            If cal IsNot Nothing AndAlso Not String.IsNullOrEmpty(cal.LookupKey) Then
                result = GlobalClass.Settings(cal.LookupKey)
            End If
            Return result
        End Get
    End Property
    ''' <summary>
    ''' When the row's source is a tblCaseDocket row (name compared case-insensitively) and the
    ''' parent case's dockets hold that ID, returns the docket's date. In every other case it falls
    ''' back to RequiredBy.
    ''' </summary>
    Public ReadOnly Property RelatedDocketDate As Date
        Get
            If SourceTableID > 0 AndAlso SourceTableName.ToLower = "tblcasedocket" AndAlso ParentCaseCompliances IsNot Nothing AndAlso ParentCaseCompliances.ParentCase IsNot Nothing Then
                If ParentCaseCompliances.ParentCase.CaseDockets IsNot Nothing Then
                    If ParentCaseCompliances.ParentCase.CaseDockets.Item(SourceTableID) IsNot Nothing Then
                        Return ParentCaseCompliances.ParentCase.CaseDockets.Item(SourceTableID).DocketDate
                    End If
                End If
            End If
            Return RequiredBy
        End Get
    End Property

    ''' <summary>
    ''' Like RelatedDocketDate, but joins the docket's MM/dd with RequiredBy's yyyy and parses the
    ''' result with CDateFromObj. RequiredBy must be past Date.MinValue, or the unchanged RequiredBy
    ''' is returned.
    ''' </summary>
    Public ReadOnly Property RelatedDocketDateWithRequiredByYear As Date
        Get
            If RequiredBy > Date.MinValue AndAlso SourceTableID > 0 AndAlso SourceTableName.ToLower = "tblcasedocket" AndAlso ParentCaseCompliances IsNot Nothing AndAlso ParentCaseCompliances.ParentCase IsNot Nothing Then
                If ParentCaseCompliances.ParentCase.CaseDockets IsNot Nothing Then
                    If ParentCaseCompliances.ParentCase.CaseDockets.Item(SourceTableID) IsNot Nothing Then
                        Return CDateFromObj(ParentCaseCompliances.ParentCase.CaseDockets.Item(SourceTableID).DocketDate.ToString("MM/dd") & "/" & RequiredBy.ToString("yyyy"))
                    End If
                End If
            End If
            Return RequiredBy
        End Get
    End Property

    Public Overrides Function Save() As Integer
        Dim result As Integer
        ' TCATSD6Action is adjusted only for a dirty row whose action is a clearance type and
        ' whose ComplianceType lookup has a TCATSCode. A complete row becomes 3; an incomplete row
        ' moves from 0 to 1, and 1, 2 or 3 are kept.
        If IsDirty Then
            If ComplianceActionIsClearanceType Then
                Dim ct = GlobalClass.Lookups.GetByCodeLookupGroup(ComplianceType, "ComplianceType")
                If ct IsNot Nothing AndAlso ct.TCATSCode <> String.Empty Then
                    If Complete = True Then
                        TCATSD6Action = 3
                    Else
                        Select Case TCATSD6Action
                            Case 0
                                TCATSD6Action = 1
                        End Select
                    End If
                End If
            End If
        End If
        ' The base save runs first, so a new row already has its ID when the recurrence is
        ' re-pointed to it.
        result = MyBase.Save
        ' This only re-points the in-memory recurrence to this table and ID; the recurrence is not
        ' saved here.
        If _recurrence IsNot Nothing Then
            _recurrence.SourceTableName = GetTableName()
            _recurrence.SourceTableID = ID()
        End If
        Return result
    End Function
    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        ' Uses the same clearance-type and TCATSCode test as Save, resetting the action to 0. The
        ' cached recurrence is then deleted with saving before the row itself.
        If ComplianceActionIsClearanceType Then
            Dim ct = GlobalClass.Lookups.GetByCodeLookupGroup(ComplianceType, "ComplianceType")
            If ct IsNot Nothing AndAlso ct.TCATSCode <> String.Empty Then
                TCATSD6Action = 0
            End If
        End If
        If _recurrence IsNot Nothing Then
            _recurrence.Delete(True)
        End If
        MyBase.Delete(bSave)
    End Sub


    Public Overrides Property RequiredBy As Date
        Get
            Return MyBase.RequiredBy
        End Get
        Set(ByVal value As Date)
            ' After storing the date, it is copied to the linked case fee's DueDate and that fee
            ' is saved at once. This happens only when the fee is in the parent case's fee
            ' collection, its date differs and this row is not complete. Extension and recurrence
            ' rows set CaseFeeID before RequiredBy, so their due dates reach the fee this way.
            MyBase.RequiredBy = value
            If CaseFeeID > 0 AndAlso ParentCaseCompliances.ParentCase.CaseFees.Contains(CaseFeeID) Then
                If ParentCaseCompliances.ParentCase.CaseFees(CaseFeeID).DueDate <> value AndAlso Not Complete Then
                    ParentCaseCompliances.ParentCase.CaseFees(CaseFeeID).DueDate = value
                    ParentCaseCompliances.ParentCase.CaseFees(CaseFeeID).Save()
                End If
            End If
        End Set
    End Property


    Public Property NewCreatedComplianceID As Integer
        Get
            Return _NewCreatedComplianceID
        End Get
        Set(ByVal value As Integer)
            _NewCreatedComplianceID = value
        End Set
    End Property
    Public Property RevertingCompliance As Boolean
        Get
            Return _RevertingCompliance
        End Get
        Set(ByVal value As Boolean)
            _RevertingCompliance = value
        End Set
    End Property
    Overrides Property ComplianceAction() As String
        Get
            Return MyBase.ComplianceAction
        End Get
        Set(ByVal value As String)
            ' With SuppressDirty or RevertingCompliance set, control goes to the Else branch,
            ' which stores the value with no side effects.
            If Not SuppressDirty AndAlso Not RevertingCompliance Then
                ' Runs only when a non-empty clearance-type action is being cleared while
                ' TCATSD6Action is above 0. Only action 1 is handled; 2 and 3 are left as they
                ' are.
                If _ComplianceAction <> String.Empty AndAlso value = String.Empty Then
                    Dim la As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(_ComplianceAction, "ComplianceAction")
                    If TCATSD6Action > 0 AndAlso la IsNot Nothing AndAlso GlobalClass.Settings(la.LookupKey) = True Then
                        Select Case TCATSD6Action
                            Case 1 'did not yet go to TCATS, so set action to 0 and delete on TCATS
                                TCATSD6Action = 0
                                ' Once the parent case has no TCATS flags left, every citation
                                ' still marked SendToTCATS is unmarked and saved.
                                If ParentCaseCompliances.ParentCase.TCATSFlags = String.Empty Then
                                    For Each cit In ParentCaseCompliances.ParentCase.Citations
                                        If cit.SendToTCATS = True Then
                                            cit.SendToTCATS = False
                                            cit.Save()
                                        End If
                                    Next
                                End If
                        End Select
                    End If
                End If
                ' Assigning the code already held does nothing, so an extension cannot be
                ' triggered twice by setting the same action again.
                If ComplianceAction <> value Then
                    MyBase.ComplianceAction = value
                    Dim lu = GlobalClass.Lookups.GetByCodeLookupGroup(ComplianceAction, "ComplianceAction")
                    If lu IsNot Nothing Then
                        ' the following logic was added to support the extension of Compliance behavior
                        ' Code is supposed to be "extendDD" where DD represents a POSITIVE whole number - ex: "extend30"
                        If lu.LookupKey.Length > 6 AndAlso String.Compare(lu.LookupKey.Substring(0, 6), "extend", True) = 0 Then
                            Dim iNewDays As Integer = 0
                            Dim strComplianceType As String = ComplianceType
                            If lu.LookupKey.Contains("|") Then
                                Dim strParts() As String = lu.LookupKey.Split("|".ToCharArray)
                                iNewDays = CIntFromString(strParts(0).Substring(6))
                                strComplianceType = strParts(1)
                            Else
                                iNewDays = CIntFromString(lu.LookupKey.Substring(6))
                            End If
                            ' A day count of 0 or less leaves only the new action stored, with no
                            ' completion and no follow-up row.
                            If iNewDays > 0 Then
                                ' This row is completed and saved before the follow-up row is
                                ' created.
                                CompleteDate = _DB.GetCurrentDateTime
                                Complete = True
                                Save()
                                Dim CC As cCaseCompliance = ParentCaseCompliances.CreateNew()
                                With CC
                                    .ComplianceType = strComplianceType
                                    Dim dtStart As Date = If(ExtendFromToday, _DB.GetCurrentDateTime.Date, RequiredBy)
                                    .CaseFeeID = CaseFeeID
                                    .CaseChargeID = CaseChargeID
                                    ' For example, a start date plus 30 days is passed to
                                    ' GetNextNonWeekendNonHolidayDate, and the second assignment
                                    ' replaces the first. CaseFeeID is set before this, so the
                                    ' RequiredBy setter can carry the date to the fee.
                                    .RequiredBy = DateAdd(DateInterval.Day, iNewDays, dtStart)
                                    .RequiredBy = GlobalClass.GetNextNonWeekendNonHolidayDate(.RequiredBy)
                                    .Complete = False
                                    .CompleteDate = Date.MinValue
                                    .CaseID = CaseID
                                    .ExtendFromToday = False
                                    .Save()
                                End With
                                ' Callers read NewCreatedComplianceID after setting the action to
                                ' find the row that was created.
                                NewCreatedComplianceID = CC.CaseComplianceID
                            End If
                        End If
                    End If
                End If
            Else
                MyBase.ComplianceAction = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Shows in advance the date an extension would produce: the lookup's extension days are added
    ''' to RequiredBy and the result goes through the holiday adjustment. ExtendFromToday is
    ''' ignored. With no extension days, RequiredBy is returned; assigned values are discarded.
    ''' </summary>
    Public Property GetExtendedToDate As Date
        Get
            Dim iDays As Integer = GlobalClass.Lookups.GetExtensionDaysByCodeAndGroup(ComplianceAction, "ComplianceAction")
            If iDays > 0 Then
                Dim dtDate As Date = DateAdd(DateInterval.Day, iDays, RequiredBy)
                dtDate = GlobalClass.GetNextNonWeekendNonHolidayDate(dtDate)
                Return dtDate
            End If
            Return RequiredBy
        End Get
        Set(ByVal value As Date)

        End Set
    End Property

    Public Property ExtendFromToday As Boolean
        Get
            Return _extendFromToday
        End Get
        Set(ByVal value As Boolean)
            _extendFromToday = value
        End Set
    End Property

    ''' <summary>
    ''' Adding, changing or removing a required-amount child recomputes the balance.
    ''' </summary>
    Private Sub cCaseCompliance_ChildAdded(sender As Object, e As SharedRemoting.ItemAddedEventArgs) Handles MyBase.ChildAdded
        If TypeOf e.ItemAdded Is cCaseComplianceRequiredAmount Then
            SetRequiredBalance()
        End If
    End Sub
    Private Sub cCaseCompliance_ChildChanged(sender As Object, e As SharedRemoting.BaseItemChangedEventArgs) Handles MyBase.ChildChanged
        If TypeOf e.Item Is cCaseComplianceRequiredAmount Then
            SetRequiredBalance()
        End If
    End Sub
    ''' <summary>
    ''' The compliance type shows a required amount when it is found by ComplianceTypeID, or by
    ''' ComplianceType code when there is no ID. Then balance is RequiredAmount minus
    ''' AmountReceived, floored at 0: for example 100 and 40 give 60, while 100 and 130 give 0.
    ''' Otherwise the balance is 0. Every call ends by saving the row.
    ''' </summary>
    Private Sub SetRequiredBalance()
        Dim bResult As Boolean = False
        If ComplianceTypeID > 0 Then
            If GlobalClass.ComplianceTypes.Contains(ComplianceTypeID) Then
                If GlobalClass.ComplianceTypes.Item(ComplianceTypeID).ShowRequired Then
                    bResult = True
                End If
            End If
        ElseIf Me.ComplianceType.Trim.Length > 0 Then
            If GlobalClass.ComplianceTypes.GetByComplianceTypeCode(Me.ComplianceType) IsNot Nothing AndAlso GlobalClass.ComplianceTypes.GetByComplianceTypeCode(Me.ComplianceType).ShowRequired = True Then
                bResult = True
            End If
        End If
        If bResult = True Then
            RequiredBalance = RequiredAmount - CaseComplianceRequiredAmounts.AmountReceived
            If RequiredBalance < 0 Then RequiredBalance = 0
        Else
            RequiredBalance = 0
        End If
        Save()
    End Sub
    Private Sub SetRequiredAmount()
        Dim bResult As Boolean = False
        ' This branch needs both IDs. When either is 0, the type code decides instead, and that
        ' path does not check CaseFeeID.
        If ComplianceTypeID > 0 AndAlso CaseFeeID > 0 Then
            If GlobalClass.ComplianceTypes.Contains(ComplianceTypeID) Then
                If GlobalClass.ComplianceTypes.Item(ComplianceTypeID).ShowRequired Then
                    bResult = True
                End If
            End If
        ElseIf Me.ComplianceType.Trim.Length > 0 Then
            If GlobalClass.ComplianceTypes.GetByComplianceTypeCode(Me.ComplianceType) IsNot Nothing AndAlso GlobalClass.ComplianceTypes.GetByComplianceTypeCode(Me.ComplianceType).ShowRequired = True Then
                bResult = True
            End If
        End If
        If bResult = True Then
            Dim bFound As Boolean = False
            ' The fee's TotalFee is taken from the parent case's loaded fees when present, and
            ' otherwise from a separate load of the fee by ID.
            If ParentCaseCompliances IsNot Nothing AndAlso ParentCaseCompliances.ParentCase IsNot Nothing Then
                Dim CaseFee As cCaseFee = (From item In ParentCaseCompliances.ParentCase.CaseFees Where item.CaseFeeID = CaseFeeID).FirstOrDefault
                If CaseFee IsNot Nothing Then
                    bFound = True
                    RequiredAmount = CaseFee.TotalFee
                End If
            End If
            If Not bFound Then
                Using cf As New cCaseFee(_DB_, GlobalClass)
                    cf.Load(CaseFeeID)
                    If cf.ID > 0 Then
                        RequiredAmount = cf.TotalFee
                    End If
                End Using
            End If
            ' RequiredUnits becomes the code of the ComplianceUnits lookup whose key is "fee"
            ' (trimmed, any case). It is left unchanged when no such lookup exists.
            If GlobalClass.Lookups.Where(Function(x) x.LookupGroup = "ComplianceUnits" AndAlso x.LookupKey.Trim.ToLower = "fee").Count > 0 Then
                RequiredUnits = (GlobalClass.Lookups.Where(Function(x) x.LookupGroup = "ComplianceUnits" AndAlso x.LookupKey.Trim.ToLower = "fee").FirstOrDefault.Code)
            End If
        Else
            RequiredAmount = 0
        End If
    End Sub
    Private Sub cCaseCompliance_ChildRemoved(sender As Object, e As SharedRemoting.ItemRemovedEventArgs) Handles MyBase.ChildRemoved
        If TypeOf e.ItemRemoved Is cCaseComplianceRequiredAmount Then
            SetRequiredBalance()
        End If
    End Sub

    ''' <summary>
    ''' Reopening a row that was at action 3 moves it to 2, and the next Save keeps 2 because only 0
    ''' is promoted.
    ''' </summary>
    Private Sub cCaseCompliance_CompleteChanged(sender As Object, e As EventArgs) Handles Me.CompleteChanged
        If Complete = False Then
            If TCATSD6Action = 3 Then
                TCATSD6Action = 2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disposes the cached recurrence together with this row.
    ''' </summary>
    Private Sub cCaseCompliance_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        If _recurrence IsNot Nothing Then
            _recurrence.Dispose()
            _recurrence = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A change to CaseFeeID recomputes RequiredAmount. A change to RequiredAmount recomputes and
    ''' saves the balance, so a fee change can lead on to a balance update.
    ''' </summary>
    Private Sub cCaseCompliance_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles MyBase.PropertyChanged
        If e.PropertyName = "RequiredAmount" Then
            SetRequiredBalance()
        ElseIf e.PropertyName = "CaseFeeID" Then
            SetRequiredAmount()
        End If
    End Sub
    ''' <summary>
    ''' Every change of TCATSD6Action is reported to the parent case.
    ''' </summary>
    Private Sub cCaseCompliance_TCATSD6ActionChanged(sender As Object, e As EventArgs) Handles Me.TCATSD6ActionChanged
        ParentCaseCompliances.ParentCase.TCATSFlagChanged()
    End Sub
    ''' <summary>
    ''' Loads the recurrence by this row's table name and ID the first time it is needed. A failed
    ''' load (ID 0 or less) is disposed and Nothing is returned, so the next access tries again.
    ''' </summary>
    Public ReadOnly Property Recurrence As cRecurrence Implements IRecurrence.Recurrence
        Get
            If _recurrence Is Nothing Then
                _recurrence = New cRecurrence(_DB, GlobalClass)
                _recurrence.LoadBySourceTableNameSourceTableID(GetTableName, ID)
                If _recurrence.ID <= 0 Then ' load was not successful, dispose and set back to a nullptr - Nothing
                    _recurrence.Dispose()
                    _recurrence = Nothing
                End If
            End If
            Return _recurrence
        End Get
    End Property

    Public Function GetTableName() As String Implements IRecurrence.GetTableName
        Return MyBase.GetTableName
    End Function

    Public Function ID() As Integer Implements IRecurrence.ID
        Return MyBase.ID
    End Function

    ''' <summary>
    ''' Replaces the cached recurrence; the next Save points it at this row's table and ID.
    ''' </summary>
    Public Sub SetRecurrence(rec As cRecurrence) Implements IRecurrence.SetRecurrence
        _recurrence = rec
    End Sub

    ''' <summary>
    ''' Does nothing without a parent case or a recurrence. Otherwise it creates and saves one new
    ''' row per entry in Recurrence.AllDates, copying type, type ID, charge and fee, with RequiredBy
    ''' set to that entry's date. This row is left unchanged.
    ''' </summary>
    Public Sub CreateRecurringCompliances()
        If ParentCaseCompliances IsNot Nothing AndAlso ParentCaseCompliances.ParentCase IsNot Nothing Then
            If Recurrence IsNot Nothing Then
                Dim ccNew As cCaseCompliance = Nothing
                For Each dtKey In Recurrence.AllDates.Keys
                    ccNew = ParentCaseCompliances.ParentCase.CaseCompliances.CreateNew()
                    ccNew.ComplianceType = ComplianceType
                    ccNew.ComplianceTypeID = ComplianceTypeID
                    ccNew.RequiredBy = Recurrence.AllDates.Item(dtKey)
                    ccNew.CaseChargeID = CaseChargeID
                    ccNew.CaseFeeID = CaseFeeID
                    ccNew.Save()
                Next
            End If
        End If
    End Sub
End Class
