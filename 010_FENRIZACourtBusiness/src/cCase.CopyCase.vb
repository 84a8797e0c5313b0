' Copies a court case into a different court type as a brand-new case, carrying over only the
' parties, charges, bonds, dockets, documents and process actions whose IDs the caller selected.
' CopyCase runs six numbered steps in a fixed order, reporting progress through SetPercentDone
' after each one. Later steps depend on IDs saved in earlier ones: the new case must exist before
' parties are attached, and charges must exist before their bonds are re-pointed. Old-to-new ID
' pairs are kept per table name as the copy proceeds. The remaining functions work out a filing
' year and the defendant identifier letters shared by cases with the same court type, open year
' and sequence number.
Imports System.Data.Common
Imports System.Drawing.Imaging
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports FENRIZA.eRecord
Imports FENRIZA.SharedData
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports PTGCSLib

''' <remarks>21.7.1
''' NEVER add Public methods for retrieving information from tables other than
''' tblCase to this class...that is what the data classes underneath are for.
''' This class is MEANT to be used as the base class for mixing together 
''' several layers of data. That is the definition of a business class.
''' </remarks>
Partial Public Class cCase
    Inherits cBaseCase
    Implements IImageParent
    Implements IRightsSupport
    Implements IPurgeItem
    Implements IImageClass


    ''' <summary>
    ''' Returns Nothing when the destination court type equals this case's own. Any exception is
    ''' wrapped in an ApplicationException naming this case and the destination court type. Rows
    ''' already saved before the failure (new case, parties, charges) are left in place by this
    ''' method. Selected lists are matched by IndexOf, so IDs that are not in them are simply not
    ''' copied; an empty list copies nothing of that kind.
    ''' </summary>
    Public Function CopyCase(ByVal pDestinationCourtTypeID As Integer, ByVal pDestinationJudgeID As Integer, ByVal selectedCharges As List(Of Integer), ByVal selectedDockets As List(Of Integer), ByVal selectedParties As List(Of Integer), ByVal selectedBonds As List(Of Integer), ByVal selectedCaseProcessActions As List(Of Integer), Optional ByVal caseTypeID As Integer = 0, Optional ByVal suppressAutoDockets As Boolean = False, Optional ByVal overrideSequenceNumber As Integer = 0, Optional ByVal CasePartyTypeMapping As SortedList(Of String, String) = Nothing, Optional ByVal branchid As Integer = 0, Optional ByVal caseOpenYear As Integer = 0, Optional ByVal isPending As Boolean = False) As cCase
        Dim c As cCase = Nothing
        Dim allocated As SortedList(Of String, SortedList(Of Integer, Integer))

        ' Keyed by source table name, each entry maps an old row ID to the ID of its copy, for
        ' example tblCaseCharge 10 -> 57.
        allocated = New SortedList(Of String, SortedList(Of Integer, Integer))
        Try
            If CourtTypeID = pDestinationCourtTypeID Then
                ' copying to the same court type this case already belongs to
                GlobalClass.LogMessage("Copy request for Case " & ToString() & " was made to the same court type it already belongs to.", Nothing, TraceEventType.Warning, False)
                Return Nothing
            End If
            MyBase.SetPercentDone("Case Copy", 0, 6, "Case Copy", 1)

            ' <STEP 1>
            ' Create an empty new case using the NEW CourtTypeID
            c = New cCase(Me._DB_, Me._GlobalClass)
            ' Saving the empty case first gives it a CaseID, which every child row created below
            ' is stamped with.
            c.Save()
            Try
                c.SuppressDirtyButAllowFieldChangedCollectionToBeModified = True
                ' The base copy brings over every tblCase field. The lines that follow clear the
                ' ones that must not carry over: type, open and close dates, reopen data, sequence
                ' number and barcode.
                MyBase.CopyTo(c, Nothing)
                c.CaseTypeID = 0
                c.CaseOpenDate = GlobalClass.Database.GetCurrentDateTime()
                c.CaseCloseDate = DateTime.MinValue
                c.ReOpenCloseDate = DateTime.MinValue
                c.ReOpenDate = DateTime.MinValue
                c.ReOpenReason = String.Empty
                ' A caller-supplied year wins; otherwise the year of the new open date is used, so
                ' caseOpenYear 0 on a case opened today gives today's year.
                c.CaseOpenYear = If(caseOpenYear > 0, caseOpenYear, c.CaseOpenDate.Year)
                c.CaseSequenceNumber = 0
                c.BarcodeID = 0
                Dim destCourtType As cCourtType = GlobalClass.CourtTypes.GetByCourtTypeID(pDestinationCourtTypeID)
                If destCourtType IsNot Nothing AndAlso destCourtType.UseDefendantExtension Then
                    ' With no destination court type found, or one that does not use defendant
                    ' extensions, the identifier is left blank.
                    c.DefendantIdentifier = destCourtType.FirstDefendantIdentifier
                Else
                    c.DefendantIdentifier = String.Empty
                End If
            Finally
                c.SuppressDirtyButAllowFieldChangedCollectionToBeModified = False
            End Try
            c.Save()
            With c
                ' When a case type is supplied, the court type change is made with the suppression
                ' flag set, so it is tracked without marking the object dirty; with no case type
                ' it goes through normal change handling.
                If caseTypeID > 0 Then
                    Try
                        c.SuppressDirtyButAllowFieldChangedCollectionToBeModified = True
                        .CourtTypeID = pDestinationCourtTypeID
                    Finally
                        c.SuppressDirtyButAllowFieldChangedCollectionToBeModified = False
                    End Try
                Else
                    .CourtTypeID = pDestinationCourtTypeID
                End If
                .CaseTypeID = caseTypeID
                .CountyBranchID = branchid
                .JudgeID = pDestinationJudgeID
                ' Only when the new court type's header format reads "PROB" after trimming and
                ' upper-casing does the copy point back to this case. A non-zero
                ' ParentProbationCaseID later turns off copying of charges, bonds and process
                ' actions.
                If c.CourtTypePresentation IsNot Nothing AndAlso c.CourtTypePresentation.General_HeaderFormat.Trim.ToUpper = "PROB" Then
                    c.ParentProbationCaseID = Me.ID
                End If
            End With
            c.Save()

            ' </STEP 1>

            MyBase.SetPercentDone("Copy Case", 1, 6, "Copy Case", 2)

            ' <STEP 2>
            ' Obtain information from current case parties.
            Me.CaseParties.Sort("DisplayName DESC")
            ' Auto dockets are created unless the caller suppressed them. Any dockets made here
            ' are numbered together with the copied ones at the end of step 4.
            c.CreateNewCase(GlobalClass.Database.GetCurrentDateTime, Not suppressAutoDockets, overrideSequenceNumber, False, False, isPending)
            ' Now create the case parties
            ' CREATE A RUNNING MAP OF ALl
            ' ASSOCIATED ID's
            Dim partymap As SortedList(Of Integer, Integer)
            partymap = New SortedList(Of Integer, Integer)
            allocated.Add("tblCaseParty", New SortedList(Of Integer, Integer))
            For z As Integer = 0 To Me.CaseParties.Count - 1
                ' Only parties in selectedParties are copied, and a selected party of type "JDG"
                ' is still skipped.
                If selectedParties.IndexOf(Me.CaseParties.Items(z).CasePartyID) > -1 Then
                    If String.Compare(Me.CaseParties.Items(z).CasePartyType, "JDG") = 0 Then
                        'Do not copy the judge
                        Continue For
                    End If
                    ' create a new case party for this one
                    Dim p As cCaseParty = Me.CaseParties.CreateNewNoAdd
                    p.SuppressDirty = True
                    Me.CaseParties.Items(z).CopyFrom(p, False)
                    If CasePartyTypeMapping IsNot Nothing Then
                        ' The mapping is looked up by key with Item, so a party type missing from
                        ' the mapping throws KeyNotFoundException. That aborts the whole copy
                        ' through the outer catch.
                        p.CasePartyType = CasePartyTypeMapping.Item(p.CasePartyType)
                    End If
                    p.CaseID = c.CaseID
                    p.SuppressDirty = False
                    p.Save()
                    ' partymap holds old-to-new party IDs and is used below to re-point parent
                    ' links among the copied parties.
                    partymap.Add(Me.CaseParties.ElementAt(z).CasePartyID, p.CasePartyID)

                    ' allocate the casepartyid
                    'simple mapping for all these fields
                    allocated("tblCaseParty").Add(Me.CaseParties.Items(z).CasePartyID, p.CasePartyID)

                    'copy the parties to the new case
                    c.CaseParties.Add(p)
                    'case party addresses
                    'need to add the case party addresses
                    Dim n As cCaseParty = Me.CaseParties.Items(z)
                    ' A party without an address collection is still copied; only the address
                    ' copying is skipped.
                    If n.CasePartyAddresses Is Nothing Then
                        Continue For
                    End If
                    For Each CPA As cCasePartyAddress In n.CasePartyAddresses
                        Dim cpaNew As cCasePartyAddress = p.CasePartyAddresses.CreateNew
                        With cpaNew
                            .CasePartyID = p.CasePartyID
                            .PartyAddressID = CPA.PartyAddressID
                            .Save()
                            ' The Contains check keeps an address that CreateNew may already have
                            ' placed in the collection from being added a second time.
                            If Not p.CasePartyAddresses.Contains(cpaNew) Then
                                ' make sure the case party copy was not the default that was automatically added
                                p.CasePartyAddresses.Add(cpaNew)
                            End If
                        End With
                    Next
                End If
            Next
            ' </STEP 2>

            Dim partyorderindex As SortedList(Of Integer, Integer) = New SortedList(Of Integer, Integer)
            For Each cp As cCaseParty In c.CaseParties
                ' Runs after all parties exist, because a child party may be copied before its
                ' parent. Children whose parent was not selected keep their old ParentCasePartyID.
                If cp.ParentCasePartyID > 0 Then
                    If partymap.ContainsKey(cp.ParentCasePartyID) Then
                        'reset it to the new value
                        cp.ParentCasePartyID = partymap(cp.ParentCasePartyID)
                        ' Each parent's counter starts at 2, leaving 1 for the attorney. Example:
                        ' a parent with the defendant attorney and two other children gives the
                        ' attorney 1 and the others 2 and 3 in list order.
                        If Not partyorderindex.ContainsKey(cp.ParentCasePartyID) Then
                            partyorderindex.Add(cp.ParentCasePartyID, 2)
                        End If
                        If cp.PartyID = c.DefendantAttorneyID Then
                            cp.PartySequence = 1
                        ElseIf cp.PartyID = c.PlaintiffAttorneyID Then
                            cp.PartySequence = 1
                        Else
                            cp.PartySequence = partyorderindex(cp.ParentCasePartyID)
                            partyorderindex(cp.ParentCasePartyID) += 1
                        End If
                        cp.Save()
                    End If
                End If
            Next
            partymap.Clear()
            partymap = Nothing
            partyorderindex.Clear()
            partyorderindex = Nothing

            ' The case itself is recorded as one more old-to-new pair.
            allocated.Add("tblCase", New SortedList(Of Integer, Integer))
            allocated("tblCase").Add(Me.CaseID, c.CaseID)

            MyBase.SetPercentDone("Copy Case", 2, 6, "Copy Case", 3)

            ' <STEP 3>
            ' create case charges
            '
            Dim newCaseCharge As cCaseCharge
            ' variables for bond information
            Dim oldCaseBond As cCaseBond
            Dim newCaseBond As cCaseBond
            newCaseCharge = Nothing
            newCaseBond = Nothing

            allocated.Add("tblCaseCharge", New SortedList(Of Integer, Integer))

            ' Charges, bonds and restitution fees are only copied when the new case has no
            ' probation parent.
            If c.ParentProbationCaseID = 0 Then
                For z As Integer = 0 To Me.CaseCharges.Count - 1
                    If selectedCharges.IndexOf(Me.CaseCharges.Items(z).CaseChargeID) > -1 Then
                        ' move the bonds with the charges
                        Dim vNewCharge As Integer = Me.CaseCharges.Items(z).CaseChargeID
                        ' The predicate is built from the source charge's ID and is used below to
                        ' choose which bonds go with this charge.
                        Dim CopyOldCharge As New cCase.cBondsMovePredicate(vNewCharge)

                        ' create a new case charge for this one
                        newCaseCharge = c.CaseCharges.CreateNew
                        ' CopyingCase is set only while fields are copied and is cleared before
                        ' the first Save.
                        newCaseCharge.CopyingCase = True
                        If Me.CaseCharges.Items(z).CitationID > 0 Then
                            newCaseCharge.CitationID = Me.CaseCharges.Items(z).CitationID
                        End If
                        Me.CaseCharges.Items(z).CopyFrom(newCaseCharge, False)
                        newCaseCharge.CaseID = c.CaseID
                        newCaseCharge.CopyingCase = False
                        newCaseCharge.Save()
                        allocated("tblCaseCharge").Add(Me.CaseCharges.Items(z).CaseChargeID, newCaseCharge.CaseChargeID)
                        ' The restitution link is shared, not duplicated: the new charge gets the
                        ' same RestitutionID and amount.
                        If Me.CaseCharges.Items(z).RestitutionID > 0 Then
                            newCaseCharge.RestitutionID = Me.CaseCharges.Items(z).RestitutionID
                            newCaseCharge.RestitutionAmount = Me.CaseCharges.Items(z).RestitutionAmount
                            newCaseCharge.Save()
                            'Now that we have established a link for restitution to charge we can work
                            'on now bringing all the other associated information that is tied to restitution over.
                            'Fees
                            Dim tmpcasefee As cCaseFee = Nothing
                            For Each rd As cRestitutionDetail In newCaseCharge.Restitution.RestitutionDetails
                                ' Fees are moved, not copied: each fee on this case matching a
                                ' restitution detail is re-pointed to the new case and charge,
                                ' then removed from this case's collection and added to the new
                                ' one.
                                tmpcasefee = Me.CaseFees.GetByRestIDandRestDetailID(rd.RestitutionID, rd.ID)
                                If tmpcasefee IsNot Nothing Then
                                    tmpcasefee.CaseID = c.CaseID
                                    tmpcasefee.CaseChargeID = newCaseCharge.CaseChargeID
                                    tmpcasefee.Save()
                                    Me.CaseFees.Remove(tmpcasefee)
                                    Me.CaseFees.Save()
                                    c.CaseFees.Add(tmpcasefee)
                                    c.CaseFees.Save()
                                End If
                            Next
                        End If
                        ' move the bonds with the charges
                        'get the bonds
                        Dim boolBondStatuses As IEnumerable(Of cCaseBond)
                        boolBondStatuses = CaseBonds.Where(New Func(Of cCaseBond, Boolean)(AddressOf CopyOldCharge.CanMoveBond))
                        'loop there and ...create new bonds from those
                        Dim iReinstated = GlobalClass.BondStatuses.GetByBondStatus("REINSTATED")
                        Dim iPosted = GlobalClass.BondStatuses.GetByBondStatus("POSTED")
                        For Each oldCaseBond In boolBondStatuses
                            For bonds As Integer = 0 To Me.CaseBonds.Count - 1
                                ' A bond is copied only if it passes the charge predicate and is
                                ' also in selectedBonds; the inner scan finds the source bond
                                ' object with the matching ID.
                                If Me.CaseBonds.Items(bonds).CaseBondID = oldCaseBond.CaseBondID AndAlso selectedBonds.IndexOf(oldCaseBond.CaseBondID) > -1 Then
                                    newCaseBond = c.CaseBonds.CreateNew
                                    Me.CaseBonds.Items(bonds).CopyFrom(newCaseBond, False)
                                    newCaseBond.CaseChargeID = newCaseCharge.CaseChargeID
                                    newCaseBond.CaseID = c.CaseID
                                    newCaseBond.Save()
                                    Exit For
                                End If
                            Next
                        Next
                        ' Refreshed after each charge so the next charge's bond filter runs
                        ' against current data.
                        CaseBonds.Refresh()

                    End If
                Next

                ' reset charge sequence
                c.CaseCharges.ResequenceCharges()

            End If
            ' </STEP 3>
            MyBase.SetPercentDone("Copy Case", 3, 6, "Copy Case", 4)

            ' <STEP 4>
            ' copy existing dockets
            Me.CaseDockets.Sort("DocketDate,DocketSequenceNumber DESC")
            Dim seq As Integer = 0
            Dim currdate As DateTime = DateTime.MinValue
            Dim newCaseDocket As cCaseDocket
            Dim docketpred As cDocketPredicate = New cDocketPredicate(Nothing)

            ' Walks the sorted dockets from the last item back to the first, so seq below counts
            ' in that order.
            For z As Integer = Me.CaseDockets.Count - 1 To 0 Step -1
                If selectedDockets.IndexOf(Me.CaseDockets.Items(z).CaseDocketID) > -1 Then
                    newCaseDocket = c.CaseDockets.CreateNewNoAdd
                    newCaseDocket.SuppressDirty = True
                    docketpred.docket = Me.CaseDockets.Items(z)
                    ' A bond docket is dropped when a bond on the new case matches it and its
                    ' docket code is that bond type's post docket code. Citation dockets are
                    ' always dropped.
                    If docketpred.docket.SourceTableName.ToLower = "tblcasebond" Then
                        Dim currcasebond As cCaseBond = c.CaseBonds.Where(New Func(Of cCaseBond, Boolean)(AddressOf docketpred.BondPostDocketMatch)).FirstOrDefault
                        If currcasebond IsNot Nothing Then
                            If currcasebond.BondType IsNot Nothing AndAlso docketpred.docket.DocketCodeID = currcasebond.BondType.PostDocketCodeID Then
                                'if the bond was posted, do not copy this docket
                                Continue For
                            End If
                        End If
                    ElseIf docketpred.docket.SourceTableName.ToLower = "tblcitation" Then
                        Continue For
                    End If
                    ' Dropped dockets never reach here, so they use no sequence number. Example:
                    ' two copied dockets on one date and one on the next get seq 1, 2, then 1.
                    If currdate <> docketpred.docket.DocketDate Then
                        ' restart seq whenever the date changes in order to get a relative sequence index on copy
                        currdate = docketpred.docket.DocketDate
                        seq = 0
                    End If
                    seq += 1
                    Me.CaseDockets.Items(z).CopyTo(newCaseDocket, Nothing)
                    newCaseDocket.CaseID = c.CaseID
                    newCaseDocket.SuppressDirty = False
                    ' DocketDate is set again after SuppressDirty is cleared, so it is written as
                    ' a tracked change.
                    newCaseDocket.DocketDate = docketpred.docket.DocketDate
                    newCaseDocket.Save()
                    ' Set after Save, so this value is only stored when the renumbering loop below
                    ' saves every docket.
                    newCaseDocket.DocketSequenceNumber = seq
                    c.CaseDockets.Add(newCaseDocket)
                    ' Only the first document collection, Documents(0), is copied.
                    If Me.CaseDockets.Items(z).Documents(0).Count > 0 Then
                        For y As Integer = 0 To Me.CaseDockets.Items(z).Documents(0).Count - 1
                            Try
                                Dim newDocument As cDocument = newCaseDocket.Documents(0).CreateNewNoAdd()
                                newDocument.SuppressDirty = True
                                Me.CaseDockets.Items(z).Documents(0).Items(y).CopyTo(newDocument, Nothing)
                                ' Re-pointed to the new docket's ID, which exists because
                                ' newCaseDocket was saved above.
                                newDocument.SourceTableID = newCaseDocket.CaseDocketID
                                newDocument.SuppressDirty = False
                                newDocument.Save()
                                newDocument.ImageAccessType = eImageAccessType.Current

                                If Me.CaseDockets.Items(z).Documents(0).Items(y).ImageStream IsNot Nothing Then
                                    ' Copies the current image from the source stream. The source
                                    ' document is then saved so its image flag stays stored.
                                    newDocument.SaveImage(Me.CaseDockets.Items(z).Documents(0).Items(y).ImageStream, True, 0, False, "", True, False)
                                    Me.CaseDockets.Items(z).Documents(0).Items(y).Save() ' for the HasImage
                                End If

                                ' When an original image exists, both documents switch to Original
                                ' access, so the original stream is read and written. Both are
                                ' then set back to Current.
                                If newDocument.HasOriginalImage Then
                                    ' also grab the original image if present
                                    newDocument.DisposeOfImageStream()
                                    newDocument.ImageAccessType = eImageAccessType.Original
                                    Me.CaseDockets.Items(z).Documents(0).Items(y).ImageAccessType = eImageAccessType.Original
                                    newDocument.SaveImage(Me.CaseDockets.Items(z).Documents(0).Items(y).ImageStream, True, 0, False, "", True, False)
                                    Me.CaseDockets.Items(z).Documents(0).Items(y).Save() ' for the HasOriginalImage
                                    newDocument.ImageAccessType = eImageAccessType.Current
                                End If
                                newCaseDocket.Documents(0).Add(newDocument)
                            Catch ex As Exception
                                GlobalClass.LogMessage(ex.Message, ex, TraceEventType.Error, False)
                            End Try
                        Next
                    End If
                    newCaseDocket.SetDocketIcon()
                End If
            Next
            ' Renumbers every docket on the new case, auto dockets included, 1..n by date,
            ' sequence number and ID, and saves each one.
            c.CaseDockets.Sort("DocketDate,DocketSequenceNumber,CaseDocketID")
            Dim seqNo As Integer = 1
            For Each cdck In c.CaseDockets
                ' reset the whole seq to follow proper sequencing
                cdck.CCISSequenceNumber = seqNo
                cdck.Save()
                seqNo += 1
            Next
            ' </STEP 4>

            MyBase.SetPercentDone("Copy Case", 4, 6, "Copy Case", 5)

            ' <STEP 5>
            ' PROCESS ACTION ITEMS
            '
            allocated.Add("tblCaseProcessAction", New SortedList(Of Integer, Integer))

            ' Process actions follow the same probation rule as charges, and only selected ones
            ' are copied.
            If c.ParentProbationCaseID = 0 Then
                If Me.CaseProcessActions.Count > 0 Then
                    Dim pa As cCaseProcessAction = Nothing
                    Dim par As cLookup = Nothing
                    For z As Integer = 0 To Me.CaseProcessActions.Count - 1
                        If selectedCaseProcessActions.IndexOf(Me.CaseProcessActions.Items(z).CaseProcessActionID) > -1 Then
                            ' create a new case process action for this one
                            pa = c.CaseProcessActions.CreateNew
                            Me.CaseProcessActions.Items(z).CopyFrom(pa, False)
                            pa.CaseID = c.CaseID
                            pa.Save()
                        End If
                    Next
                End If
            End If

            ' set active case process flag on new case
            '
            c.SetActiveProcessFlag()
            ' </STEP 5>

            MyBase.SetPercentDone("Copy Case", 5, 6, "Copy Case", 6)

            ' <STEP 6>
            Dim n1 As DateTime = GlobalClass.Database.GetCurrentDateTime()
            c.CopiedFromCaseID = Me.CaseID
            c.CopiedDate = n1
            ' ActiveProcess is saved as False here, after SetActiveProcessFlag has run.
            c.ActiveProcess = False
            c.Save()
            ' </STEP 6>

            MyBase.SetPercentDone("Copy Case", 6, 6, "Copy Case", 7)
            Return c

        Catch ex As Exception
            Dim dname As String = "(N/A!)"
            Dim newtype As cCourtType = GlobalClass.CourtTypes.GetByCourtTypeID(pDestinationCourtTypeID)
            If newtype IsNot Nothing Then
                dname = newtype.CourtType
            Else
                ' Used when the destination court type ID is unknown, so the error message still
                ' names the ID.
                dname = "(N/A ID#" & ElvaRo.CIntFromObj(pDestinationCourtTypeID) & ")"
            End If
            Throw New ApplicationException("Error copying case " & ToString() & " to court type " & dname & ": " & ex.Message, ex)
        End Try
    End Function

    Public Function GetYearCaseFiled() As Integer
        ' Falls back to the uniform case number only when no open date is set. The year is the
        ' four characters starting at index 3, so "XYZ2019CF1" gives 2019 and non-numeric
        ' characters give 0.
        If Me.CaseOpenDate = DateTime.MinValue Then
            If Me.UniformCaseNumber = String.Empty Then
                Return 0
            End If
            ' A non-empty number shorter than 7 characters makes Substring throw
            ' ArgumentOutOfRangeException.
            If IsNumeric(Me.UniformCaseNumber.Substring(3, 4)) Then
                Return CInt(Me.UniformCaseNumber.Substring(3, 4))
            Else
                Return 0
            End If
        Else
            Return Me.CaseOpenDate.Year
        End If
    End Function

    ''' <summary>
    ''' Without a case number, or when the query finds no rows, the passed-in identifier is returned
    ''' unchanged.
    ''' </summary>
    Public Function GetNextAvailableCaseNumberLetter(firstDefendantIdentifier As String) As String
        Dim letter As String = firstDefendantIdentifier 'A"
        Dim dt As DataTable
        Dim icx As Char

        If Me.CaseNumber.Length > 0 Then
            ' users with the ChangeCourtTypeAndCaseTypeOnChildCase right get the
            ' next identifier from the related child cases instead
            If (Not GlobalClass.Database.CurrentUser.Rights.OnlyCanAccess("ChangeCourtTypeAndCaseTypeOnChildCase")) Then
                ' Left-padding to 50 characters makes longer identifiers sort above shorter ones,
                ' so "AA" ranks above "Z" and TOP 1 is the last one issued.
                Dim cmd As DbCommand = MyBase._DB.GetCommand("SELECT TOP 1 DefendantIdentifier FROM tblCase WITH (NOLOCK) WHERE CourtTypeID=@CourtTypeID AND CaseOpenYear=@CaseOpenYear AND CaseSequenceNumber=@CaseSequenceNumber ORDER BY RIGHT(REPLICATE(' ',50) + DefendantIdentifier,50) DESC")
                cmd.Parameters.Add(MyBase._DB.Param("CourtTypeID", Me.CourtTypeID))
                cmd.Parameters.Add(MyBase._DB.Param("CaseOpenYear", Me.CaseOpenYear))
                cmd.Parameters.Add(MyBase._DB.Param("CaseSequenceNumber", Me.CaseSequenceNumber))

                dt = MyBase._DB.GetDataSet(cmd, False).Tables(0)
                icx = "A"c
                ' Get the last one and increment it. If we make it past Z, good luck!
                For Each dr As DataRow In dt.Rows
                    ' A blank identifier on the top row means the next one is "A".
                    If dr.Item("DefendantIdentifier").ToString.Trim.Length = 0 Then
                        Return "A"
                    End If
                    Dim lettervalue As String = CStrFromObj(dr.Item("DefendantIdentifier"))
                    Dim templetter As String = lettervalue.Substring(lettervalue.Length - 1, 1)
                    Dim templetterstring As String = String.Empty
                    ' Below ASCII 90 ("Z"), only the last character is bumped: "B" gives "C" and
                    ' "AB" gives "AC". At "Z" or above, the result is all "A"s, one character
                    ' longer: "Z" gives "AA" and "AZ" gives "AAA".
                    If Asc(templetter) < 90 Then
                        templetter = Chr(Asc(templetter) + 1)
                        If lettervalue.Length > 1 Then
                            lettervalue = lettervalue.Substring(0, lettervalue.Length - 1) & templetter
                        Else
                            lettervalue = templetter
                        End If
                        templetterstring = lettervalue
                    Else
                        Dim x As String = String.Empty
                        For icnt As Integer = 1 To lettervalue.Length
                            x = x & "A"
                        Next
                        x = x & "A"
                        templetterstring = x
                    End If
                    letter = templetterstring
                Next
            Else
                Dim did As String = String.Empty
                ' Collects the IDs of related cases whose relation lookup key is "child" in any
                ' letter case. The integer IDs are joined into the IN list.
                Dim s As List(Of String) = (From x1 In Me.RelatedCases
                                            Where x1.CaseRelationLookup IsNot Nothing _
                                                AndAlso x1.CaseRelationLookup.LookupKey.ToLower = "child"
                                            Select CStr(x1.ChildCaseID)).ToList
                If (s.Count > 0) Then
                    Dim idfn As DataSet = New DataSet
                    Dim sql As String = "SELECT DefendantIdentifier FROM tblCase WITH (NOLOCK) WHERE CaseID IN ({0}) ORDER BY DefendantIdentifier DESC"
                    sql = String.Format(sql, Join(s.ToArray, ","))
                    Dim connectionstring As String = GlobalClass.Database.GetConnectionStringFull
                    Using cn As New SqlClient.SqlConnection(connectionstring)
                        cn.Open()
                        Using cmd As New SqlClient.SqlCommand(sql, cn)
                            Using da As New SqlClient.SqlDataAdapter(cmd)
                                da.Fill(idfn)
                            End Using
                        End Using
                        cn.Close()
                    End Using
                    ' Takes the highest identifier among the child cases. With no child cases, or
                    ' no rows, did stays empty. With no result table, did becomes the passed-in
                    ' identifier.
                    If idfn.Tables.Count > 0 Then
                        If idfn.Tables(0).Rows.Count > 0 Then

                            did = ElvaRo.CStrFromObj(idfn.Tables(0).Rows(0).Item("DefendantIdentifier"))
                        End If
                    Else
                        did = firstDefendantIdentifier
                    End If
                End If
                Dim nexta As String = String.Empty
                Using cn As New SqlClient.SqlConnection(GlobalClass.Database.GetConnectionStringFull)
                    cn.Open()
                    ' The next identifier comes from the database function, given did or an empty
                    ' string, and is returned as is.
                    Using cmd As New SqlClient.SqlCommand("SELECT dbo.fnGetNextAPAGE(@DefendantIdentifier)", cn)
                        cmd.Parameters.AddWithValue("@DefendantIdentifier", If(did, String.Empty))
                        nexta = ElvaRo.CStrFromObj(cmd.ExecuteScalar)
                    End Using
                    cn.Close()
                End Using
                Return nexta
            End If
        End If
        Return letter
    End Function

    Public Function GetIDsofCaseCodefendantCases() As System.Data.DataTable
        Dim cmd As DbCommand
        Dim dt1 As DataTable
        Dim caseRow As DataRow
        ' With a case number longer than two characters, every saved case sharing this court type,
        ' open year and sequence number is returned, this one included, in case number order.
        If Me.CaseNumber.Length > 2 Then
            ' only cases with CaseID > 0
            cmd = MyBase._DB.GetCommand("SELECT CaseID FROM tblCase WITH (NOLOCK) WHERE CourtTypeID=@CourtTypeID AND CaseOpenYear=@CaseOpenYear AND CaseSequenceNumber=@CaseSequenceNumber AND CaseID>0 ORDER BY CaseNumber")
            cmd.Parameters.Add(MyBase._DB.Param("CourtTypeID", Me.CourtTypeID))
            cmd.Parameters.Add(MyBase._DB.Param("CaseOpenYear", Me.CaseOpenYear))
            cmd.Parameters.Add(MyBase._DB.Param("CaseSequenceNumber", Me.CaseSequenceNumber))
            dt1 = MyBase._DB.GetDataSet(cmd, False).Tables(0)
        Else
            'local clerks are not using the defendant identifier so there can be a case number without an extension
            dt1 = New DataTable("tblCase")
            dt1.Columns.Add("CaseID", GetType(Integer))
            If Me.CaseID > 0 Then
                caseRow = dt1.NewRow
                caseRow.Item("CaseID") = Me.CaseID
                dt1.Rows.Add(caseRow)
            End If
        End If
        Return dt1
    End Function

    Public Function GetCaseNumberLetter() As Char
        Dim r As Char = "A"c
        If Me.CaseNumber.Length > 0 Then
            ' The last character of the case number, upper-cased, so a number ending in "b" gives
            ' "B". An empty case number gives "A".
            r = Microsoft.VisualBasic.Right(Me.CaseNumber, 1).ToUpper.ToCharArray()(0)
        End If
        Return r
    End Function

End Class
