Imports System.Collections.Generic


Imports FENRIZA.Court.Constants
Imports System.ComponentModel
Imports FENRIZA.Utilities.Extensions
Imports System.Collections.Specialized
Imports System.Linq

''' <summary> Stores information about the sentencing for a case charge. - Collection of cCaseChargeSentence objects for tblCaseChargeSentence Table </summary>
<System.ComponentModel.Description("Stores information about the sentencing for a case charge. - Collection of cCaseChargeSentence objects for tblCaseChargeSentence Table")> _
Public Class cCaseChargeSentences
    Inherits cBaseCaseChargeSentences

    ''' <summary> creates a new class object cCaseChargeSentences</summary>
    ''' <param name="pDB">the active database connection object</param>
    ''' <param name="pGlobal">the global class object</param>
    ''' <remarks> New(_DB_,_GlobalClass) is required for use, every constructor should use this.</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <remarks> use in .Net Windows-form application and webpages UI, it calls New(_DB_,_GlobalClass) automatically in those cases.
    ''' using this constructor on the web will cause a failure error due to the asp you are running to have all banners and forms every asp runs </remarks>
    <System.Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns the first Active sentence. When there is none, including on an empty collection,
    ''' it creates one, links it to the parent charge if present, marks it Active and saves it
    ''' at once. A plain read can therefore write a row.
    ''' </summary>
    Public Function GetCurrentSentencing() As cCaseChargeSentence
        For Each lSentence As cCaseChargeSentence In Me
            If lSentence.Active = True Then
                Return lSentence
            End If
        Next
        GetCurrentSentencing = CreateNew()
        With GetCurrentSentencing
            If ParentCaseCharge IsNot Nothing Then .CaseChargeID = ParentCaseCharge.ID
            .Active = True
            .Save()
        End With
    End Function

End Class

''' <summary> Stores information about the sentencing for a case charge. - Individual Row Class for the tblCaseChargeSentence Table </summary>
<System.ComponentModel.Description("Stores information about the sentencing for a case charge. - Individual Row Class for the tblCaseChargeSentence Table")> _
Public Class cCaseChargeSentence
    Inherits cBaseCaseChargeSentence

    ''' <summary> creates a new class object cCaseChargeSentence</summary>
    ''' <param name="pDB">the active database connection object</param>
    ''' <param name="pGlobal">the global class object</param>
    ''' <remarks> New(_DB_,_GlobalClass) is required for use, every constructor should use this.</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <remarks> use in .Net Windows-form application and webpages UI, it calls New(_DB_,_GlobalClass) automatically in those cases.
    ''' using this constructor on the web will cause a failure error due to the asp you are running to have all banners and forms every asp runs </remarks>
    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property SentencestatusDescription() As String
        Get
            Dim lLookup As cLookup = Nothing
            ' A SentenceStatus of zero or less skips the lookup. Both that case and a missing
            ' lookup give String.Empty.
            If SentenceStatus > 0 Then
                lLookup = GlobalClass.Lookups.GetByCodeLookupGroup(SentenceStatus.ToString(), "SentenceStatus")
            End If
            If lLookup IsNot Nothing Then
                Return lLookup.Description
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public ReadOnly Property ParentCaseCharge() As cCaseCharge
        Get

            If Me.ParentCaseChargeSentences IsNot Nothing AndAlso ParentCaseChargeSentences.ParentCaseCharge IsNot Nothing Then
                Return ParentCaseChargeSentences.ParentCaseCharge
            Else
                Return Nothing
            End If

        End Get
    End Property

    Public Property RequiredBy() As DateTime
        Get
            ' The value is stored on the parent charge. Without a parent, the getter returns
            ' Nothing, which for DateTime is DateTime.MinValue, and the setter drops the
            ' value.
            If ParentCaseCharge IsNot Nothing Then
                Return ParentCaseCharge.RequiredBy
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As DateTime)
            If ParentCaseCharge IsNot Nothing Then
                ParentCaseCharge.RequiredBy = Value
            End If
        End Set
    End Property

    Public ReadOnly Property TotalCourtCostsAndFine() As Decimal
        Get
            ' For example, 150 in court costs and a 300 fine give 450.
            Return CourtCostAmount + FineAmount
        End Get
    End Property

    ''' <summary>
    ''' Fields are copied from the charge before the child lists are matched to it. Save runs
    ''' even when pcc is Nothing.
    ''' </summary>
    Public Sub Synchronize(ByVal pcc As cCaseCharge)
        If pcc IsNot Nothing Then
            CopyFromCaseCharge(pcc)
            SynchronizeSentenceProvisions(pcc.CaseChargeSentenceProvisions)
            SynchronizeSpecialSentenceProvisions(pcc.CaseChargeSpecialSentenceProvisions)
            SynchronizeProbationConditions(pcc.CaseChargeProbationConditions)
            SynchronizeSentenceStatuses(pcc.CaseChargeSentenceStatuses)
        End If
        Me.Save()
    End Sub

    Public Sub SynchronizeProbationConditions(ByVal pprobConds As cCaseChargeProbationConditions)
        ' Make the probation conditions for this sentence match the list provided
        Me.CaseChargeSentenceProbationConditions.Synchronize(pprobConds, Me.ID)
    End Sub

    Public Sub SynchronizeSpecialSentenceProvisions(ByVal pspecialSentProvs As cCaseChargeSpecialSentenceProvisions)
        ' Make the special sentence provisions for this sentence match the list provided
        Me.CaseChargeSentenceSpecialSentenceProvisions.Synchronize(pspecialSentProvs, Me.ID)
    End Sub

    Public Sub SynchronizeSentenceProvisions(ByVal pSentProvs As cCaseChargeSentenceProvisions)
        ' Make the sentence provisions for this sentence match the list provided
        Me.CaseChargeSentenceSentenceProvisions.Synchronize(pSentProvs, Me.ID)
    End Sub

    Public Sub SynchronizeSentenceStatuses(ByVal pSentStatuses As cCaseChargeSentenceStatuses)
        ' Make the sentence statuses for this sentence match the list provided
        Me.CaseChargeSentenceSentenceStatuses.Synchronize(pSentStatuses, Me.ID)
    End Sub

    ''' <summary>
    ''' Saves the four child collections first and this row last. It returns the sum of what
    ''' each Save returns.
    ''' </summary>
    Public Overrides Function Save() As Integer
        Save = 0
        Save = Save + CaseChargeSentenceProbationConditions.Save()
        Save = Save + CaseChargeSentenceSentenceProvisions.Save()
        Save = Save + CaseChargeSentenceSpecialSentenceProvisions.Save()
        Save = Save + CaseChargeSentenceSentenceStatuses.Save()
        Save = Save + MyBase.Save()
    End Function

    Public Sub CopyToCaseCharge(ByVal pcc As cCaseCharge)
        ' Move all matching fields to the corresponding cCaseCharge
        With pcc
            ' Exceptions
            ' Set up an array of fields not to move

            Dim lnotFields() As String = {"CaseChargeSentenceID", "CaseChargeID", "CourtStatuteID", "Active", "RecommendationDate", _
                                          "RecommendedByID", "CreateByUserID", "CreateDate", "ModifyByUserID", "ModifyDate", "SentenceAction", _
                                          "SentenceActionDate"}
            ' This exclusion list must match the one in CopyFromCaseCharge, or the two copies
            ' stop mirroring each other. Names are matched case-sensitively by Contains. This
            ' sentence's columns drive the loop, and only those the charge also has are
            ' copied.
            Dim lc As Collections.ArrayList = DBColumnProperties()

            For Each lp As PropertyDescriptor In lc
                If lnotFields.Contains(lp.Name) = False Then
                    If .FieldExists(lp.Name) Then
                        .FieldByName(lp.Name) = Me.FieldByName(lp.Name)
                    End If
                End If
            Next

            lc.Clear()
            lc = Nothing

        End With
    End Sub
    Public Sub CopyFromCaseCharge(ByVal pcc As cCaseCharge)
        ' Copy from the corresponding cCaseCharge
        With pcc
            ' Exceptions
            ' Set up an array of fields not to move

            Dim lnotFields() As String = {"CaseChargeSentenceID", "CaseChargeID", "CourtStatuteID", "Active", "RecommendationDate", _
                                          "RecommendedByID", "CreateByUserID", "CreateDate", "ModifyByUserID", "ModifyDate", "SentenceAction", _
                                          "SentenceActionDate"}
            ' Here the charge's columns drive the loop, and only those this sentence also has
            ' are written.
            Dim lc As Collections.ArrayList = .DBColumnProperties()

            For Each lp As PropertyDescriptor In lc
                If lnotFields.Contains(lp.Name) = False Then
                    If Me.FieldExists(lp.Name) Then
                        Me.FieldByName(lp.Name) = pcc.FieldByName(lp.Name)
                    End If
                End If
            Next

            lc.Clear()
            lc = Nothing

        End With
    End Sub

    Public Event ADISchoolSelectedChanged As EventHandler
    Public Property ADISchoolSelected() As Boolean
        Get
            ' Uses the first lookup in group "sentenceprovision" whose key starts with
            ' "adischool", both compared after ToLower and Trim. The code is compared with
            ' SentenceProvision1 ignoring case. With no such lookup the property is always
            ' False.
            Dim llook As cLookup = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower.Trim = "sentenceprovision" And x.LookupKey.ToLower.Trim.StartsWith("adischool") Select x).FirstOrDefault
            If llook IsNot Nothing Then
                Return String.Compare(SentenceProvision1, llook.Code, True) = 0
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            'since there is a CaseChargeSentenceProvisions object assigned to every sentence, to make it concise, I will use it to work with this ADISchool field

            Dim lcol As New NameValueCollection
            Dim llook As cLookup
            If value Then
                ' Only the True branch clears the other school, so the ADI and BDI setters
                ' never call each other in a loop. The clear deletes every provision row, so
                ' it runs before this school's row is written.
                BDISchoolSelected() = False

                llook = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower.Trim = "sentenceprovision" And x.LookupKey.ToLower.Trim.StartsWith("adischool") Select x).FirstOrDefault
                If llook IsNot Nothing Then
                    SentenceProvision1 = llook.Code
                    lcol.Add(llook.Code, llook.Description)
                    ' EditSentenceProvisions makes the provision rows match lcol, so every
                    ' other provision on this sentence is removed in favour of this single
                    ' code.
                    CaseChargeSentenceSentenceProvisions.EditSentenceProvisions(lcol)
                Else
                    ' With no matching lookup, True acts like False: the field is cleared and
                    ' the empty lcol deletes every provision row.
                    SentenceProvision1 = String.Empty
                    CaseChargeSentenceSentenceProvisions.EditSentenceProvisions(lcol)
                End If
            Else
                SentenceProvision1 = String.Empty
                ' An empty collection deletes every provision row of this sentence.
                CaseChargeSentenceSentenceProvisions.EditSentenceProvisions(lcol)
            End If

            ' Raised on every set, even when the value did not change.
            RaiseEvent ADISchoolSelectedChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Event BDISchoolSelectedChanged As EventHandler
    Public Property BDISchoolSelected() As Boolean
        Get

            ' Same lookup rule as ADISchoolSelected, with the key prefix "bdischool" and the
            ' field SentenceProvision2.
            Dim llook As cLookup = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower.Trim = "sentenceprovision" And x.LookupKey.ToLower.Trim.StartsWith("bdischool") Select x).FirstOrDefault
            If llook IsNot Nothing Then
                Return String.Compare(SentenceProvision2, llook.Code, True) = 0
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)

            Dim lcol As New NameValueCollection

            Dim llook As cLookup
            If value Then
                ' The ADI setter's False branch does not touch BDISchoolSelected, so this
                ' cannot recurse. As in the ADI setter, the clear comes before this row.
                ADISchoolSelected() = False

                llook = (From x In GlobalClass.Lookups Where x.LookupGroup.ToLower.Trim = "sentenceprovision" And x.LookupKey.ToLower.Trim.StartsWith("bdischool") Select x).FirstOrDefault
                If llook IsNot Nothing Then
                    SentenceProvision2 = llook.Code
                    lcol.Add(llook.Code, llook.Description)
                    CaseChargeSentenceSentenceProvisions.EditSentenceProvisions(lcol)
                Else
                    SentenceProvision2 = String.Empty
                    CaseChargeSentenceSentenceProvisions.EditSentenceProvisions(lcol)
                End If

            Else

                SentenceProvision2 = String.Empty
                CaseChargeSentenceSentenceProvisions.EditSentenceProvisions(lcol)
            End If
            RaiseEvent BDISchoolSelectedChanged(Me, EventArgs.Empty)
        End Set
    End Property

End Class

''' <summary> Stores information regarding sentence provisions for a casecharge. - Collection of cCaseChargeSentenceProvision objects for tblCaseChargeSentenceProvision Table </summary>
<System.ComponentModel.Description("Stores information regarding sentence provisions for a casecharge. - Collection of cCaseChargeSentenceProvision objects for tblCaseChargeSentenceProvision Table")> _
Public Class cCaseChargeSentenceProvisions
    Inherits cBaseCaseChargeSentenceProvisions

    ''' <summary> creates a new class object cCaseChargeSentenceProvisions</summary>
    ''' <param name="pDB">the active database connection object</param>
    ''' <param name="pGlobal">the global class object</param>
    ''' <remarks> New(_DB_,_GlobalClass) is required for use, every constructor should use this.</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)

    End Sub

    ''' <remarks> use in .Net Windows-form application and webpages UI, it calls New(_DB_,_GlobalClass) automatically in those cases.
    ''' using this constructor on the web will cause a failure error due to the asp you are running to have all banners and forms every asp runs </remarks>
    <System.Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Makes the rows match the keys of pcol. Matching rows are kept, unused rows are renamed
    ''' to new keys, and remaining keys get new rows. Leftover rows are deleted, then Sequence
    ''' is renumbered from 1 and saved. An empty pcol deletes every row. NameValueCollection
    ''' keys are distinct, so pcol cannot bring duplicates.
    ''' </summary>
    Public Sub EditSentenceProvisions(ByVal pcol As NameValueCollection)
        ' Every row starts as unused. The loop below marks the ones whose provision is still
        ' in pcol.
        SetUsedOnRecords(False)
        Dim lprovision As cCaseChargeSentenceProvision = Nothing
        For Each lkey As String In pcol.Keys
            lprovision = Me.GetBySentenceProvision(lkey)
            If lprovision Is Nothing Then

            Else
                lprovision.Used = True
            End If
        Next
        Dim laddprovisions As New List(Of String)
        For Each lKey As String In pcol.Keys
            lprovision = Me.GetBySentenceProvision(lKey)
            If lprovision Is Nothing Then
                ' Insert(0) reverses the key order, and the loops below walk from the end, so
                ' new keys are handled in pcol order. Example: new keys A, B, C are stored as
                ' C, B, A, and index 2 (A) is taken first.
                laddprovisions.Insert(0, lKey)
            End If
        Next

        If laddprovisions.Count > 0 Then
            ' A free row is reused by renaming its SentenceProvision rather than deleted and
            ' replaced. A key that finds no free row stays in the list for the next step.
            For I As Integer = laddprovisions.Count - 1 To 0 Step -1
                For Each lsvc As cCaseChargeSentenceProvision In Me
                    If lsvc.Used = False Then
                        lsvc.SentenceProvision = laddprovisions(I)
                        lsvc.Used = True
                        laddprovisions.RemoveAt(I)
                        Exit For
                    End If
                Next

            Next
        End If

        If laddprovisions.Count > 0 Then
            For I As Integer = laddprovisions.Count - 1 To 0 Step -1
                lprovision = Me.CreateNew
                With lprovision
                    ' New rows go after the highest existing Sequence. Any gaps are closed by
                    ' Resequence at the end.
                    .Sequence = Me.GetNextSequence

                    ' The new row is linked to whichever owner this list has, a charge or a
                    ' recommendation.
                    If TypeOf Me.ParentItem Is cCaseCharge Then
                        .CaseChargeID = Me.ParentCaseCharge.CaseChargeID
                    ElseIf TypeOf Me.ParentItem Is cCaseChargeRecommendation Then
                        .CaseChargeRecommendationID = Me.ParentItem.ID
                    End If
                    .Used = True
                    .SentenceProvision = laddprovisions(I)
                End With

                laddprovisions.RemoveAt(I)

            Next
        End If
        ' Walked from the end, so the indexes still to be visited stay valid if a deletion
        ' removes a row.
        For I As Integer = Me.Count - 1 To 0 Step -1
            Dim lcase As cCaseChargeSentenceProvision = Me.ElementAt(I)
            If lcase.Used = False Then
                lcase.Delete(False)
            End If
        Next
        ' Renumbers without gaps, so 1, 3, 7 become 1, 2, 3.
        Resequence()
    End Sub


    Private Sub SetUsedOnRecords(ByVal pbool As Boolean)
        For Each lrecord As cCaseChargeSentenceProvision In Me
            lrecord.Used = pbool
        Next
    End Sub

    ''' <summary>
    ''' Sorts the collection by Sequence as a side effect. It returns 1 for an empty list, and 6
    ''' for the sequences 1, 2, 5.
    ''' </summary>
    Public Function GetNextSequence() As Integer
        If Me.Count > 0 Then
            Sort("Sequence")
            GetNextSequence = Me.Items(Me.Count - 1).Sequence + 1
        Else
            Return 1
        End If
    End Function
    Public Sub Resequence()
        Sort("Sequence")
        For I As Integer = 0 To Me.Count - 1
            Me.Items(I).Sequence = I + 1
        Next
        Save()
    End Sub
