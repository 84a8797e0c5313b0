' Business-layer classes for a case's reopen records and its tasks. A reopens collection answers
' questions about which reopen is still open and which closed last, and can stamp or move dates on
' those rows. Each reopen row overrides its two date setters, so a real change can move the parent
' case between "REOP" and "CLOS". A history object turns a reopens collection into a list of
' reopen/close snapshots using one of three settings-chosen methods. Building it trims times off
' reopen dates and leaves the collection sorted by reopen date descending, which later order-based
' lookups then see. A task collection adds lookups by task type.
Imports System.Collections.ObjectModel
Imports System.Text
Imports System.Threading
Imports FENRIZA.Lib.Text
Imports FENRIZA.Utilities
Imports FENRIZA.Utilities.Extensions

#Region "Helper Classes"

<System.ComponentModel.Description("(tblCaseReopen table has no MS_Description Extended Property) - Collection of cCaseReopen objects for tblCaseReopen Table")>
Public Class cCaseReopens
    Inherits cBaseCaseReopens

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _caseReopenHistory = Nothing
    End Sub

    ''' <summary>
    ''' ONLY USE THIS SUB NEW IF IN BLL cGLOBAL, doing so anywhere else will cause web version to crash
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
        _caseReopenHistory = Nothing
    End Sub

    ''' <summary>
    ''' Counts reopen-to-charge links across every reopen in this collection that point at the given
    ''' case charge ID. For example, if two reopens each link charge 7, then pID 7 returns 2, and an
    ''' ID nobody links returns 0.
    ''' </summary>
    Public Overloads ReadOnly Property CaseChargeCount(ByVal pID As Integer) As Integer
        Get
            Dim iresult As Integer = 0

            For Each reopen As cCaseReopen In Me
                For Each reopenCharge As cCaseReopenCaseCharge In reopen.CaseReopenCaseCharges
                    If reopenCharge.CaseChargeID = pID Then
                        iresult = iresult + 1
                    End If
                Next
            Next
            Return iresult
        End Get
    End Property

#Region "History"

#Region "Properties"
    ''' <summary>
    ''' Holds the history built by the last read of CaseReopenHistory. That property disposes and
    ''' replaces it on every read, and ResetReopenHistory disposes it and clears it.
    ''' </summary>
    Private _caseReopenHistory As cCaseReopenAndReopenCloseHistory = Nothing

    ''' <summary>
    ''' Each read builds a fresh history through CaseReopenHistory. That re-sorts this collection
    ''' and can change reopen dates, so the call is not free of side effects.
    ''' </summary>
    Public ReadOnly Property ReopenHistory As String
        Get
            Return CaseReopenHistory.HistoryText
        End Get
    End Property

    ''' <summary>
    ''' Uses the default Date (Nothing) to mean the reopen was never closed. Only those rows are
    ''' counted.
    ''' </summary>
    Public ReadOnly Property UnclosedReopensCount As Integer
        Get
            Dim iResult As Integer = 0

            For Each creopen As cCaseReopen In Me
                If creopen.ReopenCloseDate = Nothing Then
                    iResult += 1
                End If
            Next
            Return iResult
        End Get
    End Property

    ''' <summary>
    ''' Starts from the default Date, so with no rows, or no closed rows, the result is the default
    ''' Date.
    ''' </summary>
    Public ReadOnly Property MaxReopenClosedDate As Date
        Get
            Dim dResult As Date = Nothing

            For Each creopen As cCaseReopen In Me
                If creopen.ReopenCloseDate > dResult Then
                    dResult = creopen.ReopenCloseDate
                End If
            Next
            Return dResult
        End Get
    End Property

    ''' <summary>
    ''' Every read disposes the previous history and builds a new one with the configured method. A
    ''' reference kept from an earlier read is therefore disposed by the next read. The constructor
    ''' also sorts this collection and truncates reopen dates.
    ''' </summary>
    Public ReadOnly Property CaseReopenHistory() As cCaseReopenAndReopenCloseHistory
        Get
            If _caseReopenHistory IsNot Nothing Then _caseReopenHistory.Dispose()
            _caseReopenHistory = Nothing
            _caseReopenHistory = New cCaseReopenAndReopenCloseHistory(Me, GlobalClass.Settings.ReopenDateMethod)
            Return _caseReopenHistory
        End Get
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Stamps pDate on each open row and saves each one. Every assignment passes through the
    ''' ReopenCloseDate setter. With three open rows, the first two leave the case alone because
    ''' open reopens remain. Closing the third brings UnclosedReopensCount to 0, and the case
    ''' becomes "CLOS".
    ''' </summary>
    Public Sub CloseAllReopens(pDate As Date)
        For i = 0 To Count() - 1
            If Me.Items(i).ReopenCloseDate = Nothing Then
                Me.Items(i).ReopenCloseDate = pDate
                Me.Items(i).Save()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Releases the cached history without building a new one; the next CaseReopenHistory read
    ''' rebuilds it.
    ''' </summary>
    Public Sub ResetReopenHistory()
        If _caseReopenHistory IsNot Nothing Then
            _caseReopenHistory.Dispose()
            _caseReopenHistory = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns the first unclosed row in the collection's current order, which depends on the last
    ''' sort applied. It returns Nothing when every row is closed or the collection is empty.
    ''' </summary>
    Public Function FindUnclosedRecord() As cCaseReopen
        For i As Integer = 0 To Me.Count() - 1
            If Me.Items(i).ReopenCloseDate = Nothing Then
                Return Me.Items(i)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Picks the row with the latest close date. Strict &gt; means a tie keeps the earlier index.
    ''' Unclosed rows (default Date) never win, so this returns Nothing when nothing is closed.
    ''' </summary>
    Public Function FindMostRecentlyClosedRecord() As cCaseReopen
        Dim MaxReopenClosedDate As Date = Nothing
        Dim recIndex As Integer = -1

        For i As Integer = 0 To Me.Count() - 1
            If Me.Items(i).ReopenCloseDate > MaxReopenClosedDate Then
                MaxReopenClosedDate = Me.Items(i).ReopenCloseDate
                recIndex = i
            End If
        Next

        If recIndex >= 0 Then
            Return Me.Items(recIndex)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the default Date when no row is closed.
    ''' </summary>
    Public ReadOnly Property ReopenedClosedDate() As Date
        Get
            Dim tmpDate As Date = Nothing
            Dim cReopenClose As cCaseReopen = FindMostRecentlyClosedRecord()
            If cReopenClose IsNot Nothing Then tmpDate = cReopenClose.ReopenCloseDate
            cReopenClose = Nothing
            Return tmpDate
        End Get
    End Property

    ''' <summary>
    ''' Takes the reopen date of the first unclosed row only. When all rows are closed, the result
    ''' is the default Date rather than the latest reopen date.
    ''' </summary>
    Public ReadOnly Property ReopenDate() As Date
        Get
            Dim tmpDate As Date = Nothing
            Dim cReopenOpen As cCaseReopen = FindUnclosedRecord()
            If cReopenOpen IsNot Nothing Then tmpDate = cReopenOpen.ReopenDate
            cReopenOpen = Nothing
            Return tmpDate
        End Get
    End Property

    ''' <summary>
    ''' Ignores the default Date. Otherwise it moves the open row's reopen date, or, when all are
    ''' closed, the most recently closed row's. Nothing is saved here, and an empty collection is
    ''' left untouched.
    ''' </summary>
    Public Sub SetReopenDate(pDate As DateTime)
        If pDate = Nothing Then Exit Sub

        Dim cReopenOpen As cCaseReopen = FindUnclosedRecord()
        If cReopenOpen IsNot Nothing Then
            cReopenOpen.ReopenDate = pDate
        Else
            Dim cReopenClose As cCaseReopen = FindMostRecentlyClosedRecord()
            If cReopenClose IsNot Nothing Then cReopenClose.ReopenDate = pDate
        End If
    End Sub

    ''' <summary>
    ''' Unlike SetReopenDate, this accepts the default Date. Passing it to the most recently closed
    ''' row marks that row unclosed, and through SetCaseClosed the case goes back to "REOP".
    ''' </summary>
    Public Sub SetReopenCloseDate(pDate As DateTime)
        Dim cReopenOpen As cCaseReopen = FindUnclosedRecord()
        If cReopenOpen IsNot Nothing Then
            cReopenOpen.ReopenCloseDate = pDate
        Else
            Dim cReopenClose As cCaseReopen = FindMostRecentlyClosedRecord()
            If cReopenClose IsNot Nothing Then cReopenClose.ReopenCloseDate = pDate
        End If
    End Sub
