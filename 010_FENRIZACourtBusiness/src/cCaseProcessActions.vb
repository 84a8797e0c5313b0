' Manages the process actions attached to one case: it finds the pending action for a view mode
' and adds new actions without creating duplicates. AddProcessAction first calls
' ContainsProcessAction, which looks for an item with the same type, order day and reason code. If
' there is no match, it creates a record, fills it with defaults from the GlobalClass court-type
' lookup and saves it. Otherwise it returns the existing item. Each method wraps failures in an
' ApplicationException that keeps the inner exception and names the case through CaseString.
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports FENRIZA.Court.BaseBusiness
Imports FENRIZA.Court.BusinessLookups
Imports ElvaRo

<Description("Links ProcessActions to cases and stores other process action information. - Collection of cCaseProcessAction objects for tblCaseProcessAction Table")> _
Public Class cCaseProcessActions
    Inherits cBaseCaseProcessActions

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Obsolete is marked with the error flag set, so any code that calls this constructor fails to
    ''' compile.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> Public Sub New()
        MyBase.New()
    End Sub

#End Region

    ''' <summary>
    ''' Keeps only items with status "P". Mode 0 wants empty ReleaseOptions, and any other mode
    ''' wants non-empty ones, so 1 and 2 behave alike. The loop never exits early, so the last match
    ''' wins: given pending items A with no options and B with options, mode 0 gives A and mode 1
    ''' gives B. With no match, the caller gets a blank new object, not Nothing.
    ''' </summary>
    Public Function GetCurrentCaseProcessAction(ByVal piViewMode As Integer) As cCaseProcessAction
        '0=New, 1=Release, 2=Show

        Dim lcCPA As New cCaseProcessAction(Nothing, Nothing)
        Try

            For Each lcItem As cCaseProcessAction In Me
                If lcItem.ExecuteStatusCode = "P" Then
                    If piViewMode = 0 Then
                        If lcItem.ReleaseOptions = String.Empty Then lcCPA = lcItem
                    Else
                        If lcItem.ReleaseOptions <> String.Empty Then lcCPA = lcItem
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New System.ApplicationException("Could Not Get Current Case Process Action for viewmode " & piViewMode.ToString & " within Case " & Me.CaseString & ": " & ex.Message, ex)
        End Try

        Return lcCPA
    End Function

    Public Function AddProcessAction(ByVal pcProcessActionType As cProcessActionType, ByVal pcCaseEvent As cCaseEvent, ByVal psReasonCode As String) As cCaseProcessAction
        Dim lcCPA As cCaseProcessAction = Nothing
        Dim liExistingIndex As Integer

        Try
            ' A null action type skips everything and returns Nothing without raising an error.
            If pcProcessActionType IsNot Nothing Then
                liExistingIndex = Me.ContainsProcessAction(pcProcessActionType, pcCaseEvent, psReasonCode)
                ' A result of 0 means no matching item, so only then is a new record built.
                If liExistingIndex = 0 Then
                    lcCPA = Me.CreateNew
                    lcCPA.SetDefaultValues()
                    With lcCPA
                        ' CaseID is set only when the collection's parent is a cCase.
                        If Me.ParentItem IsNot Nothing AndAlso TypeOf (Me.ParentItem) Is cCase Then .CaseID = Me.ParentItem.ID

                        ' A blank reason leaves the reason code from SetDefaultValues; any other
                        ' reason code is stored as given.
                        If psReasonCode.Trim <> String.Empty Then
                            .ProcessActionReasonCode = psReasonCode
                        End If

                        .ProcessActionTypeID = pcProcessActionType.ProcessActionTypeID
                        ' Only the date part of the event start is stored, which is the same day
                        ' that ContainsProcessAction compares on later calls.
                        .OrderDate = pcCaseEvent.CaseStartDateTime.Date
                        ' The issue date comes from the database clock, not the local machine's.
                        .IssueDate = (_DB.GetCurrentDateTime()).Date
                        'set default values from courttypeprocessactiontype
                        .PartyJudgeID = lcCPA.ParentCase.JudgeID

                        ' The lookup is keyed by court type, action type and case type. If it
                        ' finds no row, the fields below keep the values from SetDefaultValues.
                        Dim lcCourtTypeProcessActionType As cCourtTypeProcessActionType = GlobalClass.CourtTypeProcessActionTypes.GetBy_CrtTypID_ProcActnTypID_CaseTypID(Me.ParentCase.CourtTypeID, .ProcessActionTypeID, Me.ParentCase.CaseTypeID)

                        If lcCourtTypeProcessActionType IsNot Nothing Then
                            .ExecuteStatusCode = lcCourtTypeProcessActionType.InitialStatusCode
                            .ArrestReason = lcCourtTypeProcessActionType.DefaultProcessActionReasonCode
                            .Method = lcCourtTypeProcessActionType.Method
                            .ExecuteAgencyPartyID = lcCourtTypeProcessActionType.ExecutingAgencyPartyID
                            .ExecuteOfficerPartyID = lcCourtTypeProcessActionType.ExecutingOfficerPartyID
                            .SetBondAmount = lcCourtTypeProcessActionType.BondAmount
                            .ReleaseOptions = lcCourtTypeProcessActionType.ReleaseOptions

                            ' "DEF" issues the action to the case's first defendant, but only when
                            ' that defendant has a positive PartyID and a loaded Party. Otherwise
                            ' the issued-to fields stay unset.
                            If lcCourtTypeProcessActionType.IssueToPartyType = "DEF" Then
                                If Me.ParentCase.FirstDefendant IsNot Nothing _
                                    AndAlso Me.ParentCase.FirstDefendant.PartyID > 0 _
                                    AndAlso Me.ParentCase.FirstDefendant.Party IsNot Nothing Then

                                    .IssuedToPartyID = Me.ParentCase.FirstDefendant.Party.PartyID
                                    .IssuedToPartyAddressID = Me.ParentCase.FirstDefendant.CasePartyAddress.PartyAddressID
                                End If
                            End If
                        End If
                        ' The new record is saved right away, before it is returned.
                        .Save()
                    End With
                Else
                    ' Finds the item whose ID was reported by ContainsProcessAction, so the
                    ' existing record is returned instead of a duplicate.
                    For Each lcItem As cCaseProcessAction In Me
                        If lcItem.CaseProcessActionID = liExistingIndex Then
                            lcCPA = lcItem
                            Exit For
                        End If
                    Next
                End If

            End If
        Catch ex As Exception
            ' GetString with an empty fallback keeps a null argument from breaking the error
            ' message itself.
            Throw New System.ApplicationException("Could not add a Case Process Action With Type: """ & StringUtils.GetString(pcProcessActionType, "") & """ for Case Event """ & StringUtils.GetString(pcCaseEvent, "") & """ Reason: """ & psReasonCode & """ under case " & Me.CaseString & " - " & ex.Message, ex)
        End Try

        Return lcCPA
    End Function

    Public Function ContainsProcessAction(ByVal pcProcessActionType As cProcessActionType, ByVal pcCaseEvent As cCaseEvent, ByVal psReasonCode As String) As Integer

        Dim liFndID As Integer = 0

        Try
            For Each lcCasePA As cCaseProcessAction In Me
                ' Comparing short date strings ignores time of day, so an event starting late in
                ' the day still matches an order dated that morning. The reason code must match
                ' exactly, with no trimming.
                If lcCasePA.ProcessActionTypeID = pcProcessActionType.ProcessActionTypeID AndAlso lcCasePA.OrderDate.ToShortDateString = pcCaseEvent.CaseStartDateTime.ToShortDateString AndAlso lcCasePA.ProcessActionReasonCode = psReasonCode Then
                    ' The first match wins, and its ID is returned.
                    liFndID = lcCasePA.CaseProcessActionID
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw New System.ApplicationException("Error on ContainsProcessAction Looking for Action Type: """ & StringUtils.GetString(pcProcessActionType, "") & """ for Case Event """ & StringUtils.GetString(pcCaseEvent, "") & """ Reason: """ & psReasonCode & """ under Case " & Me.CaseString & " - " & ex.Message, ex)
        End Try

        Return liFndID
    End Function

    ''' <summary>
    ''' Gives a readable case label for error messages and falls back to a fixed text when no parent
    ''' case is set.
    ''' </summary>
    Public ReadOnly Property CaseString() As String
        Get
            If Me.ParentCase IsNot Nothing Then
                Return Me.ParentCase.ToString & " (Case ID# " & Me.ParentCase.ID & ")"
            Else
                Return "(Unknown Parent Case)"
            End If
        End Get
    End Property

End Class
