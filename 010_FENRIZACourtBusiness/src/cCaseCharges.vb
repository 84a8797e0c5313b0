' Keeps the charges of one court case together: it creates new charges with case, defendant and
' numbering defaults, renumbers them, and answers questions that span all charges, such as closing
' dates, citation navigation and disposal state. Two integer fields carry the ordering:
' InitialSequenceNumber and ChargeCount. CreateNew and AddCharge set both from the collection
' count, and ResequenceCharges compacts each to 1..n. TempChargeCount is a scratch number that
' ResetTempChargeCount fills and ReorderByTempChargeCount writes back to ChargeCount, so the reset
' must come before callers edit temp values and the reorder after.
Option Explicit On
Option Strict On
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court
Imports System.Collections.ObjectModel
Public Class cCaseCharges
    Inherits cBaseCaseCharges
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> Public Sub New()
        '<<This is here to prevent clients from creating this class without using the _GlobalClass parameter>>
        '<<the exception includes attribute will cause deveopers to get a complier error (obsolete message) when they try to use this constructor>>

    End Sub
    ''' <summary>
    ''' Numbers charges 1..n into TempChargeCount in the order the ChargeCount sort leaves them,
    ''' without touching ChargeCount itself; for example counts 2, 5, 9 get temp values 1, 2, 3.
    ''' </summary>
    Public Sub ResetTempChargeCount()
        Dim lcCharge As cCaseCharge
        Dim llCount As Integer

        Me.Sort("ChargeCount")
        llCount = 1
        For Each lcCharge In Me
            lcCharge.TempChargeCount = llCount
            llCount = llCount + 1
        Next
    End Sub
    ''' <summary>
    ''' Overwrites ChargeCount with TempChargeCount for every charge in the list from ToArrayList; a
    ''' charge whose temp value was never set gets whatever TempChargeCount already holds.
    ''' </summary>
    Public Sub ReorderByTempChargeCount()
        Dim lcCharge As cCaseCharge
        Dim larlist As ArrayList
        larlist = Me.ToArrayList
        For Each lcCharge In larlist
            lcCharge.ChargeCount = lcCharge.TempChargeCount
        Next
        larlist = Nothing
    End Sub
    ''' <summary>
    ''' Compacts each numbering field to 1..n, sorting by that field first so relative order
    ''' survives; ChargeCounts 4, 2, 8 become 2, 1, 3.
    ''' </summary>
    Public Sub ResequenceCharges()
        Dim llCount As Integer
        Dim larList As ArrayList
        Dim lcCharge As cCaseCharge

        Me.Sort("InitialSequenceNumber")
        larList = Me.ToArrayList
        llCount = 1
        For Each lcCharge In larList
            lcCharge.InitialSequenceNumber = llCount
            llCount = llCount + 1
        Next

        ' This second sort leaves the collection ordered by ChargeCount, not by
        ' InitialSequenceNumber.
        Me.Sort("ChargeCount")
        llCount = 1
        larList = Me.ToArrayList
        For Each lcCharge In larList
            lcCharge.ChargeCount = llCount
            llCount = llCount + 1
        Next
    End Sub
    ''' <summary>
    ''' Numbers the new charge from Me.Count() as read after the base CreateNew returns.
    ''' </summary>
    Public Overrides Function CreateNew() As cCaseCharge
        Dim lcCharge As cCaseCharge
        lcCharge = MyBase.CreateNew()
        ' Case and party links are copied only for a case with a positive CaseID; otherwise they
        ' keep the defaults the base gave them.
        If Not ParentCase Is Nothing AndAlso ParentCase.CaseID > 0 Then
            lcCharge.CaseID = ParentCase.CaseID
            If ParentCase.FirstDefendant IsNot Nothing AndAlso ParentCase.FirstDefendant.PrimaryPartyName IsNot Nothing Then
                lcCharge.ArrestPartyNameID = ParentCase.FirstDefendant.PrimaryPartyName.ID
                ' The disposition party starts as the same name as the arrest party.
                lcCharge.DispositionPartyNameID = lcCharge.ArrestPartyNameID
            End If
        End If
        With lcCharge
            .InitialSequenceNumber = Me.Count()
            .ChargeCount = Me.Count()
            ' Without a court type, InitialChargeStatus stays at its default.
            If Not ParentCase Is Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
                .InitialChargeStatus = ParentCase.CourtType.DefaultInitialChargeStatus
            End If

        End With
        Return lcCharge
    End Function
    ''' <summary>
    ''' True for an empty collection; the loop keeps scanning after it finds an undisposed charge,
    ''' but the result stays False.
    ''' </summary>
    Public ReadOnly Property AllChargesDisposed() As Boolean
        Get
            Dim lcCharge As cCaseCharge

            AllChargesDisposed = True
            For Each lcCharge In Me
                If Not lcCharge.ChargeIsDisposed Then
                    AllChargesDisposed = False
                End If
            Next
        End Get
    End Property


    ''' <summary>
    ''' CType throws InvalidCastException if any charge does not implement IMultiSelectChildren.
    ''' </summary>
    Public Function ToIMultiSelectChildrenList() As List(Of IMultiSelectChildren)
        Dim larlist As New List(Of IMultiSelectChildren)
        Dim lcCharge As cCaseCharge

        For Each lcCharge In Me
            larlist.Add(CType(lcCharge, IMultiSelectChildren))
        Next

        Return larlist
    End Function
    ''' <summary>
    ''' Takes the latest decision date across charges: the court decision date for phase "C", the
    ''' prosecutor final decision date for phase "P". Other phases are ignored, and Date.MinValue
    ''' comes back when no charge qualifies.
    ''' </summary>
    Public Function GetDateForCaseClosing() As Date
        Dim ldtFindDate As Date = Date.MinValue
        Dim lcCharge As cCaseCharge

        For Each lcCharge In Me
            If lcCharge.ChargePhase = "C" Then
                If lcCharge.CourtDecisionDate > ldtFindDate Then
                    ldtFindDate = lcCharge.CourtDecisionDate
                End If
            ElseIf lcCharge.ChargePhase = "P" Then
                If lcCharge.ProsecutorFinalDecisionDate > ldtFindDate Then
                    ldtFindDate = lcCharge.ProsecutorFinalDecisionDate
                End If
            End If
        Next

        Return ldtFindDate
    End Function

    ''' <summary>
    ''' Returns True at the first charge with a positive InitialStatuteID whose statute has
    ''' CaseEventRequired above zero; charges whose statute lookup gives Nothing are skipped.
    ''' </summary>
    Public Function StatuteCaseEventRequired() As Boolean
        Dim lcCharge As cCaseCharge
        Dim lcStatute As cStatute = Nothing

        For Each lcCharge In Me
            If lcCharge.InitialStatuteID > 0 Then
                lcStatute = GlobalClass.Statutes.Item(lcCharge.InitialStatuteID)
                If Not lcStatute Is Nothing Then
                    If lcStatute.CaseEventRequired > 0 Then
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function

    Public Function GetByChargeCount(piChargeCount As Integer) As cCaseCharge
        Dim lcCharge As cCaseCharge
        lcCharge = CType(Me.GetItemByFieldValue("ChargeCount", piChargeCount), cCaseCharge)
        Return lcCharge
    End Function

    ''' <summary>
    ''' Latest prosecutor final decision date among phase "P" charges, with the phase compared
    ''' case-insensitively. ldtDateTime starts at the default Date, which equals Date.MinValue.
    ''' </summary>
    Public Function GetConsolidatedDateTime() As DateTime
        Dim ldtDateTime As Date
        Dim lcCharge As cCaseCharge

        For Each lcCharge In Me
            If String.Compare(lcCharge.ChargePhase, "P", True) = 0 Then
                If lcCharge.ProsecutorFinalDecisionDate > Date.MinValue AndAlso lcCharge.ProsecutorFinalDecisionDate > ldtDateTime Then
                    ldtDateTime = lcCharge.ProsecutorFinalDecisionDate
                End If
            End If
        Next

        ' When no date was found, falls back to the date part of the database's current time,
        ' whereas a found date keeps its time of day.
        If ldtDateTime = Date.MinValue.Date Then ldtDateTime = Me._DB.GetCurrentDateTime.Date

        Return ldtDateTime
    End Function

    ''' <summary>
    ''' Shadows hides the base member, so a call through a base-typed reference reaches the base
    ''' version instead of this copy into a new Collection.
    ''' </summary>
    Public Shadows Function SystemCollection() As Collection(Of cCaseCharge)
        Dim lcCollection As New Collection(Of cCaseCharge)
        Dim lcCharge As cCaseCharge

        For Each lcCharge In Me
            lcCollection.Add(lcCharge)
        Next

        Return lcCollection

    End Function

    ''' <summary>
    ''' Returns a count rather than a Boolean: 0 when no charge carries the statute, 2 when two do.
    ''' </summary>
    Public Function ContainsCharge(piInitialStatuteID As Integer) As Integer
        Dim lcCharge As cCaseCharge

        ContainsCharge = 0
        For Each lcCharge In Me
            If lcCharge.InitialStatuteID = piInitialStatuteID Then
                ContainsCharge += 1
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns a charge only when exactly one matches; with two charges on the same statute the
    ''' result is Nothing.
    ''' </summary>
    Public Function GetChargeByInitialStatuteID(piInitialStatuteID As Integer) As cCaseCharge
        Dim lcCharge As cCaseCharge

        If ContainsCharge(piInitialStatuteID) = 1 Then
            For Each lcCharge In Me
                If lcCharge.InitialStatuteID = piInitialStatuteID Then
                    Return lcCharge
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Same lookup as GetByChargeCount.
    ''' </summary>
    Public Function GetChargeByCount(count As Integer) As cCaseCharge
        Dim lccharge As cCaseCharge
        lccharge = CType(Me.GetItemByFieldValue("ChargeCount", count), cCaseCharge)

        Return lccharge
    End Function

    ''' <summary>
    ''' Without an argument the charge comes from CreateNew; a supplied charge is added to the base
    ''' collection and given this collection as its parent. In both cases the numbers are then
    ''' overwritten with Count and the phase set to "I", so the third charge gets 3.
    ''' </summary>
    Public Function AddCharge(Optional ByRef pcCasecharge As cCaseCharge = Nothing) As cCaseCharge

        Dim lcCharge As cCaseCharge = Nothing

        Try
            If pcCasecharge Is Nothing Then
                lcCharge = Me.CreateNew()
            Else
                lcCharge = pcCasecharge
                MyBase.Add(lcCharge)
                lcCharge.ParentCollection = Me
            End If
            lcCharge.InitialSequenceNumber = Me.Count()
            lcCharge.ChargeCount = Me.Count()
            lcCharge.ChargePhase = "I"
        Catch ex As Exception
            ' Any failure is rethrown as ApplicationException with the same message and the
            ' original as inner exception.
            Throw New ApplicationException(ex.Message, ex)
        End Try

        Return lcCharge

    End Function

    ''' <summary>
    ''' Returns the first charge with a matching RestitutionID, or Nothing.
    ''' </summary>
    Public Shadows Function GetByRestitutionID(piRestitutionID As Integer) As cCaseCharge
        Dim lcCharge As cCaseCharge

        For Each lcCharge In Me
            If lcCharge.RestitutionID = piRestitutionID Then
                Return lcCharge
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Navigates by position in Items, not by ChargeCount. With Nothing it returns the first charge
    ''' whose current phase statute requires a citation; otherwise it finds the current charge by ID
    ''' and returns the next such charge after it.
    ''' </summary>
    Public Function GetNextCitationCharge(pcCurrentCharge As cCaseCharge) As cCaseCharge
        Dim llCounter As Integer
        Dim llSearch As Boolean = False
        Dim lcCharge As cCaseCharge = Nothing

        If pcCurrentCharge Is Nothing Then
            For llCounter = 0 To Me.Count - 1
                lcCharge = Me.Items(llCounter)
                If Not lcCharge.CurrentPhaseStatute Is Nothing Then
                    If lcCharge.CurrentPhaseStatute.CitationRequired Then
                        lcCharge = Nothing
                        Return Me.Items(llCounter)
                    End If
                End If
            Next
            Return Nothing
        Else

            For llCounter = 0 To Me.Count - 1

                lcCharge = Me.Items(llCounter)
                If llSearch Then
                    If Not lcCharge.CurrentPhaseStatute Is Nothing Then
                        If lcCharge.CurrentPhaseStatute.CitationRequired Then
                            lcCharge = Nothing
                            Return Me.Items(llCounter)
                        End If
                    End If
                End If
                ' The match flag is set after the citation check in the same pass, so the current
                ' charge itself is never returned; an ID not in the collection gives Nothing.
                If Not llSearch Then
                    If Me.Items(llCounter).ID = pcCurrentCharge.ID Then
                        llSearch = True
                    End If
                End If

            Next

            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Mirror of GetNextCitationCharge, scanning from the last item backwards.
    ''' </summary>
    Public Function GetPreviousCitationCharge(pcCurrentCharge As cCaseCharge) As cCaseCharge
        Dim llCounter As Integer
        Dim llSearch As Boolean = False
        Dim lcCharge As cCaseCharge = Nothing

        If pcCurrentCharge Is Nothing Then
            For llCounter = Me.Count - 1 To 0 Step -1
                lcCharge = Me.Items(llCounter)
                If Not lcCharge.CurrentPhaseStatute Is Nothing Then
                    If lcCharge.CurrentPhaseStatute.CitationRequired Then
                        lcCharge = Nothing
                        Return Me.Items(llCounter)
                    End If
                End If
            Next
            lcCharge = Nothing
            Return Nothing
        Else

            For llCounter = Me.Count - 1 To 0 Step -1

                lcCharge = Me.Items(llCounter)
                If llSearch Then
                    If Not lcCharge.CurrentPhaseStatute Is Nothing Then
                        If lcCharge.CurrentPhaseStatute.CitationRequired Then
                            lcCharge = Nothing
                            Return Me.Items(llCounter)
                        End If
                    End If
                End If
                If Not llSearch Then
                    If Me.Items(llCounter).ID = pcCurrentCharge.ID Then
                        llSearch = True
                    End If
                End If

            Next

            lcCharge = Nothing
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' True as soon as any charge's current phase statute allows school; an empty collection gives
    ''' False.
    ''' </summary>
    Public Function CanAttendSchool() As Boolean
        Dim lcCharge As cCaseCharge

        For Each lcCharge In Me
            If Not lcCharge.CurrentPhaseStatute Is Nothing Then
                If lcCharge.CurrentPhaseStatute.AllowSchool Then Return True
            End If
        Next
        Return False
    End Function
End Class