#End Region

#End Region

End Class

<System.ComponentModel.Description("(tblCaseReopen table has no MS_Description Extended Property) - Individual Row Class for the tblCaseReopen Table")>
Public Class cCaseReopen
    Inherits cBaseCaseReopen

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub


    ''' <summary>
    ''' ONLY USE THIS SUB NEW IF IN BLL cGLOBAL, doing so anywhere else will cause web version to crash
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub


    Public ReadOnly Property ParentCase As cCase
        Get
            If ParentCaseReopens IsNot Nothing AndAlso ParentCaseReopens.ParentCase IsNot Nothing Then
                Return ParentCaseReopens.ParentCase
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resolves the reason code in the "ReopenReason" lookup group. A blank code or a missing
    ''' lookup gives an empty string.
    ''' </summary>
    Public ReadOnly Property ReopenReasonDescription As String
        Get
            Dim sTemp As String = String.Empty
            If ReopenReason.Trim.Length > 0 Then
                Dim lookup As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(ReopenReason, "ReopenReason")
                If lookup IsNot Nothing Then
                    sTemp = lookup.Description
                End If
                lookup = Nothing
            End If
            Return sTemp
        End Get
    End Property

    ''' <summary>
    ''' Same as ReopenReasonDescription but resolved in the "ReopenReasonCA" lookup group.
    ''' </summary>
    Public ReadOnly Property ReopenReasonCivilDescription As String
        Get
            Dim sTemp As String = String.Empty
            If ReopenReason.Trim.Length > 0 Then
                Dim lookup As cLookup = GlobalClass.Lookups.GetByCodeLookupGroup(ReopenReason, "ReopenReasonCA")
                If lookup IsNot Nothing Then
                    sTemp = lookup.Description
                End If
                lookup = Nothing
            End If
            Return sTemp
        End Get
    End Property

    ''' <summary>
    ''' Finds the parent case's rearrest tied to this reopen's ID; Nothing when no parent case is
    ''' reachable.
    ''' </summary>
    Public ReadOnly Property Rearrest() As cCaseRearrest
        Get
            If Me.ParentCaseReopens IsNot Nothing AndAlso Me.ParentCaseReopens.ParentCase IsNot Nothing Then
                Return Me.ParentCaseReopens.ParentCase.CaseRearrests.GetByCaseReopenID(Me.CaseReopenID)
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Counts through the parent case's own CaseReopens collection, not through ParentCaseReopens
    ''' directly. It returns 0 when no parent case is reachable.
    ''' </summary>
    Public ReadOnly Property NumberReopensNotClosedOnCase As Integer
        Get
            Dim ireopenCount As Integer = 0

            If ParentCaseReopens IsNot Nothing AndAlso ParentCaseReopens.ParentCase IsNot Nothing Then
                For Each creopen As cCaseReopen In ParentCaseReopens.ParentCase.CaseReopens
                    If creopen.ReopenCloseDate = Nothing Then ireopenCount += 1
                Next
            End If

            Return ireopenCount
        End Get
    End Property

    ''' <summary>
    ''' Lists the ChargeCount of each linked charge still present in the case's charges. For
    ''' example, links to charges with counts 1 and 3 give "Counts: 1, 3", and a single link gives
    ''' "Count: 1". Links whose charge is absent are skipped, and with none left, or no parent case,
    ''' the result is "NONE SELECTED".
    ''' </summary>
    Public ReadOnly Property ChargeText As String
        Get
            If ParentCaseReopens IsNot Nothing AndAlso ParentCaseReopens.ParentCase IsNot Nothing Then
                Dim sb As StringBuilder = New StringBuilder()
                Dim charges As cCaseCharges = ParentCaseReopens.ParentCase.CaseCharges
                Dim icount = 0

                For Each reopenCharge In CaseReopenCaseCharges
                    If charges.Contains(reopenCharge.CaseChargeID) Then
                        ' The separator is added only once the builder already holds an entry, so
                        ' the list never starts with a comma.
                        sb.AppendFormat("{0}{1}", IIf(sb.Length = 0, "", ", "), charges(reopenCharge.CaseChargeID).ChargeCount)
                        icount = icount + 1
                    End If
                Next
                charges = Nothing

                If icount > 1 Then
                    Return String.Format("Counts: {0}", sb.ToString())
                ElseIf icount = 1 Then
                    Return String.Format("Count: {0}", sb.ToString())
                Else
                    Return "NONE SELECTED"
                End If
            Else
                Return "NONE SELECTED"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Syncs this reopen's charge-link rows to the selection in three passes, reusing rows where it
    ''' can. Existing links are first marked needed only if their charge is selected. Each selected
    ''' charge without a link then takes over an unneeded row, or gets a new one. Leftover unneeded
    ''' rows are deleted and the collection saved. For example, links {A,B} and selection {B,C}: A's
    ''' row is repointed to C and nothing is deleted.
    ''' </summary>
    Public Sub EditCaseCharges(pselectedCharges As List(Of cCaseCharge))
        Dim newReopen As cCaseReopenCaseCharge = Nothing

        For Each reopen In Me.CaseReopenCaseCharges
            reopen.IsNeeded = False
            For Each charge As cCaseCharge In pselectedCharges
                If charge.CaseChargeID = reopen.CaseChargeID Then
                    reopen.IsNeeded = True
                    Exit For
                End If
            Next
        Next

        ' bfound True means the current selected charge still needs a link row; bfoundAnything
        ' records whether a spare row was reused for it.
        Dim bfound As Boolean = True
        Dim bfoundAnything As Boolean = False
        For Each charge As cCaseCharge In pselectedCharges
            bfound = False
            ' In this pass a Nothing entry leaves bfound False, so no row is made for it.
            If charge IsNot Nothing Then
                bfound = True
                bfoundAnything = False
                For Each reopen In Me.CaseReopenCaseCharges
                    If reopen.CaseChargeID = charge.CaseChargeID Then
                        bfound = False ' dont add this bc reopen cahrge object already exists
                        Exit For
                    End If
                Next
            End If

            If bfound = True Then
                ' need to create reopen
                For Each reopen In Me.CaseReopenCaseCharges
                    ' Reuses a row the first pass marked unneeded by repointing it to this charge.
                    ' That avoids a delete plus an insert.
                    If reopen.IsNeeded = False Then
                        reopen.CaseChargeID = charge.CaseChargeID
                        reopen.IsNeeded = True
                        bfoundAnything = True
                        Exit For
                    End If
                Next
                If bfoundAnything = False Then
                    ' No spare row was left, so a new link row is created for this reopen and
                    ' charge.
                    newReopen = Me.CaseReopenCaseCharges.CreateNew
                    With newReopen
                        .CaseReopenID = Me.CaseReopenID
                        .CaseChargeID = charge.CaseChargeID
                        .IsNeeded = True
                    End With
                End If
            End If
        Next

        ' Rows still unneeded after reuse belong to deselected charges and are deleted before the
        ' collection is saved.
        For Each reopen In Me.CaseReopenCaseCharges
            If reopen.IsNeeded = False Then
                reopen.Delete(False)
            End If
        Next

        Me.CaseReopenCaseCharges.Save()
    End Sub


    ''' <summary>
    ''' Compares before assigning, so the case status logic runs only on a real change. It is also
    ''' skipped on deleted rows and while SuppressDirty is True.
    ''' </summary>
    Public Overrides Property ReopenCloseDate As Date
        Get
            Return MyBase.ReopenCloseDate
        End Get
        Set(value As Date)
            Dim bdirty As Boolean = False
            If Me.ReopenCloseDate <> value Then bdirty = True
            ' The base value is stored before SetCaseClosed runs. That way UnclosedReopensCount
            ' already counts this row with its new close date.
            MyBase.ReopenCloseDate = value
            If bdirty = True AndAlso Me.IsDeleted = False AndAlso SuppressDirty = False Then SetCaseClosed()
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as ReopenCloseDate: a real change on a live row, outside SuppressDirty, runs
    ''' SetCaseReOpened.
    ''' </summary>
    Public Overrides Property ReopenDate() As Date
        Get
            Return MyBase.ReopenDate
        End Get
        Set(value As Date)
            Dim bdirty As Boolean = False
            If Me.ReopenDate <> value Then bdirty = True
            MyBase.ReopenDate = value
            If bdirty = True AndAlso Me.IsDeleted = False AndAlso SuppressDirty = False Then SetCaseReOpened()
        End Set
    End Property

    ''' <summary>
    ''' Keeps the parent case status in step with this row's close date. Setting a date on a
    ''' non-"CLOS" case with no open reopens left sets the case close date and "CLOS", and copies
    ''' the case judge to this row. An already "CLOS" case just takes the latest close date across
    ''' reopens. Clearing the date moves the case to "REOP" and clears its close date.
    ''' </summary>
    Private Sub SetCaseClosed()
        If ParentCaseReopens IsNot Nothing AndAlso ParentCaseReopens.ParentCase IsNot Nothing Then
            Dim pCase As cCase = ParentCaseReopens.ParentCase
            ' Comparing with Nothing means the close date is later than the default Date, that is,
            ' it is set.
            If Me.ReopenCloseDate > Nothing Then
                If pCase.CaseStatus <> "CLOS" Then
                    ' While any other reopen stays open the case is left as is; only closing the
                    ' last open one closes the case.
                    If pCase.CaseReopens.UnclosedReopensCount = 0 Then
                        pCase.ReOpenCloseDate = Me.ReopenCloseDate
                        pCase.CaseStatus = "CLOS"
                        Me.DispositionJudgeID = pCase.JudgeID
                    End If
                Else
                    ' This is simply changing case status back to CLOS
                    pCase.ReOpenCloseDate = pCase.CaseReopens.MaxReopenClosedDate
                    ' The judge is copied here as well, so this row's disposition judge matches
                    ' the case after a re-close.
                    Me.DispositionJudgeID = pCase.JudgeID
                End If
            Else
                If pCase.CaseStatus <> "REOP" Then
                    pCase.CaseStatus = "REOP"
                    pCase.ReOpenCloseDate = Nothing
                Else
                    ' do nothing
                End If
            End If
            pCase = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the new reopen date is set, the case is not already "REOP", and this row has
    ''' no close date. The case then takes "REOP", this reopen date and a cleared close date. An
    ''' already "REOP" case keeps its own reopen date.
    ''' </summary>
    Private Sub SetCaseReOpened()
        If ParentCaseReopens IsNot Nothing AndAlso ParentCaseReopens.ParentCase IsNot Nothing Then
            Dim pCase As cCase = ParentCaseReopens.ParentCase
            If Me.ReopenDate > Nothing Then
                If pCase.CaseStatus <> "REOP" Then
                    If Me.ReopenCloseDate = Nothing Then
                        pCase.CaseStatus = "REOP"
                        pCase.ReOpenDate = Me.ReopenDate
                        pCase.ReOpenCloseDate = Nothing
                    End If
                Else
                    ' This is simply changing case date, do not change status
                End If
            End If
        End If
    End Sub

End Class

''' <summary>
''' Builds snapshots of reopen and close dates from a reopens collection at construction. After that
''' they no longer follow the rows.
''' </summary>
Public Class cCaseReopenAndReopenCloseHistory
    Implements IDisposable
    Private _listReopenClose As List(Of cReopenClose) = New List(Of cReopenClose)
    ''' <summary>
    ''' Falls back to "2" unless the constructor receives "1", "2" or "3" after trimming. For
    ''' example, " 3 " becomes "3", and "4" keeps "2".
    ''' </summary>
    Private _methodName As String = "2"

    Public Sub New(pCaseReopens As cCaseReopens, methodName As String)
        If String.Compare(methodName.Trim(), "1", True) = 0 OrElse String.Compare(methodName.Trim(), "2", True) = 0 OrElse String.Compare(methodName.Trim(), "3", True) = 0 Then
            _methodName = methodName.Trim()
        End If
        DetermineHistory(pCaseReopens)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Reads the last entry. With method 1 that is the latest merged span; methods 2 and 3 only
    ''' ever add one entry.
    ''' </summary>
    Public ReadOnly Property ReopenDate As Date
        Get
            If ReopenCloses.Count > 0 Then
                Return ReopenCloses(ReopenCloses.Count - 1).ReopenDate

            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ReopenReason As String
        Get
            If ReopenCloses.Count > 0 Then
                Return ReopenCloses(ReopenCloses.Count - 1).ReopenReason
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Writes a "REOPENED" line per entry, plus a "REOPEN CLOSED" line when the entry has a close
    ''' date, each ending in a line feed. An entry built from an empty collection prints the default
    ''' date. Dates use the current culture's short format.
    ''' </summary>
    Public ReadOnly Property HistoryText As String
        Get
            Dim sb As StringBuilder = New StringBuilder()
            For i As Integer = 0 To ReopenCloses.Count - 1
                sb.AppendFormat("REOPENED {0}{1}", ReopenCloses(i).ReopenDate.ToShortDateString(), Chr(10))
                If ReopenCloses(i).ReopenCloseDate <> Nothing Then
                    sb.AppendFormat("REOPEN CLOSED {0}{1}", ReopenCloses(i).ReopenCloseDate.ToShortDateString(), Chr(10))
                End If
            Next

            Return sb.ToString()
        End Get
    End Property

    Public ReadOnly Property ReopenCloses As List(Of cReopenClose)
        Get
            Return _listReopenClose
        End Get
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Since _methodName is always one of the three values, exactly one branch runs.
    ''' </summary>
    Private Sub DetermineHistory(pCaseReopens As cCaseReopens)
        ' 0) exists to signal default value being loaded from DB
        ' 1) makes sure every "open" record has a close and creates a new object ( new or existing record ) as such
        ' method 2...etc applied to emulate the reopen/reopen close history menu in v5
        Select Case _methodName.ToLower
            Case "1"
                DetermineHistory_Method1(pCaseReopens)
            Case "2"
                DetermineHistory_Method2(pCaseReopens)
            Case "3"
                DetermineHistory_Method3(pCaseReopens)
        End Select
    End Sub

    ''' <summary>
    ''' Merges overlapping reopen spans in ascending order. For example, Jan1–Jan10, Jan5–Jan20 and
    ''' Feb1–open give Jan1–Jan20, then Feb1–open. An unclosed row ends the walk with an open span.
    ''' An empty collection adds no entry. Truncating dates goes through the ReopenDate setter, so
    ''' dropping a time part can run SetCaseReOpened.
    ''' </summary>
    Private Sub DetermineHistory_Method1(pCaseReopens As cCaseReopens)
        For Each reopenItem As cCaseReopen In pCaseReopens
            If reopenItem.ReopenDate <> Nothing Then reopenItem.ReopenDate = reopenItem.ReopenDate.Date
        Next

        pCaseReopens.Sort("ReopenDate ASC, CaseReopenID ASC")

        Dim recReopen As cCaseReopen = Nothing
        Dim nxtreopen As cCaseReopen = Nothing
        Dim imaxcount As Integer = pCaseReopens.Count() - 1
        Dim dopenDate As Date = Nothing
        Dim sreason As String = String.Empty
        Dim dcloseDate As Date = Nothing

        For i As Integer = 0 To imaxcount
            recReopen = pCaseReopens.Items(i)

            ' A default dopenDate means the previous span was emitted, so this row starts a new
            ' one with its reason.
            If dopenDate = Nothing Then
                dopenDate = recReopen.ReopenDate
                sreason = recReopen.ReopenReason
            End If

            If recReopen.ReopenCloseDate > Nothing Then ' case is closed so make 1 object concerning it
                If recReopen.ReopenCloseDate > dcloseDate Then dcloseDate = recReopen.ReopenCloseDate
                'now lets look at next reopen (if we have one)

                If i + 1 <= imaxcount Then
                    nxtreopen = pCaseReopens.Items(i + 1)
                    'if i2 > where i left off... we keep i2 for next round
                    If nxtreopen.ReopenDate > dcloseDate Then
                        _listReopenClose.Add(New cReopenClose(dopenDate, dcloseDate, sreason))
                        dopenDate = Nothing
                        sreason = String.Empty
                        dcloseDate = Nothing
                    Else    ' we over lap so use max close date
                        ' An overlapping closed row stretches the span to the later close date.
                        If nxtreopen.ReopenCloseDate <> Nothing Then
                            If nxtreopen.ReopenCloseDate > dcloseDate Then
                                dcloseDate = nxtreopen.ReopenCloseDate
                            End If
                        Else    'weve loaded 2 unclosed records together so the case 
                            ' still closed so create object using the current reopen date
                            _listReopenClose.Add(New cReopenClose(dopenDate, Nothing, sreason))
                            Exit For ' no advantage in looking for more reopens
                        End If
                    End If
                Else
                    ' no reopen to compare
                    _listReopenClose.Add(New cReopenClose(dopenDate, dcloseDate, sreason))
                End If
            Else
                ' This is the last record, if it isnt closed it means no need to look for any 
                ' more reopens. That said, this fact does not allow me to assume the ones i have seen are
                ' closed... have to look for open after that
                _listReopenClose.Add(New cReopenClose(dopenDate, Nothing, sreason))
                Exit For ' no advantage in looking for more reopens
            End If
        Next

        recReopen = Nothing
        nxtreopen = Nothing
        ' Leaves the collection sorted newest first; FindUnclosedRecord and similar lookups then
        ' see that order.
        pCaseReopens.Sort("ReopenDate DESC, CaseReopenID DESC")
    End Sub

    ''' <summary>
    ''' Adds exactly one entry, an empty one for an empty collection. If any reopen is unclosed, it
    ''' takes the unclosed row with the latest reopen date, with the highest ID on ties. Otherwise
    ''' it takes the latest reopen by date, not by close date.
    ''' </summary>
    Private Sub DetermineHistory_Method2(pCaseReopens As cCaseReopens)
        ' this method uses only the last reopen/reopen close, when no reopen close
        ' present then it uses the most recent reopen without an reopen close after it (post reopen close)
        ' and if all reopens have close dates then I use the last reopen with reopen close
        If pCaseReopens.Count() = 0 Then
            _listReopenClose.Add(New cReopenClose(Nothing, Nothing, ""))
        Else
            Dim notclosedcount As Integer = 0
            Dim reopen As cCaseReopen = Nothing
            For i As Integer = pCaseReopens.Count() - 1 To 0 Step -1
                reopen = pCaseReopens.Items(i)
                If reopen.ReopenDate <> Nothing Then reopen.ReopenDate = reopen.ReopenDate.Date
                If reopen.ReopenCloseDate = Nothing Then notclosedcount += 1
            Next
            reopen = Nothing

            If notclosedcount > 0 Then
                'loop through desc on reopen date so that the most recent reopen not closed is used
                pCaseReopens.Sort("ReopenDate DESC, CaseReopenID DESC")

                For i As Integer = 0 To pCaseReopens.Count() - 1
                    reopen = pCaseReopens.Items(i)
                    ' notclosedcount is above zero here, so this loop always stops on an unclosed
                    ' row and reopen is never Nothing.
                    If reopen.ReopenCloseDate = Nothing Then Exit For
                Next
                _listReopenClose.Add(New cReopenClose(reopen))
            Else
                If pCaseReopens.Count() > 0 Then
                    'loop through desc on reopen date so that the most recently reopen is used
                    pCaseReopens.Sort("ReopenDate DESC, CaseReopenID DESC")
                    _listReopenClose.Add(New cReopenClose(pCaseReopens.Items(0))) '  everything closed so last reopen was closed
                Else
                    _listReopenClose.Add(New cReopenClose(Nothing, Nothing, ""))
                End If
            End If

            pCaseReopens.Sort("ReopenDate DESC, CaseReopenID DESC")
        End If
    End Sub

    ''' <summary>
    ''' Differs from method 2 only in choosing among unclosed rows. The ascending sort makes it take
    ''' the earliest-dated one. For unclosed reopens on Mar1 and Apr1, method 2 takes Apr1 and
    ''' method 3 takes Mar1.
    ''' </summary>
    Private Sub DetermineHistory_Method3(pCaseReopens As cCaseReopens)
        ' this method uses only the most recent reopen not closed, if all closed then last closed
        ' to determine dates
        If pCaseReopens.Count() = 0 Then
            _listReopenClose.Add(New cReopenClose(Nothing, Nothing, ""))
        Else
            Dim notclosedcount As Integer = 0
            Dim reopen As cCaseReopen = Nothing
            For i As Integer = pCaseReopens.Count() - 1 To 0 Step -1
                reopen = pCaseReopens.Items(i)
                If reopen.ReopenDate <> Nothing Then reopen.ReopenDate = reopen.ReopenDate.Date
                If reopen.ReopenCloseDate = Nothing Then notclosedcount += 1
            Next
            reopen = Nothing

            If notclosedcount > 0 Then
                'loop through asc on reopen date so that the most recently reopen not closed is used
                pCaseReopens.Sort("ReopenDate ASC, CaseReopenID ASC")

                For i As Integer = 0 To pCaseReopens.Count() - 1
                    reopen = pCaseReopens.Items(i)
                    If reopen.ReopenCloseDate = Nothing Then Exit For
                Next

                _listReopenClose.Add(New cReopenClose(reopen))
            Else
                If pCaseReopens.Count() > 0 Then
                    'loop through desc on reopen date so that the most recently reopen is used
                    pCaseReopens.Sort("ReopenDate DESC, CaseReopenID DESC")
                    _listReopenClose.Add(New cReopenClose(pCaseReopens.Items(0)))
                Else
                    _listReopenClose.Add(New cReopenClose(Nothing, Nothing, ""))
                End If
            End If

            ' Ends with the same descending sort as the other methods, so later lookups see the
            ' same order whichever method ran.
            reopen = Nothing

            pCaseReopens.Sort("ReopenDate DESC, CaseReopenID DESC")
        End If
    End Sub
#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Disposes every snapshot and drops the list. Afterwards ReopenCloses returns Nothing, so the
    ''' other properties must not be read.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                For Each hist As cReopenClose In Me.ReopenCloses
                    hist.Dispose()
                Next
                Me.ReopenCloses.Clear()
                _listReopenClose = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' Read-only snapshot of one reopen's dates and reason. Both constructors copy values, so later