End Class


''' <summary> Stores information regarding sentence provisions for a casecharge. - Individual Row Class for the tblCaseChargeSentenceProvision Table </summary>
<System.ComponentModel.Description("Stores information regarding sentence provisions for a casecharge. - Individual Row Class for the tblCaseChargeSentenceProvision Table")> _
Public Class cCaseChargeSentenceProvision
    Inherits cBaseCaseChargeSentenceProvision

    ''' <summary> creates a new class object cCaseChargeSentenceProvision</summary>
    ''' <param name="pDB">the active database connection object</param>
    ''' <param name="pGlobal">the global class object</param>
    ''' <remarks> New(_DB_,_GlobalClass) is required for use, every constructor should use this.</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)
        ' Rows start as used. EditSentenceProvisions clears the flag on all rows before
        ' marking the ones to keep.
        _used = True
    End Sub

    ''' <remarks> use in .Net Windows-form application and webpages UI, it calls New(_DB_,_GlobalClass) automatically in those cases.
    ''' using this constructor on the web will cause a failure error due to the asp you are running to have all banners and forms every asp runs </remarks>
    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        _used = True
    End Sub
    Private _used As Boolean
    Public Property Used() As Boolean
        Get
            Return _used
        End Get
        Set(ByVal value As Boolean)
            _used = value
        End Set
    End Property

    Private Sub HandlePropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles MyBase.PropertyChanged

        Select Case e.PropertyName
            Case "SentenceProvision"
                'Needed to deal with charges that were combined by not calculating the fine or time, we need to calculated when the first provision is set

                If Me.ParentCaseChargeSentenceProvisions IsNot Nothing AndAlso Me.ParentCaseChargeSentenceProvisions.ParentCaseCharge IsNot Nothing Then
                    ' Rows with no parent collection or no parent charge do not notify.
                    ' Renaming a reused row in EditSentenceProvisions also comes through here
                    ' whenever the base raises the change.
                    Me.ParentCaseChargeSentenceProvisions.ParentCaseCharge.JailBookingDataChanged()
                End If

        End Select

    End Sub


End Class
