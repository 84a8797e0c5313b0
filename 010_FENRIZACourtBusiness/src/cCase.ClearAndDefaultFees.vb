Imports FENRIZA.Core
Imports FENRIZA.Utilities
Imports FENRIZA.Court.BusinessStructures.Constants
Imports FENRIZA.Court.QuickSearch
Imports FENRIZA.Court.BusinessStructures
Imports FENRIZA.Universal

''' <summary>
''' A case involved in this conflict of law
''' </summary>
''' <remarks></remarks>
Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent, ElvaRo.IRightsSupport, IPurgeItem, IImageClass

#Region " Declarations "

#End Region

#Region " Public Methods "
    ''' <summary>
    '''   Clears a Case of all common values and top level Child Collection Items by marking Case Children for DELETE
    ''' </summary>
    ''' <returns>StringBuilder if pcCase.AllowSaveWithReturnMessage is TRUE - Empty StringBuilder if no errors</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''   Revised:    5/1/08   - Audit/Tracking
    ''' </history>
    Public Function ClearCaseOfAllValuesAndSelectedChildCollectionsButDonNotUseThisWithoutASupervisorOverride() As System.Text.StringBuilder
        Dim sb As New System.Text.StringBuilder
        With Me
            Try
                Dim oCaseFee As cCaseFee
                Dim oCaseBond As cCaseBond
                Dim oCollection As FENRIZA.SharedRemoting.IPTGBaseClassCollection
                Dim oItem As FENRIZA.SharedRemoting.IPTGBaseClassItem
                Dim oDefendant As cCaseParty = Nothing


                ' Any assessed fee stops the reset before anything is changed. One identical
                ' line is appended per assessed fee, so two assessed fees give two lines.
                For Each oCaseFee In .CaseFees
                    If oCaseFee.Assessed Then
                        sb.AppendLine(String.Format("Please unassess all fees."))
                    End If
                Next
                ' Text is added to sb only by the fee check, so any text in the result means
                ' nothing on the case was changed.
                If sb.Length > 0 Then Return sb

                ' Auto docketing stays off for every step below, including the final Save. The
                ' Finally block always sets it to True afterwards, whatever value it had
                ' before the call.
                GlobalClass.EnableAutoDocketing = False 'clear this so can't get an error on the posting docket

                For Each oCaseBond In .CaseBonds
                    ' Bonds below Deposited are detached rather than deleted. Their case and
                    ' charge links are zeroed, and their posting docket is taken off this case
                    ' and saved with CaseID 0. Bonds at Deposited or later are deleted.
                    If oCaseBond.CurrentBondStatus.EnumBondStatus < eBondStatus.Deposited Then
                        oCaseBond.CaseChargeID = 0
                        oCaseBond.CaseID = 0
                        .CaseDockets.Remove(oCaseBond.PostCaseDocketID)
                        oCaseBond.PostCaseDocket.CaseID = 0
                        oCaseBond.PostCaseDocket.Save()
                    Else
                        oCaseBond.Delete(False)
                    End If
                Next
                .CaseBonds.Save()
                ' Whatever bonds remain after the save are removed from the collection. The
                ' loop runs from the last index down, so each RemoveAt leaves the lower
                ' indices in place.
                If .CaseBonds.Count > 0 Then
                    For q As Integer = .CaseBonds.Count - 1 To 0 Step -1
                        .CaseBonds.RemoveAt(q)
                    Next
                    .CaseBonds.Save()
                End If

                ' Runs from the last index down, so if Delete takes a task out of CaseTasks,
                ' the tasks not yet visited keep their indices.
                For I As Integer = .CaseTasks.Count - 1 To 0 Step -1
                    .CaseTasks.Items(I).Delete(True)
                Next


                'Make sure that we will tag the Plaintiff if needed
                If Me.CourtType.DefaultPlaintiffPartyID > 0 Then
                    ' Holds the PLTF case party for the first plaintiff, and only when the
                    ' court type has a default plaintiff. It is taken out of CaseParties
                    ' before the child collections are marked deleted. It is added back after
                    ' CaseParties is cleared, so this plaintiff survives the reset.
                    oDefendant = Me.CaseParties.GetByPartyIDCasePartyType(Me.FirstPlaintiffID, "PLTF")
                    If Not oDefendant Is Nothing Then
                        'Keep the Plaintiff
                        .CaseParties.Remove(oDefendant)
                    End If
                End If

                'This assumes a case page-View from which they were able to disassociate any child items
                ' prior to marking the case inactive
                For Each oCollection In MyBase.ChildCollections()
                    oItem = Nothing
                    If oCollection.Count > 0 Then
                        ' Every item is marked deleted and saved one by one, then the
                        ' collection itself is saved. The backward order keeps the indices
                        ' valid if saving drops items from InnerList.
                        For K As Integer = oCollection.Count - 1 To 0 Step -1
                            oItem = TryCast(oCollection.InnerList(K), FENRIZA.SharedRemoting.IPTGBaseClassItem)
                            If Not oItem Is Nothing Then
                                oItem.IsDeleted = True
                                oItem.Save()
                            End If
                        Next
                        oCollection.Save()
                    End If
                Next

                'Clear out all Values
                Dim oProp As System.ComponentModel.PropertyDescriptor = Nothing
                Dim oList As System.Collections.ArrayList = MyBase.DBColumnProperties()
                For J As Integer = 0 To oList.Count - 1
                    oProp = TryCast(oList(J), System.ComponentModel.PropertyDescriptor)
                    If Not oProp Is Nothing Then
                        Select Case oProp.Name
                            ' Keys, audit fields, the court type and both case numbers keep
                            ' their values through the reset.
                            Case "CaseID", "CaseNumber", "CreateDate", _
                                 "CreateByUserID", "ModifyDate", _
                                 "ModifyByUserID", "CourtTypeID", _
                                 "UniformCaseNumber"

                                'Do nothing, don't want to touch these

                            Case "CaseStatus"
                                .CaseStatus = "OPEN"

                            Case Else

                                Dim bProceed As Boolean = True

                                ' JurisdictionID and FirstPlaintiffID are kept when the court
                                ' type supplies a default for them. Without a court type they
                                ' are cleared like any other field.
                                If oProp.Name = "JurisdictionID" Then  'since JurisdictionID is now hidden from the case
                                    If Not Me.CourtType Is Nothing Then
                                        If Me.CourtType.DefaultJurisdictionID > 0 Then
                                            bProceed = False
                                        End If
                                    End If
                                End If
                                If oProp.Name = "FirstPlaintiffID" Then  'since Plaintiffs are now predefined if MSJ and MST
                                    If Not Me.CourtType Is Nothing Then
                                        If Me.CourtType.DefaultPlaintiffPartyID > 0 Then
                                            bProceed = False
                                        End If
                                    End If
                                End If


                                If bProceed Then
                                    Dim oValue As Object = Nothing
                                    ' Matched on the lowercased type name, so Int32 matches
                                    ' "int32". Any other type, such as an enum or Nullable`1,
                                    ' falls through with oValue still Nothing.
                                    Select Case oProp.PropertyType.Name.ToLower
                                        Case "string"
                                            oValue = ""
                                        Case "int16", "int32", "int64", "single", "double", "decimal"
                                            oValue = 0
                                        Case "boolean"
                                            oValue = False
                                        Case "datetime"
                                            oValue = Date.MinValue
                                    End Select
                                    .FieldByName(oProp.Name) = oValue
                                End If

                        End Select
                    End If
                Next

                oProp = Nothing
                oList.Clear()

                If .CaseParties.Count > 0 Then
                    .CaseParties.Clear()
                End If
                ' CaseID was kept through the reset, so the kept plaintiff is linked back to
                ' this same case before it is saved.
                If Not oDefendant Is Nothing Then
                    .CaseParties.Add(oDefendant)
                    'Need to set the Case ID in the party record.
                    oDefendant.CaseID = .CaseID
                    oDefendant.Save()
                    oDefendant = Nothing
                End If

                ' The case is saved while auto docketing is still off; the Finally block turns
                ' it on after this.
                .Save()
            Finally
                GlobalClass.EnableAutoDocketing = True
            End Try
        End With

        'Should be No Return Values as of 1/20/05 as we are going to handle this differently
        Return sb
    End Function

    ''' <summary>
    ''' Returns the first SAO Case Number from the First Charge. ON A CASE WITH MORE THAN ONE CHARGE BEWARE
    ''' that if the Charges have different SAO numbers, you will only get the First and nothing else. In this
    ''' situation, you should loop through the CaseCharges yourself as you need to list out all SAO Numbers.
    ''' </summary>
    ''' <param name="psNAString">String to Display to User and to Store in the Database. Default "(N/A)"</param>
    ''' <returns>String - SAO Case Number of the First Charge</returns>
    ''' <remarks>Assumes all Charges have the same SAO Number. If this is wrong, see below, and loop through each case charge yourself instead of calling this function.</remarks>
    Public Function FirstSAOCaseNumber(Optional ByVal psNAString As String = "(N/A)") As String
        Dim sSAONumber As String = ""
        ' Loop through all the Case Charges until one of the Case Charges has an SAO Number.
        For Each oCaseCharge As cCaseCharge In Me.CaseCharges
            ' The first charge with a non-blank SAO number wins, and the number is returned
            ' trimmed. For charges " " and " 12 " the result is "12". With no charges, or only
            ' blank numbers, psNAString is returned as given.
            sSAONumber = oCaseCharge.SAOCaseNumber.Trim
            If sSAONumber <> "" Then Exit For
        Next
        If sSAONumber = "" Then
            sSAONumber = psNAString
        End If

        Return sSAONumber
    End Function

    ''' <summary>
    ''' Returns True if All Charges on Case have a disposition.
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''   Created on 6/11/2010
    ''' </history>
    Public Function AllChargesDisposed() As Boolean
        ' A case with no charges counts as fully disposed and returns True.
        For Each oCaseCharge As cCaseCharge In Me.CaseCharges
            If Not oCaseCharge.ChargeIsDisposed Then Return False
        Next
        'If we get to this point, all charges have a valid disposition.
        Return True
    End Function

    ''' <summary>
    ''' Verify the integrity of some of the links on a Case.
    ''' Currently Checks the Defendant
    ''' </summary>
    ''' <param name="bThrowWarnings">Boolean</param>
    ''' <returns>Error string if issues found, else ""</returns>
    ''' <remarks></remarks>
    ''' <history>
    '''   Created on 1/16/2013
    ''' </history>
    Public Function VerifyPartyIntegrity(ByVal bThrowWarnings As Boolean) As String
        ' Each problem becomes one line of the result, and an empty string means every check
        ' passed. With bThrowWarnings each line is also logged as a warning.
        Dim sb As New System.Text.StringBuilder
        Dim sID As String = "" 'Holds the ID of what we are looking at
        Dim bLocal As Boolean = False
        Dim oCaseParty As cCaseParty = Nothing
        Dim oParentCaseParty As cCaseParty = Nothing
        If Me.FirstPlaintiffID > 0 Then
            'Let's just verify that we have the Party
            oCaseParty = Me.CaseParties.GetByPartyID(Me.FirstPlaintiffID)
            ' Case parties are looked up by PartyID here. Attorneys, by contrast, point at
            ' their client through ParentCasePartyID, which holds a CasePartyID.
            If oCaseParty Is Nothing Then AddLineToSb("Case has FirstPlaintiffID of " & Me.FirstPlaintiffID.ToString & " but is missing this in the CasePartyRecord", sb, bThrowWarnings)
            If Not oCaseParty Is Nothing Then
                If oCaseParty.ParentCasePartyID <> 0 Then
                    AddLineToSb("CaseParty Plaintiff ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") Should not have a Parent CasePartyID, but does (of " & oCaseParty.ParentCasePartyID & ")", sb, bThrowWarnings)
                End If
                If oCaseParty.CasePartyType <> "PLTF" Then
                    AddLineToSb("CaseParty Plaintiff ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") is Not marked as a plaintiff (CasePartyType=" & oCaseParty.CasePartyType & ")", sb, bThrowWarnings)
                End If
            End If
        Else
            bLocal = False
            sID = ""
            ' With no FirstPlaintiffID, all PLTF records are listed together in one line, and
            ' each one that has a parent gets its own line.
            For Each oCaseParty In Me.CaseParties
                If oCaseParty.CasePartyType = "PLTF" Then
                    If sID.Length > 0 Then sID &= ", "
                    sID &= oCaseParty.ToString & " (CP ID#: " & oCaseParty.ID & ")"
                    If oCaseParty.ParentCasePartyID <> 0 Then
                        AddLineToSb("CaseParty Plaintiff ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") Should not have a Parent CasePartyID, but does (of " & oCaseParty.ParentCasePartyID & ")", sb, bThrowWarnings)
                    End If
                End If
            Next
            If Not sID = "" Then
                AddLineToSb("No FirstPlaintiffID in Case, but There is at least one caseParty record marked as a Plaintiff. (" & sID & ")", sb, bThrowWarnings)
            End If
        End If
        'Check PlaintiffAttorney
        If Me.FirstPlaintiffID = 0 AndAlso Not Me.PlaintiffAttorneyID = 0 Then
            AddLineToSb("PlaintiffAttorneyID Marked In Case, but there is no plaintiff!  PlaintiffAttorneyID: " & Me.PlaintiffAttorneyID.ToString, sb, bThrowWarnings)
        End If
        'If we have a PlaintiffAttorneyID Marked in the Case, Let's check it
        If Me.PlaintiffAttorneyID > 0 Then
            'Let's just verify that we have have the Party
            oCaseParty = Me.CaseParties.GetByPartyID(Me.PlaintiffAttorneyID)
            'Make sure we detect if we don't have this
            If oCaseParty Is Nothing Then AddLineToSb("Case has PlaintiffAttorneyID of " & Me.PlaintiffAttorneyID.ToString & " but is missing this in the CasePartyRecord", sb, bThrowWarnings)
            If Not oCaseParty Is Nothing Then
                'If we have it, Check things out
                If oCaseParty.CasePartyType <> "ATT" Then
                    AddLineToSb("Case Party Record for PlaintiffAttorneyID (" & Me.PlaintiffAttorneyID.ToString & " - " & oCaseParty.ToString & " ) is not a CasePartyType of Attorney! (It Is: " & oCaseParty.CasePartyType & ")", sb, bThrowWarnings)
                End If
                ' This check is skipped when FirstPlaintiff is Nothing. The message spells out
                ' whether the parent is another party, 0, or an ID missing from CaseParties.
                If Not Me.FirstPlaintiff Is Nothing AndAlso Not oCaseParty.ParentCasePartyID = Me.FirstPlaintiff.CasePartyID Then
                    oParentCaseParty = Me.CaseParties.Item(oCaseParty.ParentCasePartyID)
                    If Not oParentCaseParty Is Nothing Then
                        sID = oParentCaseParty.ToString
                    ElseIf oCaseParty.ParentCasePartyID = 0 Then
                        sID = "Not assigned, ie ParentCasePartyID 0"
                    Else
                        sID = "Not even in CaseParties!"
                    End If
                    AddLineToSb("Case Party Record for PlaintiffAttorneyID (" & Me.PlaintiffAttorneyID.ToString & " - " & oCaseParty.ToString & " ) is not pointing to the FirstPlaintiffID (" & Me.FirstPlaintiffID.ToString & "), it is instead pointing to " & oCaseParty.ParentCasePartyID.ToString & " (" & sID & ")", sb, bThrowWarnings)
                End If
            End If
        End If
        'Verify Defendant
        If Me.FirstDefendantID > 0 Then
            'Let's just verify that we have the Party
            oCaseParty = Me.CaseParties.GetByPartyID(Me.FirstDefendantID)
            If oCaseParty Is Nothing Then AddLineToSb("Case has FirstDefendantID of " & Me.FirstDefendantID.ToString & " but is missing this in the CasePartyRecord", sb, bThrowWarnings)
            If Not oCaseParty Is Nothing Then
                If oCaseParty.ParentCasePartyID <> 0 Then
                    AddLineToSb("CaseParty Defendant ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") Should not have a Parent CasePartyID, but does (of " & oCaseParty.ParentCasePartyID & ")", sb, bThrowWarnings)
                End If
                If oCaseParty.CasePartyType <> "DEF" Then
                    AddLineToSb("CaseParty Defendant ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") is Not marked as a defendant (CasePartyType=" & oCaseParty.CasePartyType & ")", sb, bThrowWarnings)
                End If
            End If
        Else
            'No Defendant detected.  Let's see if we have any.
            bLocal = False
            sID = ""
            For Each oCaseParty In Me.CaseParties
                If oCaseParty.CasePartyType = "DEF" Then
                    If sID.Length > 0 Then sID &= ", "
                    sID &= oCaseParty.ToString & " (CP ID#: " & oCaseParty.ID & ")"
                    If oCaseParty.ParentCasePartyID <> 0 Then
                        AddLineToSb("CaseParty Defendant ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") Should not have a Parent CasePartyID, but does (of " & oCaseParty.ParentCasePartyID & ")", sb, bThrowWarnings)
                    End If
                End If
            Next
            If Not sID = "" Then
                AddLineToSb("No FirstDefendantID in Case, but There is at least one caseParty record marked as a Defendant! (" & sID & ")", sb, bThrowWarnings)
            End If
        End If
        'Now Let's check our Attorneys
        'Check DefendantAttorney
        If Me.FirstDefendantID = 0 AndAlso Not Me.DefendantAttorneyID = 0 Then
            AddLineToSb("DefendantAttorneyID Marked In Case, but there is no Defendant!  DefendantAttorneyID: " & Me.DefendantAttorneyID.ToString, sb, bThrowWarnings)
        End If
        'If we have a Defendant Attorney
        If Me.DefendantAttorneyID > 0 Then
            'Let's just verify that we have have the Party
            oCaseParty = Me.CaseParties.GetByPartyID(Me.DefendantAttorneyID)
            If oCaseParty Is Nothing Then AddLineToSb("Case has DefendantAttorneyID of " & Me.DefendantAttorneyID.ToString & " but is missing this in the CasePartyRecord", sb, bThrowWarnings)
            If Not oCaseParty Is Nothing Then
                'If we have it, Check things out
                If Not oCaseParty.CasePartyType = "ATT" Then
                    AddLineToSb("Case Party Record for DefendantAttorneyID (" & Me.DefendantAttorneyID.ToString & " - " & oCaseParty.ToString & " ) is not a CasePartyType of Attorney! (It Is: " & oCaseParty.CasePartyType & ")", sb, bThrowWarnings)
                End If
                ' This check is skipped when FirstDefendant is Nothing, so the message can
                ' read FirstDefendant.CasePartyID.
                If Not Me.FirstDefendant Is Nothing AndAlso Not oCaseParty.ParentCasePartyID = Me.FirstDefendant.CasePartyID Then
                    oParentCaseParty = Me.CaseParties.Item(oCaseParty.ParentCasePartyID)
                    If Not oParentCaseParty Is Nothing Then
                        sID = oParentCaseParty.ToString
                    ElseIf oCaseParty.ParentCasePartyID = 0 Then
                        sID = "Not assigned, ie ParentCasePartyID 0"
                    Else
                        sID = "Not even in CaseParties!"
                    End If
                    AddLineToSb("Case Party Record for DefendantAttorneyID (" & Me.DefendantAttorneyID.ToString & " - " & oCaseParty.ToString & " ) is not pointing to the FirstDefendant's CasePartyID (" & Me.FirstDefendant.CasePartyID.ToString & "), it is instead pointing to Case Party ID " & oCaseParty.ParentCasePartyID.ToString & " (" & sID & ")", sb, bThrowWarnings)
                End If
            End If
        End If

        'Verify Judge
        If Me.JudgeID > 0 Then
            'Let's just verify that we have the Party
            oCaseParty = Me.CaseParties.GetByPartyID(Me.JudgeID)
            If oCaseParty Is Nothing Then AddLineToSb("Case has a JudgeID of " & Me.JudgeID.ToString & " but is missing this in the CasePartyRecord", sb, bThrowWarnings)
            If Not oCaseParty Is Nothing Then
                If oCaseParty.ParentCasePartyID <> 0 Then
                    AddLineToSb("CaseParty Judge ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") Should not have a Parent CasePartyID, but does (of " & oCaseParty.ParentCasePartyID & ")", sb, bThrowWarnings)
                End If
                If Not oCaseParty.CasePartyType = "JDG" Then
                    AddLineToSb("CaseParty Judge ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") is Not marked as a judge (CasePartyType=" & oCaseParty.CasePartyType & ")", sb, bThrowWarnings)
                End If
                ' The party named by JudgeID must carry JDG both as its case party type and as
                ' its primary party type.
                If Not oCaseParty.PrimaryPartyType = "JDG" Then
                    AddLineToSb("CaseParty Judge ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") is Not marked a judge Primary Party Type!  (PrimaryPartyType=" & oCaseParty.PrimaryPartyType & ")", sb, bThrowWarnings)
                End If
            End If
        Else
            bLocal = False
            sID = ""
            For Each oCaseParty In Me.CaseParties
                If oCaseParty.CasePartyType = "JDG" Then
                    If sID.Length > 0 Then sID &= ", "
                    sID &= oCaseParty.ToString & " (CP ID#: " & oCaseParty.ID & ")"
                End If
            Next
            If Not sID = "" Then
                AddLineToSb("No JudgeID in Case, but There is at least one caseParty record marked as a Judge. (" & sID & ")", sb, bThrowWarnings)
            End If
        End If

        'Check All CaseParty Records for quality
        Dim iJudgeCount As Int32 = 0
        sID = ""
        ' This pass covers every case party, whatever the checks above found. A judge that is
        ' the case's JudgeID and has a parent is reported both above and here.
        For Each oCaseParty In Me.CaseParties
            If oCaseParty.CasePartyType = "" Then
                AddLineToSb("CaseParty ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") has no Case Party Type Assigned to it!", sb, bThrowWarnings)
            Else
                ' A type counts as valid only when the CasePartyType lookup holds its code.
                If GlobalClass.Lookups.GetByCode(oCaseParty.CasePartyType, "CasePartyType") Is Nothing Then
                    AddLineToSb("CaseParty ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") has an invalid Case Party Type Assigned to it! (" & oCaseParty.CasePartyType & ")", sb, bThrowWarnings)
                End If
            End If

            If oCaseParty.CasePartyType = "JDG" Then
                If sID.Length > 0 Then sID &= ", "
                sID &= oCaseParty.ToString & " (CP ID#: " & oCaseParty.ID & ")"
                If oCaseParty.ParentCasePartyID <> 0 Then
                    AddLineToSb("CaseParty Judge ID#" & oCaseParty.ID & " (" & oCaseParty.ToString & ") Should not have a Parent CasePartyID, but does (of " & oCaseParty.ParentCasePartyID & ")", sb, bThrowWarnings)
                End If
                iJudgeCount += 1
            End If
        Next
        ' Two or more JDG records give a single line that lists all of them.
        If iJudgeCount > 1 Then
            AddLineToSb("Case has multiple Judges attached to it! (" & sID & ")", sb, bThrowWarnings)
        End If

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Adds the provided line to Logging and a string buffer if requested.
    ''' </summary>
    ''' <param name="psLine">String to Add</param>
    ''' <param name="pSB">System Text String Builder to Add To</param>
    ''' <param name="pbWriteWarning">Boolean True to finally LogMessage as warning, else False.</param>
    ''' <remarks></remarks>
    ''' <history>
    '''   Created on 1/15/2013
    ''' </history>
    Protected Sub AddLineToSb(ByVal psLine As String, ByVal pSB As System.Text.StringBuilder, ByVal pbWriteWarning As Boolean)
        ' The line always goes into the buffer. The log entry is prefixed with "CPI CaseID# "
        ' and the case ID.
        pSB.AppendLine(psLine)
        If pbWriteWarning Then
            GlobalClass.LogMessage("CPI CaseID# " & Me.ID & ": " & psLine, Nothing, System.Diagnostics.TraceEventType.Warning, False)
        End If
    End Sub

    ''' <summary>
    ''' Sets all visible/invisible dockets related to the Disposition to normal or Hide All
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    '''  Revised:   5/31/2012
    '''    issue with not setting system dockets when present visible/invisible dockets associated
    '''    with Disposition.  If these were invisible prior to PC or Judge level, they were setting to NORMAL and then in-effect visible (normal).
    ''' </history>
    Public Sub SetVisibilityOfDockets(ByVal pcCaseProcessAction As cCaseProcessAction)
        ' Only dockets whose source table and ID point at this process action change. Dockets
        ' whose code is ShowAll_NeverChange keep their hide code in both directions.
        If pcCaseProcessAction.ActiveProcess Then
            'We are working on making it invisible
            For Each docket As cCaseDocket In Me.CaseDockets
                If docket.SourceTableName = pcCaseProcessAction.GetTableName AndAlso docket.SourceTableID = pcCaseProcessAction.ID Then
                    If Not docket.DocketCodeObject.DefaultHideFromWeb = eHideCode.AlwaysShowDocketandImage Then
                        docket.HideCode = eHideCode.HideAll
                    End If
                End If
            Next
        Else
            'We are making visible
            For Each docket As cCaseDocket In Me.CaseDockets
                If docket.SourceTableName = pcCaseProcessAction.GetTableName AndAlso docket.SourceTableID = pcCaseProcessAction.ID Then
                    If Not docket.DocketCodeObject.DefaultHideFromWeb = eHideCode.AlwaysShowDocketandImage Then
                        ' Making visible always sets Normal, whatever hide code the docket had
                        ' before it was hidden.
                        docket.HideCode = eHideCode.Normal
                    End If
                End If
            Next
        End If
        ' The whole docket collection is saved, even when no docket matched.
        Me.CaseDockets.Save()
    End Sub

    ''' <summary>
    ''' Adds all Victims to the Case Party Collection for the visible counts in the Restitution
    ''' </summary>
    ''' <param name="pcRestitution">cRestitution</param>
    ''' <history>
    ''' revised 10/26/09 need to search for victim id instead of repvictim.personid
    ''' </history>
    Public Sub AddVictims(ByVal pcRestitution As cRestitution)

        Dim oCaseParty As cCaseParty = Nothing
        For Each oRestitutionDetail As cRestitutionDetail In pcRestitution.RestitutionDetails
            ' Details without a PartyID add nothing. A VICT party is created and saved only
            ' when the lookup by the victim's PartyID finds no VICT record.
            If oRestitutionDetail.PartyID > 0 Then
                oCaseParty = Me.CaseParties.GetByPartyIDCasePartyType(oRestitutionDetail.Victim.PartyID, "VICT")
                If oCaseParty Is Nothing Then
                    oCaseParty = Me.CaseParties.CreateNew("VICT")
                    oCaseParty.PartyID = oRestitutionDetail.PartyID
                    oCaseParty.Save()
                End If
            End If
        Next
    End Sub

    Public Sub AddDefaultFeesPerCourtTypeAndCaseType()
        'Check if this has already been done since last save
        If _courtAndCaseTypeFeesSet = False Then
            Try
                'even though it's assigning fees just to this case -- do this only for new cases
                If Me.CaseID <= 0 Then
                    For I As Integer = Me.CaseFees.Count - 1 To 0 Step -1
                        'check for an attached docket event and remove it.  This will get re-added by the system docketing that the fee assigned
                        If Not Me.CaseDockets.GetBySourceTableNameSourceTableID("tblCaseFee", Me.CaseFees.Items(I).CaseFeeID) Is Nothing Then
                            ' The docket tied to the fee through tblCaseFee is deleted first,
                            ' so no docket is left pointing at a deleted fee.
                            Me.CaseDockets.GetBySourceTableNameSourceTableID("tblCaseFee", Me.CaseFees.Items(I).CaseFeeID).Delete(True)
                        End If
                        ' Auto docketing is turned off on the fee before it is deleted.
                        Me.CaseFees.Items(I).EnableAutoDocket = False
                        Me.CaseFees.Items(I).Delete(True)
                    Next
                End If

                ' Court type fees are added before case type fees. A non-multiple fee named by
                ' both is therefore created once and then reused.
                If Not Me.CourtType Is Nothing Then
                    AddDefaultCourtTypeFees()
                End If

                If Not Me.CaseType Is Nothing Then
                    AddDefaultCaseTypeFees()
                End If
            Finally
                'Set this to keep the function from being called again if the case is saved.  Not good if you have NEW
                '   case without CourtType or CaseType and have to assign them individually per case which was likely
                '   before the Fee Repeat section was implemented.  I don't think we have CourtTypes in the system
                '   prior to this.
                _courtAndCaseTypeFeesSet = True
            End Try
        End If
    End Sub

    Public Sub AddDefaultCourtTypeFees()
        Dim oCourtType As cCourtType
        ' A CourtTypeID missing from GlobalClass.CourtTypes adds no fees.
        If GlobalClass.CourtTypes.Contains(Me.CourtTypeID) Then
            oCourtType = GlobalClass.CourtTypes.Item(Me.CourtTypeID)
            For Each oFee As cFee In oCourtType.NewCaseFees
                'When allow multiples is off and the fee exists count will be 1 else 0, always 0 when allow multiples is on
                Dim oCaseFee As cCaseFee = Nothing
                ' A fee without AllowMultiple reuses the case fee with the same FeeID when one
                ' exists. An AllowMultiple fee always gets a new case fee. Only FeeID is set
                ' on the fee here.
                If Not oFee.AllowMultiple Then
                    oCaseFee = Me.CaseFees.Item(oFee.FeeID)
                End If
                If oCaseFee Is Nothing Then
                    oCaseFee = Me.CaseFees.CreateNew
                End If
                With oCaseFee
                    .FeeID = oFee.FeeID
                End With
            Next
        End If
    End Sub

    Public Sub AddDefaultCaseTypeFees()
        Dim oCaseType As cCaseType = Me.CaseType

        If oCaseType Is Nothing Then
            Exit Sub
        End If

        ' Same rule as the court type fees: a non-multiple fee is reused by FeeID, and an
        ' AllowMultiple fee is added again on every call.
        For Each oFee As cFee In oCaseType(Me)
            'When allow multiples is off and the fee exists count will be 1 else 0, always 0 when allow multiples is on
            Dim oCaseFee As cCaseFee = Nothing
            If Not oFee.AllowMultiple Then
                oCaseFee = Me.CaseFees.Item(oFee.FeeID)
            End If
            If oCaseFee Is Nothing Then
                oCaseFee = Me.CaseFees.CreateNew
            End If

            With oCaseFee
                .FeeID = oFee.FeeID
            End With
        Next
    End Sub


#End Region

End Class