''' edits to a cCaseReopen do not show here.
''' </summary>
Public Class cReopenClose
    Implements IDisposable
    Private _ReopenDate As Date = Nothing
    Private _ReopenCloseDate As Date = Nothing
    Private _ReopenReason As String = String.Empty

    Public Sub New(reopendate As Date, reopenclosedate As Date, reopenReason As String)
        _ReopenDate = reopendate
        _ReopenCloseDate = reopenclosedate
        _ReopenReason = reopenReason
    End Sub

    Public Sub New(reopen As cCaseReopen)
        _ReopenDate = reopen.ReopenDate
        _ReopenCloseDate = reopen.ReopenCloseDate
        _ReopenReason = reopen.ReopenReason
    End Sub

    Public ReadOnly Property ReopenDate() As Date
        Get
            Return _ReopenDate
        End Get
    End Property

    Public ReadOnly Property ReopenCloseDate() As Date
        Get
            Return _ReopenCloseDate
        End Get
    End Property

    Public ReadOnly Property ReopenReason() As String
        Get
            Return _ReopenReason
        End Get
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Holds no resources, so disposal only sets the flag.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
#End Region

#Region "Tables"

#Region "CaseTask"
<System.ComponentModel.Description("Contains generic tasks associated with a case that may or may not be assined to a party - Collection of cCaseTask objects for tblCaseTask Table")>
Public Class cCaseTasks
    Inherits cBaseCaseTasks
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub

    ''' <summary>DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Sub New()
        MyBase.new()
    End Sub

    ''' <summary>
    ''' Returns the first task of the type in collection order. With requireIncomplete True, tasks
    ''' marked complete or waived are skipped. It returns Nothing when nothing matches.
    ''' </summary>
    Public Function GetByTaskTypeIDAndRequireInComplete(taskTypeID As Integer, requireIncomplete As Boolean) As cCaseTask
        For Each ctask As cCaseTask In Me
            If requireIncomplete = True Then
                If ctask.TaskTypeID = taskTypeID AndAlso ctask.Complete = False AndAlso ctask.Waived = False Then
                    Return ctask
                End If
            Else
                If ctask.TaskTypeID = taskTypeID Then
                    Return ctask
                End If
            End If

        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' A non-positive ID returns the default Date at once. Tasks of the type with no due date leave
    ''' the result at the default Date. For example, due dates Mar3 and Jan9 give Mar3.
    ''' </summary>
    Public Function MaxDueDateForTaskTypeID(taskTypeID As Integer) As Date
        If taskTypeID <= 0 Then Return Nothing
        Dim tmpDate As Date = Nothing

        For Each taskItem As cCaseTask In Me
            If taskItem.TaskTypeID = taskTypeID Then
                If taskItem.DueDate >= tmpDate Then tmpDate = taskItem.DueDate
            End If
        Next
        Return tmpDate
    End Function
End Class
#End Region

#End Region
