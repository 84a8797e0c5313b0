' Moves an open case into a new case under another court type, copying the parts the caller picks
' and leaving a transfer trail on both cases. TransferCase builds and saves the new case, then
' copies parties and their address links, the selected charges, and the selected dockets with
' their documents. Citations, qualifying bonds, restitution fees and process actions that have an
' execute status are reassigned to the new case rather than duplicated. Old-to-new ID maps kept in
' IDList are used at the end to repoint docket source IDs, after each case gets a transfer docket.
' Any failure is rethrown as an ApplicationException that names the destination court type.
Imports FENRIZA.Data.VB6Access
Imports FENRIZA.Messaging
Imports System.Data.SqlClient
Imports FENRIZA.Core
Imports System.Web

Imports FENRIZA.BMDLInterface
Imports FENRIZA.SydeRen
Imports FENRIZA.Common
Imports FENRIZA.Constants


Partial Public Class cCase
    Inherits cBaseCase
#Region " Properties "

    ''' <summary>
    ''' This will transfer the case data with the selected charges and dockets from one court type to another court type, this is for transfers on a currnet open case across a case type not court login!
    ''' </summary>
    Public Function TransferCase(ByVal pDestinationCourtTypeID As Integer, ByVal pDestinationJudgeID As Integer, ByVal selectedCharges As System.Collections.Generic.List(Of Integer), ByVal selectedDockets As System.Collections.Generic.List(Of Integer), Optional ByVal caseTypeID As Integer = 0, Optional ByVal suppressAutoDockets As Boolean = False, Optional overrideSequenceNumber As Integer = 0, Optional ByVal CasePartyTypeMapping As SortedList(Of String, String) = Nothing, Optional branchid As Integer = 0, Optional caseOpenYear As Integer = 0) As cCase

        Dim oldDocket As cCaseDocket = Nothing
        Me.CaseIsBeingTransferred = True
        Dim arrestingCase As String = Me.ArrestingCaseNumber
        ' A request to the current court type returns Nothing before any record is created, so
        ' callers must check the result for Nothing.
        If Me.CourtTypeID = pDestinationCourtTypeID Then
            GlobalClass.LogMessage("Transfer request for Case " & Me.ToString() & " was made to the same court type it already belongs to.", , System.Diagnostics.TraceEventType.Warning)
            Return Nothing
        End If
        Dim newCase As FENRIZA.Court.Business.cCase = Nothing
        Dim IDList As New SortedList(Of String, SortedList(Of Integer, Integer))
        ' Progress is reported as steps 0 through 7 of 7 as each stage finishes.
        Me.SetPercentDone("Case Transfer", 0, 7, "Case Transfer", 1)
        Try

            'clone the case
            'switch to the other case type 
            'copy all diff. data
            'save

            newCase = New cCase(Me._DB, Me._GlobalClass)
            newCase.Save()

            Try
                ' The Finally below turns the flag back off even if CopyTo or a field reset
                ' throws, so later changes to the new case are tracked normally.
                newCase.SuppressDirtyButAllowFieldChangedCollectionToBeModified = True
                Me.CopyTo(newCase)

                'reset a few fields
                newCase.CaseTypeID = 0
                newCase.CaseOpenDate = GlobalClass.Database.GetCurrentDateTime
                newCase.CaseCloseDate = System.DateTime.MinValue

                newCase.ReOpenCloseDate = System.DateTime.MinValue
                newCase.ReOpenDate = System.DateTime.MinValue
                newCase.ReOpenReason = String.Empty

                ' A caseOpenYear of 0 or less falls back to the year of the CaseOpenDate just read
                ' from the database clock; a positive value is used as given.
                newCase.CaseOpenYear = If(caseOpenYear <= 0, newCase.CaseOpenDate.Year, caseOpenYear)
                newCase.CaseSequenceNumber = 0

                ' The court type is not switched until later, so the destination court type's
                ' settings are looked up.
                Dim destCourtType As cCourtType = GlobalClass.CourtTypes.GetByCourtTypeID(pDestinationCourtTypeID)
                ' If the destination court type can't be found or doesn't use a defendant
                ' extension, the identifier is left empty.
                If destCourtType IsNot Nothing AndAlso destCourtType.UseDefendantExtension Then
                    newCase.DefendantIdentifier = destCourtType.FirstDefendantIdentifier
                Else
                    newCase.DefendantIdentifier = String.Empty
                End If
                
            Finally
                newCase.SuppressDirtyButAllowFieldChangedCollectionToBeModified = False
            End Try
            newCase.Save()

            With newCase
                ' The suppression flag is on for the CourtTypeID change only when a case type is
                ' given; with caseTypeID 0 the court type is set normally and CaseTypeID ends up
                ' 0.
                If (caseTypeID > 0) Then
                    newCase.SuppressDirtyButAllowFieldChangedCollectionToBeModified = True
                    .CourtTypeID = pDestinationCourtTypeID
                    newCase.SuppressDirtyButAllowFieldChangedCollectionToBeModified = False
                Else
                    .CourtTypeID = pDestinationCourtTypeID
                End If
                .CaseTypeID = caseTypeID

                .CountyBranchID = branchid
                .JudgeID = pDestinationJudgeID

                ' A "PROB" header format marks the new case as a probation child of this case, and
                ' a non-zero ParentProbationCaseID later skips the copying of charges, bonds,
                ' restitution fees and process actions.
                If Not newCase.CourtTypePresentation Is Nothing AndAlso newCase.CourtTypePresentation.General_HeaderFormat.Trim.ToUpper = "PROB" Then
                    newCase.ParentProbationCaseID = Me.ID
                End If
            End With

            newCase.Save()

            Me.SetPercentDone("Case Transfer", 1, 7, "Case Transfer", 2)
            'set the correct new sequence number
            newCase.CreateNewCase(GlobalClass.Database.GetCurrentDateTime, Not (suppressAutoDockets), overrideSequenceNumber, False, False)

            'get all the parties
            Dim tmpParty As cCaseParty
            ' tmpPartyID maps each source CasePartyID to its new CasePartyID and is used below to
            ' repoint parent links; a duplicate source ID would make Add throw.
            Dim tmpPartyID As New SortedList(Of Integer, Integer)

            IDList.Add("tblCaseParty", New SortedList(Of Integer, Integer))
            For x As Integer = 0 To Me.CaseParties.Count - 1


                ' Judge parties ("JDG") are not copied; the new case gets its judge from
                ' pDestinationJudgeID instead.
                If String.Compare(Me.CaseParties.Items(x).CasePartyType, "JDG") <> 0 Then
                    tmpParty = Me.CaseParties.CreateNewNoAdd
                    tmpParty.SuppressDirty = True

                    Me.CaseParties.Items(x).CopyFrom(tmpParty, False)

                    If CasePartyTypeMapping IsNot Nothing Then
                        ' When a mapping is passed, every copied party type must be a key in it,
                        ' or the indexer throws KeyNotFoundException, which the outer Catch wraps.
                        tmpParty.CasePartyType = CasePartyTypeMapping(tmpParty.CasePartyType)
                    End If
                    tmpParty.CaseID = newCase.CaseID

                    tmpParty.SuppressDirty = False
                    tmpParty.Save()


                    tmpPartyID.Add(Me.CaseParties.Items(x).CasePartyID, tmpParty.CasePartyID)
                    IDList("tblCaseParty").Add(Me.CaseParties.Items(x).CasePartyID, tmpParty.CasePartyID)
                    newCase.CaseParties.Add(tmpParty)

                    Dim cp As cCaseParty = Me.CaseParties.Items(x)
                    If cp.CasePartyAddresses Is Nothing Then
                        Continue For
                    End If

                    ' Address links reuse the same PartyAddressID, so the new party points at the
                    ' existing address record instead of a duplicate.
                    For Each cpa As cCasePartyAddress In cp.CasePartyAddresses
                        Dim cpaNew As cCasePartyAddress = tmpParty.CasePartyAddresses.CreateNew
                        With cpaNew
                            .CasePartyID = tmpParty.CasePartyID
                            .PartyAddressID = cpa.PartyAddressID
                            .Save()

                            If tmpParty.CasePartyAddresses.Contains(cpaNew) = False Then
                                tmpParty.CasePartyAddresses.Add(cpaNew)
                            End If
                        End With
                    Next
                End If
            Next

            'move the parentparty id
            Dim parentPartyCount As New SortedList(Of Integer, Integer)
            ' Parent links are rewritten only after all parties exist, since a parent may be
            ' copied after its child; a parent ID missing from tmpPartyID, such as a skipped
            ' judge, is left as it was.
            For Each tmpCaseParty As cCaseParty In newCase.CaseParties
                If tmpCaseParty.ParentCasePartyID > 0 AndAlso tmpPartyID.ContainsKey(tmpCaseParty.ParentCasePartyID) Then
                    tmpCaseParty.ParentCasePartyID = tmpPartyID(tmpCaseParty.ParentCasePartyID)
                    If parentPartyCount.ContainsKey(tmpCaseParty.ParentCasePartyID) = False Then
                        ' Child numbering under a parent starts at 2, which leaves 1 for the
                        ' attorneys handled below.
                        parentPartyCount.Add(tmpCaseParty.ParentCasePartyID, 2)
                    End If


                    'reset the partysequence to increment the number of parties too the parents party
                    If tmpCaseParty.PartyID = newCase.DefendantAttorneyID Then
                        tmpCaseParty.PartySequence = 1
                    ElseIf tmpCaseParty.PartyID = newCase.PlaintiffAttorneyID Then
                        tmpCaseParty.PartySequence = 1
                    Else
                        ' Example: three non-attorney children of one parent get PartySequence 2,
                        ' 3 and 4 in collection order, while the defendant or plaintiff attorney
                        ' gets 1.
                        tmpCaseParty.PartySequence = parentPartyCount(tmpCaseParty.ParentCasePartyID)
                        parentPartyCount(tmpCaseParty.ParentCasePartyID) += 1
                    End If

                    tmpCaseParty.Save()

                End If

            Next
            tmpPartyID.Clear()
            tmpPartyID = Nothing
            parentPartyCount.Clear()
            parentPartyCount = Nothing

            'add the case key
            IDList.Add("tblCase", New SortedList(Of Integer, Integer))
            IDList("tblCase").Add(Me.CaseID, newCase.CaseID)

            Me.SetPercentDone("Case Transfer", 2, 7, "Case Transfer", 3)

            Dim TmpNewCharge As cCaseCharge = Nothing
            Dim tmpNewBond As cCaseBond = Nothing

            ' The charge map is added even when charges are skipped, so the docket repointing at
            ' the end can always index it.
            IDList.Add("tblCaseCharge", New SortedList(Of Integer, Integer))
            'get all the charges
            If newCase.ParentProbationCaseID = 0 Then

                For c As Integer = 0 To Me.CaseCharges.Count - 1
                    ' Only charges whose ID is in selectedCharges are copied; unselected charges
                    ' stay on the source case.
                    If selectedCharges.IndexOf(Me.CaseCharges.Items(c).CaseChargeID) > -1 Then

                        TmpNewCharge = newCase.CaseCharges.CreateNew
                        If Me.CaseCharges.Items(c).CitationID > 0 Then
                            TmpNewCharge.CitationID = Me.CaseCharges.Items(c).CitationID
                        End If

                        Me.CaseCharges.Items(c).CopyFrom(TmpNewCharge, False)
                        TmpNewCharge.CaseID = newCase.CaseID
                        'put the citation in the new case
                        If Me.CaseCharges.Items(c).Citation IsNot Nothing Then
                            ' The citation is moved, not copied: its CaseID is switched to the new
                            ' case, which is why citation-sourced dockets are skipped further
                            ' down.
                            Me.CaseCharges.Items(c).Citation.CaseID = newCase.CaseID
                            Me.CaseCharges.Items(c).Citation.Save()
                        End If


                        TmpNewCharge.Save()
                        IDList("tblCaseCharge").Add(Me.CaseCharges.Items(c).CaseChargeID, TmpNewCharge.CaseChargeID)
                        ' Restitution is linked only after the first save, when TmpNewCharge has
                        ' its CaseChargeID; each case fee tied to a restitution detail is then
                        ' moved from this case's fees to the new case's fees.
                        If Me.CaseCharges.Items(c).RestitutionID > 0 Then
                            TmpNewCharge.RestitutionID = Me.CaseCharges.Items(c).RestitutionID
                            TmpNewCharge.RestitutionAmount = Me.CaseCharges.Items(c).RestitutionAmount
                            TmpNewCharge.Save()

                            Dim cf As cCaseFee = Nothing
                            For Each rd As cRestitutionDetail In TmpNewCharge.Restitution.RestitutionDetails
                                cf = Me.CaseFees.GetByRestIDandRestDetailID(rd.RestitutionID, rd.RestitutionDetailID)
                                If Not cf Is Nothing Then
                                    cf.CaseID = newCase.CaseID
                                    cf.CaseChargeID = TmpNewCharge.CaseChargeID
                                    cf.Save()
                                    Me.CaseFees.Remove(cf)
                                    Me.CaseFees.Save()
                                    newCase.CaseFees.Add(cf)
                                    newCase.CaseFees.Save()
                                End If

                            Next
                        End If

                        Dim tmpChargeID As Integer = Me.CaseCharges.Items(c).CaseChargeID
                        'the reinstated bonds are copied too
                        Dim tmpBonds = From cb In Me.CaseBonds Where cb.CaseChargeID = tmpChargeID
                        ' Bonds are matched by reference (Is), so only bonds whose current status
                        ' is the same POSTED or REINSTATED object from GlobalClass.BondStatuses
                        ' move; bonds in any other status stay with this case.
                        Dim tmpReinstatedBondStatus As cBondStatus = GlobalClass.BondStatuses.GetByBondStatus("REINSTATED")
                        Dim tmpPostedBondStatus As cBondStatus = Nothing
                        tmpPostedBondStatus = GlobalClass.BondStatuses.GetByBondStatus("POSTED")

                        For Each tmpNewBond In tmpBonds
                            If Not tmpNewBond.CurrentBondStatus Is Nothing AndAlso (tmpNewBond.CurrentBondStatus Is tmpPostedBondStatus OrElse tmpNewBond.CurrentBondStatus Is tmpReinstatedBondStatus) Then
                                ' The bond object itself is reassigned to the new charge and case,
                                ' so it keeps its own CaseBondID.
                                tmpNewBond.CaseChargeID = TmpNewCharge.CaseChargeID
                                tmpNewBond.CaseID = newCase.CaseID
                                newCase.CaseBonds.Add(tmpNewBond)
                                tmpNewBond.Save()
                            End If
                        Next
                        Me.CaseBonds.Refresh()
                    End If
                Next
                'rebuild the order of the charges
                newCase.CaseCharges.ResequenceCharges()

            End If


            Me.SetPercentDone("Case Transfer", 3, 7, "Case Transfer", 4)
            ' The source dockets are sorted by date and then CCIS sequence descending, and the
            ' loop below walks that list from the last item to the first.
            Dim tmpSeqMap As String = "DocketDate,CCISSequenceNumber DESC"

            Me.CaseDockets.Sort(tmpSeqMap)


            Dim currentSeq As Integer = 0
            Dim currentDate As Date = Date.MinValue
            Dim tmpDocket As cCaseDocket
            Dim tmpDocument As cDocument
            Dim pDIsposeBond As cCaseBond = Nothing
            For x As Integer = Me.CaseDockets.Count - 1 To 0 Step -1

                ' Only dockets whose ID is in selectedDockets are copied.
                If selectedDockets.IndexOf(Me.CaseDockets.Items(x).CaseDocketID) > -1 Then

                    tmpDocket = newCase.CaseDockets.CreateNewNoAdd
                    tmpDocket.SuppressDirty = True

                    oldDocket = Me.CaseDockets.Items(x)
                    ' A bond docket is skipped when it belongs to a bond already moved to the new
                    ' case and its code is that bond type's PostDocketCodeID.
                    If oldDocket.SourceTableName.ToLower = "tblcasebond" Then


                        pDIsposeBond = newCase.CaseBonds.Where(Function(cb) cb.CaseBondID = oldDocket.SourceTableID).FirstOrDefault
                        If Not pDIsposeBond Is Nothing AndAlso Not pDIsposeBond.BondType Is Nothing Then
                            If oldDocket.DocketCodeID = pDIsposeBond.BondType.PostDocketCodeID Then
                                Continue For
                            End If
                        End If
                    ElseIf oldDocket.SourceTableName.ToLower = "tblcitation" Then
                        Continue For
                    End If

                    ' DocketSequenceNumber restarts at 1 for each new DocketDate; e.g. two dockets
                    ' on one day get 1 and 2, and the first docket on the next date gets 1 again.
                    If currentDate <> oldDocket.DocketDate Then
                        currentDate = oldDocket.DocketDate
                        currentSeq = 0
                    End If
                    currentSeq += 1
                    Me.CaseDockets.Items(x).CopyTo(tmpDocket)
                    tmpDocket.CaseID = newCase.CaseID
                    tmpDocket.SuppressDirty = False
                    tmpDocket.DocketDate = oldDocket.DocketDate

                    tmpDocket.Save()

                    tmpDocket.DocketSequenceNumber = currentSeq
                    newCase.CaseDockets.Add(tmpDocket)


                    ' Each document copy sits in its own Try, so a failing document is logged and
                    ' left off the new docket while the other documents and the docket itself
                    ' still go through.
                    If Me.CaseDockets.Items(x).Documents(0).Count > 0 Then
                        For d As Integer = 0 To Me.CaseDockets.Items(x).Documents(0).Count() - 1
                            Try

                                tmpDocument = tmpDocket.Documents(0).CreateNewNoAdd
                                tmpDocument.SuppressDirty = True
                                Me.CaseDockets.Items(x).Documents(0).Items(d).CopyTo(tmpDocument)
                                ' The copied document is tied to the new docket through
                                ' SourceTableID, which only holds a real ID after tmpDocket.Save()
                                ' above.
                                tmpDocument.SourceTableID = tmpDocket.CaseDocketID
                                tmpDocument.SuppressDirty = False
                                tmpDocument.Save()
                                tmpDocument.ImageAccessType = eImageAccessType.Current
                                If Not Me.CaseDockets.Items(x).Documents(0).Items(d).ImageStream Is Nothing Then
                                    tmpDocument.SaveImage(Me.CaseDockets.Items(x).Documents(0).Items(d).ImageStream, True, 0, False, "", True, False)
                                    Me.CaseDockets.Items(x).Documents(0).Items(d).Save()
                                End If
                                ' When an original image exists, a second SaveImage runs with both
                                ' documents switched to the Original access type, and the new
                                ' document is set back to Current afterwards.
                                If tmpDocument.HasOriginalImage Then
                                    tmpDocument.DisposeOfImageStream()
                                    tmpDocument.ImageAccessType = eImageAccessType.Original
                                    'the original is already on the client so get a reference
                                    'of the scanned image
                                    Me.CaseDockets.Items(x).Documents(0).Items(d).ImageAccessType = eImageAccessType.Original

                                    'save the image just as you would any other image.
                                    tmpDocument.SaveImage(Me.CaseDockets.Items(x).Documents(0).Items(d).ImageStream, _
                                                True, 0, False, "", True, False)
                                    Me.CaseDockets.Items(x).Documents(0).Items(d).Save()
                                    tmpDocument.ImageAccessType = eImageAccessType.Current
                                End If

                                tmpDocket.Documents(0).Add(tmpDocument)
                            Catch ex As Exception
                                GlobalClass.LogMessage(ex.Message, ex, System.Diagnostics.TraceEventType.Error)
                            End Try
                        Next

                    End If
                    tmpDocket.SetDocketIcon()
                End If
            Next


            ' After the copy, every docket on the new case is renumbered 1..n in date, CCIS
            ' sequence and ID order; e.g. three dockets on one date with CCIS 5, 2 and 9 become 2,
            ' 1 and 3.
            newCase.CaseDockets.Sort("DocketDate,CCISSequenceNumber,CaseDocketID")
            Dim tmpCS As Integer = 1
            For Each cd As cCaseDocket In newCase.CaseDockets
                cd.CCISSequenceNumber = tmpCS
                cd.Save()
                tmpCS += 1
            Next

            Me.SetPercentDone("Case Transfer", 4, 7, "Case Transfer", 5)

            Me.SetPercentDone("Case Transfer", 5, 7, "Case Transfer", 6)

            'move the process actions that have an execute status to the new case
            IDList.Add("tblCaseProcessAction", New SortedList(Of Integer, Integer))

            ' Process actions are moved, not copied, and only into a non-probation case.
            If newCase.ParentProbationCaseID = 0 Then
                If Me.CaseProcessActions.Count > 0 Then
                    Dim tmpCPAObject As cCaseProcessAction = Nothing
                    Dim tmpExecuteStatusLookup As cLookup = Nothing
                    ' The loop runs backwards because items are removed from Me.CaseProcessActions
                    ' inside it, and removing at a higher index doesn't shift the lower ones still
                    ' to be visited.
                    For x As Integer = Me.CaseProcessActions.Count - 1 To 0 Step -1
                        tmpCPAObject = Me.CaseProcessActions.ElementAt(x)
                        tmpExecuteStatusLookup = GlobalClass.Lookups.GetByCodeLookupGroup(tmpCPAObject.ExecuteStatusCode, "ExecuteStatus")
                        ' An action moves only when its ExecuteStatusCode resolves to an
                        ' "ExecuteStatus" lookup with a non-blank key.
                        If Not tmpExecuteStatusLookup Is Nothing AndAlso tmpExecuteStatusLookup.LookupKey.Trim.Length > 0 Then
                            Me.CaseProcessActions.Remove(tmpCPAObject)
                            tmpCPAObject.CaseID = newCase.CaseID
                            newCase.CaseProcessActions.Add(tmpCPAObject)
                            tmpCPAObject.Save()
                        End If
                    Next
                End If
            End If

            newCase.SetActiveProcessFlag()
            ' The arresting case number read at the start, before anything changed, is written
            ' back onto the new case here.
            newCase.ArrestingCaseNumber = arrestingCase
            Me.SetPercentDone("Case Transfer", 6, 7, "Case Transfer", 7)
            newCase.Save()

            'insert a case docket for the new and the old case indicating moved to another jurisdiction

            'first the old case (from)
            Dim currentDateTime As DateTime = GlobalClass.Database.GetCurrentDateTime
            ' The source case records where it went and when, using the same timestamp that the
            ' two transfer dockets get.
            Me.TransferredToCaseID = newCase.CaseID
            Me.TransferredDate = currentDateTime
            Me.Save()
            Dim tmpmcd As cCaseDocket = New cCaseDocket(GlobalClass.Database, GlobalClass)
            Dim tmpMacd As cCaseDocket = New cCaseDocket(GlobalClass.Database, GlobalClass)
            ' If no "transferfromcase" docket code exists for this court type, dc is Nothing and
            ' the access below throws, which the outer Catch wraps.
            Dim dc As cDocketCode = GlobalClass.DocketCodes.GetByDefaultImage("transferfromcase", CourtTypeCode)
            If Not (Me.TransferredToCaseID > 0) Then
                Me.TransferredToCaseID = newCase.CaseID
            End If
            Me.Save()
            newCase.Save()
            'set the case from in the new case
            newCase.SetTransferFromCase(GlobalClass.OpenGlobalCase(Me.ID))

            With tmpmcd
                .CreateByUserID = Me._DB.CurrentUser.PartyID
                .CreateDate = currentDateTime
                .CaseID = Me.CaseID

                .DocketDate = currentDateTime
                .DocketCodeID = dc.DocketCodeID
                ' A "freetype" code gets fixed text with the new case number; any other code gets
                ' its text and date from its own Parse and ParseDate against this case.
                If dc.DocketCode.Trim.ToLower = "freetype" Then
                    .DocketText = "TRANSFERRED TO " & newCase.CaseNumber
                Else
                    .DocketText = dc.Parse(Me)
                    dc.ParseDate(Me, .DocketDate)
                End If

            End With
            tmpmcd.Save()

            Me.CaseDockets.Add(tmpmcd)

            'docket the new case
            tmpMacd.SuppressDirty = True

            ' The new case's docket code is looked up by the new case's CourtTypeCode, so each
            ' side uses the code for its own court type.
            dc = GlobalClass.DocketCodes.GetByDefaultImage("transfertocase", newCase.CourtTypeCode)
            With tmpMacd
                .CaseID = newCase.CaseID

                .DocketDate = currentDateTime
                .DocketCodeID = dc.DocketCodeID
                If dc.DocketCode.ToLower.Trim <> "freetype" Then
                    .DocketText = dc.Parse(newCase)
                    dc.ParseDate(newCase, .DocketDate)
                Else
                    .DocketText = dc.DocketText & "TRANSFERRED FROM " & caseNumber
                End If
                tmpMacd.SuppressDirty = False
                .Save()

            End With

            newCase.CaseDockets.Add(tmpMacd)

            ' The source case is flagged inactive only after both transfer dockets exist.
            Me.ActiveProcess = False
            Me.Save()
            newCase.Refresh()
            Dim FieldToSelect As String = String.Empty
            ' Copied dockets still carry source IDs from the old case; each one whose table is in
            ' this list and whose old ID is in that table's map gets the new ID. All four maps
            ' were added earlier, so the lookup never throws on a missing table, and dockets of
            ' other tables keep their IDs.
            For Each FieldToSelect In New String() {"tblCase", "tblCaseParty", "tblCaseCharge", "tblCaseProcessAction"}
                For Each tmpCN As cCaseDocket In newCase.CaseDockets
                    If tmpCN.SourceTableName = FieldToSelect Then
                        If IDList(FieldToSelect).ContainsKey(tmpCN.SourceTableID) Then
                            tmpCN.SourceTableID = IDList(FieldToSelect)(tmpCN.SourceTableID)
                        End If
                    End If
                Next

            Next
            IDList.Clear()
            IDList = Nothing

            newCase.Save()
            Me.SetPercentDone("Case Transfer", 7, 7, "Case Transfer", 8)

            Return newCase

        Catch ex As Exception

            ' The destination court type's name goes into the message when it can be found,
            ' otherwise its ID; the original exception is kept as the inner exception.
            Dim CourtType As String = "(N/A!)"
            Dim tmpct As cCourtType = GlobalClass.CourtTypes.GetByCourtTypeID(pDestinationCourtTypeID)
            If tmpct IsNot Nothing Then
                CourtType = tmpct.CourtType
            Else
                CourtType = "(N/A ID#" & ElvaRo.Conversion.CIntFromObj(pDestinationCourtTypeID) & ")"
            End If
            Throw New System.ApplicationException("Error transferring case " & Me.ToString & " to court type " & CourtType & ": " & ex.Message, ex)

        End Try
    End Function
#End Region
End Class
