' Keeps one court party's data and its derived views, and moves another party's records onto it
' during a merge. MergePartyFrom calls BuildMergeList, which runs LoadMergeData once per table to
' load every row that points at the source party. MergeDoSetValues then has each PartyMergeInfo
' rewrite those fields in memory, the child rows are copied across, and everything is saved in one
' transaction. MergePartyChildTables and the shared MergePrimaryParty do the same work row by row
' and in raw SQL, writing an undo script; ReversePartyMergeByAuditRecords reverses a merge from
' audit rows. The merge methods switch GlobalClass.EnableAutoDocketing off while they run and
' restore it afterwards. Child collections, rights, courts and availability are loaded lazily,
' cached in fields and released in Dispose or the Disposed handler.
Imports PTGBLLInterface
Imports FENRIZA.Shared.Utilities
Imports System.Text

Public Class cParty
    Inherits cBaseParty
    Implements IRecurrence

    ''' <summary>
    ''' Backing value for IsInGlobalParty; this class only stores it and hands it back.
    ''' </summary>
    Protected _IsInGlobalParty As Boolean = False
    ''' <summary>
    ''' Cache for the Rights property, filled on first read from UserRoleID and dropped in Dispose
    ''' so a later read loads it again.
    ''' </summary>
    Protected _Rights As ElvaRo.FENRIZARights = Nothing

#Region "Merge classes"
    ''' <summary>
    ''' Moves everything tied to tFromParty onto this party and returns True only when no step set
    ''' hasError. Loading or rewriting the foreign-key rows aborts before anything is saved. A
    ''' failure inside one child section (names, addresses, phones and so on) only posts a warning
    ''' and the merge goes on. All saves then run inside one transaction that is rolled back as a
    ''' whole on any exception.
    ''' </summary>
    Public Function MergePartyFrom(ByVal tFromParty As cParty) As Boolean
        ' The flag is saved here and restored just before returning, so auto docketing stays off
        ' only while the merge runs.
        Dim bPreviousEnableAutoDocketing As Boolean = GlobalClass.EnableAutoDocketing
        GlobalClass.EnableAutoDocketing = False
        SetPercentDone("MergeFrom", 0, 100, "Initializing Merge From " & tFromParty.ToString & " to " & ToString())
        Dim MergeList As New List(Of PartyMergeInfo)
        Dim hasError As Boolean = False
        Try
            ' Loads, table by table, every row that references the source party; the rows are not
            ' changed yet, so a failure here leaves the database untouched.
            BuildMergeList(tFromParty, MergeList)
        Catch ex As Exception
            GlobalClass.LogMessage("Merge Party Failed From " & PINWithName & ": " & ex.Message, ex, TraceEventType.Warning, False)
            hasError = True
            SetPercentDone("MergeFrom", 100, 100, "Merge Failed: " & ex.ToString())
        End Try

        If Not hasError Then
            Try
                'Full List is loaded, now we set the data
                Dim iRowCount As Integer = MergeDoSetValues(MergeList, tFromParty)
                If iRowCount > 0 Then
                    hasError = True
                Else
                    SetPercentDone("MergeFrom", 25, 100, "Merging Party Names " & tFromParty.PINWithName & " to " & PINWithName)
                    'Add the party names the ToParty does not have yet
                    Try
                        ' Names are matched on DisplayName. A copied name always becomes an Alias
                        ' so this party keeps its own primary name. PartyID is set after CopyTo so
                        ' the copy belongs to this party whatever CopyTo carried over.
                        For Each pn1 As cPartyName In tFromParty.PartyNames
                            Dim pn2 As cPartyName = Me.PartyNames.GetByDisplayName(pn1.DisplayName)
                            If pn2 Is Nothing Then
                                pn2 = Me.PartyNames.CreateNewNoAdd()
                                pn1.CopyTo(pn2)
                                pn2.PartyNameType = ePartyNameType.Alias
                                pn2.PartyID = Me.ID
                                Me.PartyNames.Add(pn2)
                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Names: " & ex.ToString)
                    End Try


                    'Add the party addresses the ToParty does not have yet
                    Try
                        For Each PA1 As cPartyAddress In tFromParty.PartyAddresses
                            Dim pa2 As cPartyAddress = Me.PartyAddresses.GetByDisplayAddress(PA1.DisplayAddress)
                            If pa2 Is Nothing Then
                                ' Addresses with state "UN" are copied only when Address1 has
                                ' text; addresses with any other state are always copied. For
                                ' example, State "UN" with Address1 "  " is skipped, while State
                                ' "UN" with Address1 "12 Main" is copied.
                                If (PA1.State = "UN" AndAlso PA1.Address1.Trim() <> "") OrElse (PA1.State <> "UN") Then
                                    pa2 = Me.PartyAddresses.CreateNewNoAdd()
                                    PA1.CopyTo(pa2)
                                    pa2.PartyID = Me.ID
                                    Me.PartyAddresses.Add(pa2)
                                End If

                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Addresses: " & ex.ToString)
                    End Try

                    Try
                        For Each PP1 As cPartyPhone In tFromParty.PartyPhones
                            ' Phones are matched by exact PhoneNumber through GetByPhoneNumber;
                            ' only numbers this party lacks are copied.
                            Dim PP2 As cPartyPhone = Me.PartyPhones.GetByPhoneNumber(PP1.PhoneNumber)
                            If PP2 Is Nothing Then
                                PP2 = Me.PartyPhones.CreateNewNoAdd()
                                PP1.CopyTo(PP2)
                                PP2.PartyID = Me.ID
                                Me.PartyPhones.Add(PP2)
                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Phones: " & ex.ToString)
                    End Try

                    Try
                        Dim PR2 As cPartyRelationship = Nothing
                        ' A relationship counts as already present when it has the same
                        ' RelatedPartyID and the same RelationshipType, compared without regard to
                        ' case.
                        For Each pr1 As cPartyRelationship In tFromParty.PartyRelationships
                            Dim bNew As Boolean = True
                            For Each pr3 As cPartyRelationship In Me.PartyRelationships
                                If pr3.RelatedPartyID = pr1.RelatedPartyID AndAlso String.Compare(pr3.RelationshipType, pr1.RelationshipType, True) = 0 Then
                                    bNew = False
                                    Exit For
                                End If
                            Next
                            If bNew Then
                                PR2 = Me.PartyRelationships.CreateNewNoAdd
                                pr1.CopyTo(PR2)
                                PR2.PartyID = Me.ID
                                Me.PartyRelationships.Add(PR2)
                            End If
                        Next
                        ' After the copies, one extra "Merged" relationship is always added. It
                        ' points back at the source party, and its comment records both PINs, the
                        ' time and the current user name.
                        PR2 = Me.PartyRelationships.CreateNewNoAdd
                        PR2.PartyID = Me.ID
                        PR2.RelatedPartyID = tFromParty.ID
                        PR2.RelationshipType = "Merged"
                        PR2.RelationshipComment = "Merged From PIN " & tFromParty.PINWithName & " to " & _
                            Me.PINWithName & " on " & Now.ToString & " by " & _DB.CurrentUser.UserName
                        Me.PartyRelationships.Add(PR2)
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Relationships: " & ex.ToString)
                    End Try

                    Try
                        ' Every document page of the source party's images is re-pointed to this
                        ' party's first image, which is created when none exists. Numbering
                        ' continues after the highest existing PageSequence.
                        If tFromParty.PartyImages.Count > 0 Then
                            Dim page As Integer = 1
                            Dim pi2 As cPartyImage = Nothing
                            If PartyImages.Count > 0 Then
                                pi2 = PartyImages.ElementAt(0)
                            Else
                                pi2 = PartyImages.CreateNew
                            End If
                            ' Saving first gives a newly created image its ID before any document
                            ' refers to it through SourceTableID.
                            pi2.Save()
                            If pi2 IsNot Nothing Then
                                If pi2(0).Count > 0 Then
                                    ' The next free page number. For example, existing pages 1, 2
                                    ' and 3 give 4, so two moved documents become pages 4 and 5.
                                    page = pi2(0).OrderByDescending(Function(x) x.PageSequence).ElementAt(0).PageSequence + 1
                                End If

                                For Each pi1 In tFromParty.PartyImages
                                    For Each docInternal In pi1(0)
                                        docInternal.SourceTableID = pi2.ID
                                        docInternal.PageSequence = page
                                        ' Each document is saved here, before the transaction
                                        ' pushed further down begins.
                                        docInternal.Save()
                                        page += 1
                                    Next
                                Next
                            End If
                        End If
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Relationships: " & ex.ToString)
                    End Try

                    Try
                        Dim PEM2 As cPartyEMail = Nothing
                        ' Emails are compared by lower-cased address. Only address, type and
                        ' active flag are copied onto a new record; the rest of the source row is
                        ' not.
                        For Each PEM1 As cPartyEMail In tFromParty.PartyEMails
                            PEM2 = Nothing
                            For Each PEM3 As cPartyEMail In Me.PartyEMails
                                If PEM3.EMailAddress.ToLower = PEM1.EMailAddress.ToLower Then
                                    PEM2 = PEM3
                                    Exit For
                                End If
                            Next
                            If PEM2 Is Nothing Then
                                PEM2 = PartyEMails.CreateNewNoAdd
                                With PEM2
                                    .EMailAddress = PEM1.EMailAddress
                                    .EMailType = PEM1.EMailType
                                    .PartyID = ID
                                    .Active = PEM1.Active
                                End With
                                PartyEMails.Add(PEM2)
                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Emails: " & ex.ToString)
                    End Try
                    'Add the party employments the ToParty does not have yet
                    Try
                        Dim pe1 As cPartyEmployment = Nothing


                        For Each pe1 In tFromParty.PartyEmployments
                            Dim pe2 As cPartyEmployment = Nothing
                            ' With a known EmployerID, a match needs the same employer, activity
                            ' type and start day. Without one, the lower-cased employer Name takes
                            ' the place of the ID. Time of day is ignored in both cases.
                            If pe1.EmployerID > 0 Then
                                pe2 = PartyEmployments.FirstOrDefault(Function(x) x.EmployerID = pe1.EmployerID AndAlso
                                                                                   x.ActivityType = pe1.ActivityType AndAlso
                                                                                   x.StartDate.Date = pe1.StartDate.Date)
                            Else
                                pe2 = PartyEmployments.FirstOrDefault(Function(x) x.Name.ToLower = pe1.Name.ToLower AndAlso
                                                                                   x.ActivityType = pe1.ActivityType AndAlso
                                                                                   x.StartDate.Date = pe1.StartDate.Date)
                            End If

                            If pe2 Is Nothing Then
                                Dim pem3 As cPartyEmployment = PartyEmployments.CreateNewNoAdd()
                                pe1.CopyTo(pem3)
                                pem3.PartyID = Me.ID
                                PartyEmployments.Add(pem3)
                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Employments: " & ex.ToString)
                    End Try
                    'Add the party marriages the ToParty does not have yet
                    Try
                        Dim pm1 As cPartyMarriage = Nothing


                        For Each pm1 In tFromParty.PartyMarriages

                            Dim pm2 As cPartyMarriage = Nothing
                            ' A marriage is a duplicate when the spouse name matches without
                            ' regard to case and the marriage falls on the same day.
                            pm2 = PartyMarriages.FirstOrDefault(Function(x) x.SpouseName.ToLower = pm1.SpouseName.ToLower AndAlso
                                                                                   x.MarriageDate.Date = pm1.MarriageDate.Date)

                            If pm2 Is Nothing Then
                                Dim pm3 As cPartyMarriage = PartyMarriages.CreateNewNoAdd()
                                pm1.CopyTo(pm3)
                                pm3.PartyID = Me.ID()
                                PartyMarriages.Add(pm3)

                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Marriages: " & ex.ToString)
                    End Try
                    'Add the party tests the ToParty does not have yet
                    Try
                        Dim pt1 As cPartyTest = Nothing

                        For Each pt1 In tFromParty.PartyTests
                            Dim pt2 As cPartyTest = Nothing
                            ' A test is a duplicate when type, test day and result all match, with
                            ' text compared in lower case.
                            pt2 = PartyTests.FirstOrDefault(Function(x) x.TestType.ToLower = pt1.TestType.ToLower AndAlso
                                                                                   x.TestDate.Date = pt1.TestDate.Date AndAlso
                                                                                   x.Result.ToLower = pt1.Result.ToLower)

                            If pt2 Is Nothing Then
                                Dim pt3 As cPartyTest = PartyTests.CreateNewNoAdd()
                                pt1.CopyTo(pt3)
                                pt3.PartyID = Me.ID()
                                PartyTests.Add(pt3)

                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Tests: " & ex.ToString)
                    End Try
                    'Add the party notifications the ToParty does not have yet
                    Try
                        Dim pn1 As cPartyNotification = Nothing

                        For Each pn1 In tFromParty.PartyNotifications
                            Dim pn2 As cPartyNotification = Nothing
                            ' A notification is a duplicate when title and message match without
                            ' regard to case and both point at the same CaseID.
                            pn2 = PartyNotifications.FirstOrDefault(Function(x) x.NotificationTitle.ToLower = pn1.NotificationTitle.ToLower AndAlso
                                                                                   x.NotificationMessage.ToLower = pn1.NotificationMessage.ToLower AndAlso
                                                                                   x.CaseID = pn1.CaseID)

                            If pn2 Is Nothing Then
                                Dim pn3 As cPartyNotification = PartyNotifications.CreateNewNoAdd()
                                pn1.CopyTo(pn3)
                                pn3.PartyID = Me.ID()
                                PartyNotifications.Add(pn3)

                            End If
                        Next
                    Catch ex As Exception
                        SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Notifications: " & ex.ToString)
                    End Try

                    SetPercentDone("MergeFrom", 50, 100, "Saving Changes - " & tFromParty.PINWithName & " to " & PINWithName)
                    ' The source party's flags are captured before they change, so the rollback
                    ' path can put them back in memory.
                    Dim bFromPartyActive As Boolean = tFromParty.Active
                    Dim iFromMergedToPartyID As Integer = tFromParty.MergedToPartyID
                    ' Opens the transaction that every save below runs in; PopTrans at the end of
                    ' the block closes it on success, and the catch rolls it back.
                    _DB.PushTrans("Party Merging")

                    Try

                        ' Child collections are saved before the party and before the merge-list
                        ' rows, so copied party names already have IDs when charge name IDs are
                        ' remapped below.
                        PartyAddresses.Save()

                        PartyNames.Save()

                        PartyPhones.Save()

                        PartyRelationships.Save()

                        PartyImages.Save()

                        PartyEMails.Save()
                        PartyEmployments.Save()
                        PartyMarriages.Save()
                        PartyTests.Save()
                        PartyNotifications.Save()

                        Save()

                        Dim iSuccessCount As Integer = 0
                        ' Saves each loaded foreign-key collection, whose fields SetDataTo already
                        ' rewrote, and reports what changed.
                        For Each mergeItem As PartyMergeInfo In MergeList
                            'make sure that any Arrest/disposition party name ids are changed
                            'to the ID of the merged party name
                            If TypeOf (mergeItem.Collection) Is cCaseCharges Then
                                For Each charge As cCaseCharge In mergeItem.Collection.InnerList()
                                    Dim partyname As cPartyName = Nothing

                                    If charge.ArrestPartyNameID > 0 Then
                                        ' The source party's names are looked up by ID; a charge
                                        ' whose name ID is not among them keeps its value.
                                        partyname = tFromParty.PartyNames(charge.ArrestPartyNameID)
                                        If partyname Is Nothing = False Then
                                            Dim toPartyName As cPartyName = PartyNames.GetByDisplayName(partyname.DisplayName)
                                            charge.ArrestPartyNameID = toPartyName.ID
                                        End If
                                    End If

                                    If charge.DispositionPartyNameID > 0 Then
                                        partyname = tFromParty.PartyNames(charge.DispositionPartyNameID)
                                        If partyname Is Nothing = False Then
                                            Dim toPartyName As cPartyName = PartyNames.GetByDisplayName(partyname.DisplayName)
                                            charge.DispositionPartyNameID = toPartyName.ID
                                        End If
                                    End If
                                Next
                            End If

                            'Save
                            Dim lCount As Integer = mergeItem.Collection.Save()
                            iSuccessCount += 1
                            ' Save returns the number of rows written. When it is above zero, the
                            ' message lists the affected items as "ID# n (text)", separated by
                            ' commas.
                            If lCount > 0 Then

                                Dim sb As New StringBuilder

                                ' AffectedIDs was filled by SetDataTo; only IDs still found in the
                                ' collection appear in the message.
                                For Each id As Integer In mergeItem.AffectedIDs
                                    Dim pcbi As FENRIZA.SharedRemoting.FENRIZABaseClassItem = mergeItem.Collection.GetFENRIZABaseItemByID(id)
                                    If pcbi IsNot Nothing Then
                                        If sb.Length > 0 Then
                                            sb.Append(", ")
                                        End If
                                        sb.Append("ID# ")
                                        sb.Append(pcbi.ID)
                                        sb.Append(" (")
                                        sb.Append(pcbi.ToString)
                                        sb.Append(")")
                                    End If
                                Next

                                ' Example message: "Saved 2 items to tblCase affected: ID# 10
                                ' (...), ID# 11 (...)". The IIf keeps "item" singular when the
                                ' count is 1.
                                SetPercentDone("MergeFrom", 51 + iSuccessCount, 100, "Saved " & lCount & " item" & IIf(lCount = 1, "", "s").ToString & " to " & mergeItem.Collection.GetTableName & " affected: " & sb.ToString())
                            End If
                            iSuccessCount += 1
                        Next

                        'Save
                        tFromParty.Active = False
                        ' The source party is marked inactive and pointed at this party. Both are
                        ' saved inside the same transaction, so a rollback also undoes this.
                        tFromParty.MergedToPartyID = ID
                        tFromParty.Save()

                        Save()

                        'Throw An Error for testing
                        If My.Computer.FileSystem.FileExists(AppDomain.CurrentDomain.BaseDirectory & "PartyMerge.txt") Then
                            Throw New Exception("Test Party Merge Error")
                        End If

                        _DB.PopTrans()
                    Catch ex As Exception
                        ' Database work inside the transaction is rolled back and a rollback
                        ' message goes out. In memory, only the source party's Active and
                        ' MergedToPartyID are put back; copies added to this party's collections
                        ' stay.
                        _DB.RollbackTransNow()
                        _DB.SendRollBackMessage(New FENRIZA.SharedRemoting.cRollBackException(FENRIZA.SharedRemoting.enumRollBackExceptionType.BLLValidationError, ex, True))
                        tFromParty.Active = bFromPartyActive
                        tFromParty.MergedToPartyID = iFromMergedToPartyID
                        hasError = True
                    End Try


                End If

                ' Reloads the images so the moved document pages show under this party.
                PartyImages.Refresh()
            Catch ex As Exception
                SetPercentDone("MergeFrom", 26, 100, "Failure During Saving: " & ex.ToString)
                GlobalClass.LogMessage("Failure During Party Merge Saving: " & ex.Message, ex, TraceEventType.Error, False)
                hasError = True
            End Try
        End If

        'Make sure to dispose
        ClearMergeList(MergeList)

        ' ClearMergeList has already disposed every loaded collection, whatever the outcome; the
        ' final progress message reports the result.
        If hasError Then
            SetPercentDone("MergeFrom", 100, 100, "Merge From Party " & tFromParty.ToString & " FAILED")
        Else
            SetPercentDone("MergeFrom", 100, 100, "Merge From Party " & tFromParty.ToString & " Complete ")
        End If

        ' Restores the auto docketing flag saved on entry.
        GlobalClass.EnableAutoDocketing = bPreviousEnableAutoDocketing
        Return Not hasError
    End Function
    ''' <summary>
    ''' Copies the source party's names, addresses, phones, emails, relationships and image pages
    ''' onto this party, saving each new row at once inside one transaction. For every row it
    ''' creates or changes, it appends to sbsql the SQL that reverses it. Returns False only when an
    ''' exception escapes the per-section handlers; a failure inside one section is reported as a
    ''' warning. Foreign-key references in other tables are not touched here.
    ''' </summary>
    Public Function MergePartyChildTables(ByVal tfromParty As cParty, ByVal sbsql As System.Text.StringBuilder) As Boolean
        Dim rval As Boolean = True

        Dim bPreviousEnableAutoDocketing As Boolean = GlobalClass.EnableAutoDocketing
        Try
            GlobalClass.EnableAutoDocketing = False
            ' Every immediate save below runs in this transaction; it is committed at PopTrans or
            ' rolled back in the outer catch.
            _DB.PushTrans("Party Merging")
            SetPercentDone("MergeFrom", 25, 100, "Merging Pary Names " & tfromParty.PINWithName & " to " & PINWithName)
            'Add the party names the ToParty does not have yet
            Try
                For Each pn1 As cPartyName In tfromParty.PartyNames
                    ' Matching follows the same rules as MergePartyFrom. Here, though, each new
                    ' row is saved at once so its new ID can go into the undo script.
                    Dim pn2 As cPartyName = Me.PartyNames.GetByDisplayName(pn1.DisplayName)
                    If pn2 Is Nothing Then
                        pn2 = Me.PartyNames.CreateNewNoAdd()
                        pn1.CopyTo(pn2)
                        pn2.PartyNameType = ePartyNameType.Alias
                        pn2.PartyID = Me.ID
                        pn2.Save()
                        ' The undo statement deletes exactly the row just created, by its fresh
                        ' ID. This is why the save has to come before the append.
                        sbsql.AppendLine("DELETE FROM tblPartyName WHERE PartyNameID = " & pn2.ID.ToString)
                        Me.PartyNames.Add(pn2)

                    End If
                Next
            Catch ex As Exception
                SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Names: " & ex.ToString)
            End Try


            'Add the party addresses the ToParty does not have yet
            Try
                For Each PA1 As cPartyAddress In tfromParty.PartyAddresses
                    Dim pa2 As cPartyAddress = Me.PartyAddresses.GetByDisplayAddress(PA1.DisplayAddress)
                    If pa2 Is Nothing Then
                        ' Same rule as MergePartyFrom: an address with state "UN" is copied only
                        ' when Address1 has text.
                        If (PA1.State = "UN" AndAlso PA1.Address1.Trim() <> "") OrElse (PA1.State <> "UN") Then
                            pa2 = Me.PartyAddresses.CreateNewNoAdd()
                            PA1.CopyTo(pa2)
                            pa2.PartyID = Me.ID
                            pa2.Save()
                            sbsql.AppendLine("DELETE FROM tblPartyAddress WHERE PartyAddressID = " & pa2.ID.ToString)
                            Me.PartyAddresses.Add(pa2)
                        End If
                    End If
                Next
            Catch ex As Exception
                SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Addresses: " & ex.ToString)
            End Try

            Try
                For Each pp1 As cPartyPhone In tfromParty.PartyPhones
                    Dim pp2 As cPartyPhone = Me.PartyPhones.GetByPhoneNumber(pp1.PhoneNumber)
                    If pp2 Is Nothing Then
                        pp2 = Me.PartyPhones.CreateNewNoAdd()
                        pp1.CopyTo(pp2)
                        pp2.PartyID = Me.ID
                        pp2.Save()
                        sbsql.AppendLine("DELETE FROM tblPartyPhone WHERE PartyPhoneID = " & pp2.ID.ToString)
                        Me.PartyPhones.Add(pp2)
                    End If
                Next
            Catch ex As Exception
                SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Phones: " & ex.ToString)
            End Try

            Try
                For Each pem1 As cPartyEMail In tfromParty.PartyEMails
                    ' Unlike MergePartyFrom, emails are found with GetByEmailAddress and copied as
                    ' whole records with CopyTo.
                    Dim pem2 As cPartyEMail = Me.PartyEMails.GetByEmailAddress(pem1.EMailAddress)
                    If pem2 Is Nothing Then
                        pem2 = Me.PartyEMails.CreateNewNoAdd()
                        pem1.CopyTo(pem2)
                        pem2.PartyID = Me.ID
                        pem2.Save()
                        sbsql.AppendLine("DELETE FROM tblPartyEmail WHERE PartyEmailID = " & pem2.ID.ToString)
                        Me.PartyEMails.Add(pem2)
                    End If
                Next
            Catch ex As Exception
                SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Emails: " & ex.ToString)
            End Try

            Try
                Dim pr2r As cPartyRelationship = Nothing
                For Each pr1r As cPartyRelationship In tfromParty.PartyRelationships
                    Dim bNew As Boolean = True
                    For Each pr3r As cPartyRelationship In Me.PartyRelationships
                        ' Duplicate rule: same RelatedPartyID and the same RelationshipType,
                        ' compared without regard to case.
                        If pr3r.RelatedPartyID = pr1r.RelatedPartyID AndAlso String.Compare(pr3r.RelationshipType, pr1r.RelationshipType, True) = 0 Then
                            bNew = False
                            Exit For
                        End If
                    Next
                    If bNew Then
                        pr2r = Me.PartyRelationships.CreateNewNoAdd
                        pr1r.CopyTo(pr2r)
                        pr2r.PartyID = Me.ID
                        pr2r.Save()
                        sbsql.AppendLine("DELETE FROM tblPartyRelationship WHERE PartyRelationshipID = " & pr2r.ID.ToString)
                        Me.PartyRelationships.Add(pr2r)
                    End If
                Next
                ' The "Merged" link back to the source party is always created and also gets a
                ' DELETE in the undo script.
                pr2r = Me.PartyRelationships.CreateNewNoAdd
                pr2r.PartyID = Me.ID
                pr2r.RelatedPartyID = tfromParty.ID
                pr2r.RelationshipType = "Merged"
                pr2r.RelationshipComment = "Merged From PIN " & tfromParty.PINWithName & " to " & _
                    Me.PINWithName & " on " & Now.ToString & " by " & _DB.CurrentUser.UserName
                pr2r.Save()
                sbsql.AppendLine("DELETE FROM tblPartyRelationship WHERE PartyRelationshipID = " & pr2r.ID.ToString)

                Me.PartyRelationships.Add(pr2r)
            Catch ex As Exception
                SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Relationships: " & ex.ToString)
            End Try

            Try
                If tfromParty.PartyImages.Count > 0 Then
                    Dim page As Integer = 1
                    Dim pi2 As cPartyImage = Nothing
                    If PartyImages.Count > 0 Then
                        pi2 = PartyImages.ElementAt(0)
                    Else
                        pi2 = PartyImages.CreateNew
                    End If
                    ' The target image is saved first so its ID exists before documents point at
                    ' it.
                    pi2.Save()
                    If pi2 IsNot Nothing Then
                        If pi2(0).Count > 0 Then
                            ' Numbering continues after the highest page; for example, a last page
                            ' of 5 starts the moved pages at 6.
                            page = pi2(0).OrderByDescending(Function(x) x.PageSequence).ElementAt(0).PageSequence + 1
                        End If

                        For Each pi1 In tfromParty.PartyImages
                            For Each docInternal In pi1(0)
                                ' The UPDATE is written before the fields change, so it restores
                                ' each document's original SourceTableID and PageSequence.
                                sbsql.AppendFormat("UPDATE tblDocument SET SourceTableID = {0} ,PageSequence = {1} WHERE DocumentID = {2} {3}", docInternal.SourceTableID, docInternal.PageSequence, docInternal.ID, Environment.NewLine)
                                docInternal.SourceTableID = pi2.ID
                                docInternal.PageSequence = page
                                docInternal.Save()
                                page += 1
                            Next
                        Next
                    End If
                End If
            Catch ex As Exception
                SetPercentDone("MergeFrom", 26, 100, "WARNING: Error Merging Party Relationships: " & ex.ToString)
            End Try

            ' Deactivates the source party and links it to this one; the undo line reactivates it
            ' with MergedToPartyID set back to 0.
            tfromParty.Active = False
            tfromParty.MergedToPartyID = Me.ID
            tfromParty.Save()
            sbsql.AppendLine("UPDATE tblParty SET MergedToPartyID = 0 ,Active = 1 WHERE PartyID = " & tfromParty.ID)
            Me.Save()
            ' Reached only when nothing threw above, so the transaction is closed only for a
            ' complete run.
            _DB.PopTrans()


            Me.PartyImages.Refresh()
        Catch ex As Exception
            _DB.RollbackTransNow()
            _DB.SendRollBackMessage(New FENRIZA.SharedRemoting.cRollBackException(FENRIZA.SharedRemoting.enumRollBackExceptionType.BLLValidationError, ex, True))
            SetPercentDone("MergeFrom", 26, 100, "Failure During Saving: " & ex.ToString)
            GlobalClass.LogMessage("Failure During Party Merge Saving: " & ex.Message, ex, TraceEventType.Error, False)
            rval = False
        Finally
            ' The flag is restored whether the merge succeeded or failed.
            GlobalClass.EnableAutoDocketing = bPreviousEnableAutoDocketing
        End Try


        Return rval
    End Function

    ''' <summary>
    ''' Rewrites every foreign key to tblParty.PartyID from fromParty.ID to toParty.ID with plain
    ''' SQL, reporting progress through the three delegates. It returns the collected error text; an
    ''' empty string means every table updated. Each statement runs on its own connection, so tables
    ''' already updated stay updated when a later one fails. Only on a clean run is the source party
    ''' marked merged and the undo script stored in tblPartyUnmerge. toParty must not be Nothing,
    ''' because its ID and database are used throughout.
    ''' </summary>
    Public Shared Function MergePrimaryParty(ByVal fromParty As cParty, ByVal toParty As cParty, ByVal delStart As StartProgress, ByVal delInc As Increment, ByVal delChange As ChangeMessage, ByVal loggedinID As Integer, ByVal historyID As Integer, ByVal connection As String, ByVal UndoSqlSB As System.Text.StringBuilder) As String
        Dim sb As New System.Text.StringBuilder
        Try

            'Start with some nothing tests.
            If fromParty Is Nothing Then
                ' A missing source party is reported and returned before any database work;
                ' toParty is not checked.
                delChange("From party is nothing!")
                sb.AppendLine("From party is nothing!")
                Return sb.ToString()
            End If

            'Start setting up some variables
            Dim sTableName As String = String.Empty
            Dim sFieldName As String = String.Empty
            Dim sSql As String = String.Empty

            'Some variables to keep track of what number we are on
            Dim iRow As Integer = 0
            Dim iTotalRows As Integer = 0
            Dim iExecCount As Integer = 0

            'Updates the status bar
            delStart("Gathering Information...", 1, 0)

            'Get The records containing a Party ID

            Using rowsdt As New DataTable()
                Try
                    Using conn As New SqlClient.SqlConnection(connection)
                        conn.Open()
                        If conn.State = ConnectionState.Open Then
                            ' The procedure returns one row per table and column that refers to
                            ' tblParty.PartyID, with the columns FieldTableName and FieldName.
                            Using sqlcmd As New SqlClient.SqlCommand("win_GetValidForeignKeyRecords_2_6", conn)
                                sqlcmd.CommandType = CommandType.StoredProcedure
                                sqlcmd.Parameters.Add("@ForeignKeyTableName", SqlDbType.VarChar, 50)
                                sqlcmd.Parameters("@ForeignKeyTableName").Value = "tblParty"
                                sqlcmd.Parameters.Add("@ForeignKeyFieldName", SqlDbType.VarChar, 50)
                                sqlcmd.Parameters("@ForeignKeyFieldName").Value = "PartyID"

                                Using ds As New DataSet()
                                    Using da As New SqlClient.SqlDataAdapter(sqlcmd)
                                        da.Fill(rowsdt)
                                    End Using
                                End Using
                            End Using
                        End If
                        conn.Close()
                    End Using
                Catch ex As Exception
                    ' When the list of referencing columns cannot be read, the merge stops before
                    ' any update.
                    sb.AppendLine("Could not execute the stored procedure 'win_GetValidForeignKeyRecords_2_6'")
                    sb.AppendLine("The error returned was " & ex.Message)
                    sb.AppendLine("The merge has been aborted.")
                    Return sb.ToString()
                End Try

                'Update the progress, we have collected the data.
                delInc(1)

                ' The progress range is set to the number of referencing columns found.
                iTotalRows = rowsdt.Rows.Count
                delStart("Updating Tables", iTotalRows, 0)
                'Get the data and update the tables, incrementing the progress bar as we go.
                Dim sGetForeignKeyRecordIDs As String = ""
                For Each row As DataRow In rowsdt.Rows
                    Try
                        iRow += 1
                        sTableName = ElvaRo.Conversion.CStrFromObj(row("FieldTableName"))


                        Dim sTempTableName As String = sTableName.ToLower.Trim
                        ' These tables are skipped here because the child-table merge copies their
                        ' rows instead. Skipped rows do not advance progress or iExecCount, so
                        ' even a clean run reports fewer updated tables than iTotalRows.
                        If (sTempTableName = "tblpartyname" OrElse
                           sTempTableName = "tblpartyaddress" OrElse
                           sTempTableName = "tblpartyphone" OrElse
                           sTempTableName = "tblpartyrelationship" OrElse
                           sTempTableName = "tblpartyemail" OrElse
                           sTempTableName = "tbluserpreference") Then
                            Continue For
                        End If

                        sFieldName = ElvaRo.Conversion.CStrFromObj(row("FieldName"))
                        delChange(String.Format(("Updating {0}.{1}  ({2} of {3})"), sTableName, sFieldName, iRow, iTotalRows))

                        If sTableName.ToLower.Trim <> "tbluserpreference" Then
                            'Get all the primary key values for the records related to the party we are merging.
                            Dim riPrimaryKeyField As String = sTableName.Substring(3) & "ID"
                            ' Collects the keys of the rows that still hold the source party,
                            ' before they are changed, so the undo can target exactly those rows.
                            sGetForeignKeyRecordIDs = String.Format("SELECT {0} FROM {1} WHERE {2} = {3}", riPrimaryKeyField, sTableName, sFieldName, fromParty.ID)
                            Dim recordIds As String = ""

                            Using conn As New SqlClient.SqlConnection(connection)
                                conn.Open()
                                If conn.State = ConnectionState.Open Then
                                    Using sqlcmd As New SqlClient.SqlCommand(sGetForeignKeyRecordIDs, conn)
                                        sqlcmd.CommandTimeout = 1000

                                        Using reader As SqlClient.SqlDataReader = sqlcmd.ExecuteReader

                                            While reader.Read() = True
                                                ' Builds a comma list such as "12,15,40" from the
                                                ' first column of each row.
                                                recordIds = recordIds & IIf(recordIds.Length > 0, ",", "").ToString() & reader.GetInt32(0).ToString()

                                            End While


                                        End Using
                                    End Using
                                End If
                                conn.Close()
                            End Using
                            ' The undo is written only when rows were found. It puts the field
                            ' back to the source ID for just those keys, for example "UPDATE
                            ' tblCase SET JudgeID = 7 WHERE CaseID IN (12,15)".
                            If recordIds.Length > 0 Then
                                'Before we update the fields to the toParty, for each record we update, write out the sql statement to reverse the merge
                                'for these records.
                                UndoSqlSB.AppendLine("UPDATE " & sTableName & " SET " & sFieldName & " = " & fromParty.ID.ToString & " WHERE " & riPrimaryKeyField & " IN (" & recordIds & ")")
                            End If

                            'update them with the toParties ID
                            sSql = String.Format("UPDATE {0} SET {1} = {2} WHERE {3} = {4}", sTableName, sFieldName, toParty.ID, sFieldName, fromParty.ID)


                            ' Switches every reference from the source party to the target party
                            ' in this table and column.
                            Using conn As New SqlClient.SqlConnection(connection)
                                conn.Open()
                                If conn.State = ConnectionState.Open Then
                                    Using sqlcmd As New SqlClient.SqlCommand(sSql, conn)
                                        sqlcmd.CommandTimeout = 1000
                                        sqlcmd.ExecuteNonQuery()
                                    End Using
                                End If
                                conn.Close()
                            End Using
                        End If
                        'Update the progress, we have collected the data.
                        delInc(1)

                        iExecCount += 1
                    Catch ex As Exception
                        ' A failure in one table is recorded and the loop goes on. Any text in sb
                        ' later stops the source party from being marked merged and the undo
                        ' script from being stored.
                        sb.AppendFormat("Failed to update {0}.{1}: error = {2} {3}", sTableName, sFieldName, ex.Message, Environment.NewLine)

                    End Try
                Next
            End Using

            delStart("Finalizing merge...", 1, 0)

            Dim mergeSql As New System.Text.StringBuilder
            'Audit to TblAudit now...
            mergeSql.AppendLine("     INSERT INTO tblAudit (SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],LoginHistoryID,CreateByUserID,CreateDate)")
            ' Writes an audit row with action MRGPRI linking the source party (SourceTableID) to
            ' the target (ParentTableID), stamped with the history ID and the current user's party
            ' ID.
            mergeSql.AppendFormat("     VALUES ('{0}',{1},'{2}',{3},'MRGPRI',{4},{5},GETDATE())", "tblParty", fromParty.ID, "tblParty", toParty.ID, historyID, toParty._DB_.CurrentUser.PartyID)
            UndoSqlSB.AppendLine("INSERT INTO tblAudit (SourceTableName,SourceTableID,ParentTableName,ParentTableID,[Action],LoginHistoryID,CreateByUserID,CreateDate)")
            ' The quotes are doubled here so this text matches the escaping of the rest of the
            ' script; every doubled quote is turned back into a single one when the script is
            ' stored.
            UndoSqlSB.AppendFormat("VALUES (''{0}'',{1},''{2}'',{3},''UNMERG'',{4},{5},GETDATE()) {6}", "tblParty", fromParty.ID, "tblParty", toParty.ID, historyID, toParty._DB_.CurrentUser.PartyID, Environment.NewLine)
            ' The undo ends by making the source party active again and clearing its
            ' MergedToPartyID.
            UndoSqlSB.AppendLine("Update tblParty SET MergedToPartyID = 0, Active = 1 WHERE PartyID = " & fromParty.ID.ToString)
            Dim sqlUnmerge As String = ""

            mergeSql.AppendLine("")
            'Set the status of the old party to inactive if we completed the merge.
            If sb.Length = 0 Then
                mergeSql.AppendFormat("Update tblParty SET MergedToPartyID = {0}, Active = 0 WHERE PartyID = {1} {2}", toParty.ID, fromParty.ID, Environment.NewLine)

                'The undo sql is only stored if there are no error messages.
                sqlUnmerge = "INSERT INTO tblPartyUnmerge (MergedPartyID,MergedToPartyID,UnmergeSql,CreateByUserID,CreateDate,ModifyByUserID,ModifyDate) VALUES (@MergedPartyID,@MergedToPartyID,@UnmergeSql,@CreateByUserID,GETDATE(),@ModifyByUserID,GETDATE() )"
            Else
                ' On errors the result text explains why the source party was left active and how
                ' many tables were updated.
                sb.AppendLine("The MergedToPartyID has Not been updated due To the afforementioned problems.")
                sb.AppendLine(String.Format("{0} Of {1} tables updated", iExecCount, iTotalRows))

            End If
            mergeSql.AppendLine()

            Try
                ' The final statements use toParty's own connection string, not the connection
                ' argument used for the table updates.
                Using conn As New SqlClient.SqlConnection(toParty._DB_.GetConnectionStringFull)
                    conn.Open()
                    If conn.State = ConnectionState.Open Then
                        Using sqlcmd As New SqlClient.SqlCommand(mergeSql.ToString, conn)
                            sqlcmd.CommandTimeout = 2000
                            sqlcmd.ExecuteNonQuery()
                        End Using
                        ' The undo script is passed as a parameter, so its quotes need no escaping
                        ' for this INSERT.
                        If sqlUnmerge.Length > 0 Then
                            Using sqlcmd2 As New SqlClient.SqlCommand(sqlUnmerge, conn)
                                sqlcmd2.CommandTimeout = 2000
                                sqlcmd2.Parameters.AddWithValue("@MergedPartyID", fromParty.ID)
                                sqlcmd2.Parameters.AddWithValue("@MergedToPartyID", toParty.ID)
                                ' The Replace applies to the whole script, collapsing every
                                ' doubled quote, not only those in the audit line.
                                sqlcmd2.Parameters.AddWithValue("@UnmergeSql", UndoSqlSB.ToString.Replace("''", "'"))
                                sqlcmd2.Parameters.AddWithValue("@CreateByUserID", toParty._DB_.CurrentUser.PartyID)
                                sqlcmd2.Parameters.AddWithValue("@ModifyByUserID", toParty._DB_.CurrentUser.PartyID)
                                sqlcmd2.ExecuteNonQuery()
                            End Using
                        End If
                        conn.Close()
                    End If
                End Using
                mergeSql.Length = 0
                mergeSql = Nothing

                If sb.Length = 0 Then
                    delChange(String.Format("Merge Complete! {0} Of {1} tables updated", iExecCount, iTotalRows))
                Else
                    delChange(String.Format("{0} Of {1} tables updated", iExecCount, iTotalRows))

                End If
            Catch ex As Exception
                sb.AppendLine("Error In merge.  Error = " & ex.Message)
                ' The error propagates to the caller; the text just added to sb is not returned.
                Throw
            End Try
        Catch ex As Exception
            sb.AppendLine("Error In merge.  Error = " & ex.Message)
            Throw
        End Try
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Runs SetDataTo on every merge item, even after one fails, and returns the number of
    ''' failures. Zero means every collection was rewritten.
    ''' </summary>
    Public Function MergeDoSetValues(ByVal tMergeList As List(Of PartyMergeInfo), ByVal tFromParty As cParty) As Integer
        Dim iErrorCount As Integer = 0
        For Each mi As PartyMergeInfo In tMergeList
            Try
                mi.SetDataTo(tFromParty.ID, ID)
            Catch ex As Exception
                iErrorCount += 1
                SetPercentDone("MergeFrom", 50, 100, "Problem Setting Data: " & ex.ToString)
            End Try
        Next
        Return iErrorCount
    End Function

    ''' <summary>
    ''' Disposes each item, which hands loaded parties and cases back to the global cache, then
    ''' empties the list. Always returns 0.
    ''' </summary>
    Protected Shared Function ClearMergeList(ByVal tMergeList As List(Of PartyMergeInfo)) As Integer
        For Each mi As PartyMergeInfo In tMergeList

            mi.Dispose()

        Next

        tMergeList.Clear()
        Return 0
    End Function
    ''' <summary>
    ''' Adds one PartyMergeInfo per table, with the columns that can hold the source party's ID, and
    ''' returns the total number of rows loaded. The table and column pairs here match those in
    ''' ReversePartyMergeByAuditRecords one for one, so a column added to one list needs adding to
    ''' the other for an unmerge to cover it.
    ''' </summary>
    Protected Function BuildMergeList(ByVal tFromParty As cParty, ByVal tMergeList As List(Of PartyMergeInfo)) As Integer
        Dim iReturn As Integer = 0
        ' Progress for this phase runs from step 0 up to this total of 17.
        Dim iPercentBase As Integer = 17
        Dim cgtj As New cAgencyJurisdictions(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cgtj, "AgencyID", tFromParty, tMergeList)
        ' iReturn is a running total, so each message shows the rows loaded so far, not just this
        ' table's. For example, 3 agency rows and then 5 case rows make the second message say 8.
        SetPercentDone("MergeFromLoad", 0, iPercentBase, "Loading Data from tblAgency related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim ccase As New cCases(_DB_, _GlobalClass)
        iReturn += LoadMergeData(ccase, "FirstPlaintiffID,PlaintiffAttorneyID,FirstDefendantID,DefendantAttorneyID,JudgeID,AgencyID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 1, iPercentBase, "Loading Data from tblCase related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cgb As New cCaseBonds(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cgb, "DepositorPartyID,DefendantPartyID,PostByUserID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 2, iPercentBase, "Loading Data from tblCaseBond related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cgc As New cCaseCharges(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cgc, "ArrestingAgencyID,JudgeID,PlaintiffAttorneyID,DefendantAttorneyID,SentencingJudgeID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 4, iPercentBase, "Loading Data from tblCharges related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim ccp As New cCaseParties(_DB_, _GlobalClass)
        iReturn += LoadMergeData(ccp, "PartyID,OriginalPartyID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 5, iPercentBase, "Loading Data from tblCaseParty related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cpa As New cCaseProcessActions(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cpa, "ExecuteAgencyPartyID,PartyJudgeID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 6, iPercentBase, "Loading Data from tblCaseProcessAction related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cc As New cChecks(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cc, "PartyID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 7, iPercentBase, "Loading Data from tblCheck related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cct As New cCitations(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cct, "AgencyID,OfficerID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 8, iPercentBase, "Loading Data from tblCitation related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim ctj As New cCourtTypeJudges(_DB_, _GlobalClass)
        iReturn += LoadMergeData(ctj, "JudgeID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 9, iPercentBase, "Loading Data from tblCourtTypeJudge related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim ce As New cEvents(_DB_, _GlobalClass)
        iReturn += LoadMergeData(ce, "JudgeID,PrimaryClerkID,SecondaryClerkID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 10, iPercentBase, "Loading Data from tblEvent related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cjdh As New cJudgeDocketHighlights(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cjdh, "JudgeID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 11, iPercentBase, "Loading Data from tblJudgeDocketHighlight related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cp As New cParties(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cp, "DefaultParentPartyID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 12, iPercentBase, "Loading Data from tblParty related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cpnot As New cPartyNotifications(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cpnot, "PartyID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 13, iPercentBase, "Loading Data from tblPartyNotification related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim cqjw As New cQueueJudgeWarrants(_DB_, _GlobalClass)
        iReturn += LoadMergeData(cqjw, "JudgeID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 14, iPercentBase, "Loading Data from tblQueueJudgeWarrant related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim crd As New cRestitutionDetails(_DB_, _GlobalClass)
        iReturn += LoadMergeData(crd, "PartyID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 15, iPercentBase, "Loading Data from tblRestitutionDetail related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        Dim ct As New cTransactions(_DB_, _GlobalClass)
        iReturn += LoadMergeData(ct, "AgentID", tFromParty, tMergeList)
        SetPercentDone("MergeFromLoad", 16, iPercentBase, "Loading Data from tblTransaction related to Party " & tFromParty.PINWithName() & " " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")

        SetPercentDone("MergeFromLoad", 17, iPercentBase, "Done Loading Source Data " & iReturn.ToString & " item" & IIf(iReturn = 1, "", "s").ToString & " loaded")
        Return iReturn
    End Function
    ''' <summary>
    ''' Adds a PartyMergeInfo for tCol to the list, then loads into tCol every row of its table
    ''' where any listed column equals the source party's ID, and returns the number of rows loaded.
    ''' The item is added before the query runs, so ClearMergeList disposes the collection even when
    ''' the load throws.
    ''' </summary>
    Protected Function LoadMergeData(ByVal tCol As FENRIZA.SharedRemoting.IPTGBaseClassCollection, ByVal PsFields As String, ByVal tFromParty As cParty, ByVal tMergeList As List(Of PartyMergeInfo)) As Integer
        Dim rval As Integer = 0
        'Step 1 Add to merge list
        Dim pmi As New PartyMergeInfo(tCol, PsFields)
        tMergeList.Add(pmi)
        'Step 2 build sql statement
        Dim sSql As New System.Text.StringBuilder
        Dim bFirstTime As Boolean = True
        sSql.Append("SELECT ")
        sSql.Append(tCol.GetCSVListofDBFields)
        sSql.Append(" FROM ")
        sSql.Append(tCol.GetTableName)
        ' For example, cChecks with "PartyID" gives "SELECT <fields> FROM tblCheck WITH (NOLOCK)
        ' WHERE PartyID = @FromPartyID". Several columns are joined with OR.
        sSql.Append(" WITH (NOLOCK) WHERE ")
        For Each pfieldstring As String In pmi.Fields
            If bFirstTime = False Then
                sSql.Append(" OR ")
            Else
                bFirstTime = False
            End If
            sSql.Append(pfieldstring)
            sSql.Append(" = @FromPartyID")
        Next
        'If this is a case charges, make sure we check for party nams as well
        If TypeOf (pmi.Collection) Is cCaseCharges Then
            Dim partyNameSb As New StringBuilder
            For Each pn As cPartyName In tFromParty.PartyNames
                If partyNameSb.Length > 0 Then
                    partyNameSb.Append(",")
                End If
                partyNameSb.Append(pn.ID.ToString)
            Next
            If partyNameSb.Length > 0 Then
                sSql.Append(" OR ArrestPartyNameID IN(")
                sSql.Append(partyNameSb.ToString)
                sSql.Append(") OR DispositionPartyNameID IN (")
                sSql.Append(partyNameSb.ToString)
                sSql.Append(")")
            End If
        End If

        'Step 3 set the fields being loaded.
        Dim timeout As Integer = _DB.CommandTimeout
        ' The shared command timeout is raised for this query alone; the Finally below puts the
        ' old value back even when loading fails.
        _DB.CommandTimeout = 1000
        Try
            Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql.ToString)
            cmd.Parameters.Add(_DB.Param("FromPartyID", tFromParty.ID))
            rval += tCol.Load(cmd)
            cmd.Dispose()
        Finally
            _DB.CommandTimeout = timeout
        End Try
        Return rval
    End Function

    ''' <summary>
    ''' Reverses a merge. For each table and column, it reads tblAudit to find the rows whose value
    ''' changed from ChangedFromPartyID to ChangedToPartyID. It then loads each row through a class
    ''' the data layer creates by name, sets the column back and saves it. Finally the source party
    ''' is made active again and unlinked. Progress uses half a share per column for the lookups and
    ''' half for the updates.
    ''' </summary>
    Public Sub ReversePartyMergeByAuditRecords(ByVal ChangedToPartyID As Integer, ByVal ChangedFromPartyID As Integer, ByVal datalayer As CourtDataLayer)
        SetPercentDone("UnMerge Parties", 0)
        'Indentify the columns that need to be updated. Begin by loading the columns from the merge list function.
        Dim mergeList As New List(Of cMergeField)
        mergeList.Add(New cMergeField() With {.TableName = "tblAgencyJurisdiction", .Fieldname = "AgencyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCase", .Fieldname = "FirstPlaintiffID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCase", .Fieldname = "PlaintiffAttorneyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCase", .Fieldname = "FirstDefendantID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCase", .Fieldname = "DefendantAttorneyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCase", .Fieldname = "JudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCase", .Fieldname = "AgencyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseBond", .Fieldname = "DepositorPartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseBond", .Fieldname = "DefendantPartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseBond", .Fieldname = "PostByUserID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseCharge", .Fieldname = "ArrestingAgencyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseCharge", .Fieldname = "JudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseCharge", .Fieldname = "PlaintiffAttorneyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseCharge", .Fieldname = "DefendantAttorneyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseCharge", .Fieldname = "SentencingJudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseParty", .Fieldname = "PartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseParty", .Fieldname = "OriginalPartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseProcessAction", .Fieldname = "ExecuteAgencyPartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCaseProcessAction", .Fieldname = "PartyJudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCheck", .Fieldname = "PartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCitation", .Fieldname = "AgencyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCitation", .Fieldname = "OfficerID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblCourtTypeJudge", .Fieldname = "JudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblEvent", .Fieldname = "JudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblEvent", .Fieldname = "PrimaryClerkID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblEvent", .Fieldname = "SecondaryClerkID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblJudgeDocketHighlight", .Fieldname = "JudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblParty", .Fieldname = "DefaultParentPartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblPartyNotification", .Fieldname = "PartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblQueueJudgeWarrant", .Fieldname = "JudgeID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblRestitutionDetail", .Fieldname = "PartyID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})
        mergeList.Add(New cMergeField() With {.TableName = "tblTransaction", .Fieldname = "AgentID", .ChangedFromPartyID = ChangedFromPartyID, .ChangedToPartyID = ChangedToPartyID})

        'The party entries in tblAudit for tables merged to/from this party hold the old and new values,
        'so the first query joins on tblAudit to find the affected source table ids.

        Dim sql As New System.Text.StringBuilder
        ' In the template, {0} and {1} are the column name used as the root element of the old and
        ' new audit XML, {2} and {3} are the old and new party IDs, and {4} is the table name.
        ' Each audit row yields its SourceTableID, or 0 when that is null.
        sql.AppendLine("SELECT ")
        sql.AppendLine("     p.value('.', 'int') AS RevertToPartyID")
        sql.AppendLine(vbTab & ",pp.value('.', 'int') AS NewPartyID")
        sql.AppendLine(vbTab & ",A.SourceTableName")
        sql.AppendLine(vbTab & ",ISNULL(A.SourceTableID,0) as SourceTableID")
        sql.AppendLine("FROM tblAudit A")
        sql.AppendLine("    CROSS APPLY oldxml.nodes('/{0}') t(p)")
        sql.AppendLine(vbTab & "CROSS APPLY newxml.nodes('/{1}') tt(PP)")
        sql.AppendLine("WHERE")
        sql.AppendLine(vbTab & "p.value('.', 'int') = {2}")
        sql.AppendLine(vbTab & "AND pp.value('.','int') = {3}")
        sql.AppendLine(vbTab & "AND A.SourceTableName = '{4}'")

        ' With the 32 columns listed above, each step adds 0.5 / 32 = 0.015625, and the two passes
        ' together add 1.0 before the final call sends 100.
        Dim percent As Double = 0.5 / mergeList.Count
        Dim newPercentDone As Double = 0
        Dim execsql As String = ""


        'do a lookup of all the SourceTableIDs
        Dim toDeleteCaseCodes As New List(Of cMergeField)
        Dim currentTableID As Integer = 0
        For Each mergedField In mergeList
            execsql = String.Format(sql.ToString, mergedField.Fieldname, mergedField.Fieldname, mergedField.ChangedFromPartyID, mergedField.ChangedToPartyID, mergedField.TableName)
            Using sqlconn As New SqlClient.SqlConnection(GlobalClass.Database.GetConnectionStringFull)
                sqlconn.Open()
                Using cmd As New SqlClient.SqlCommand(execsql, sqlconn)

                    Using r As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        While r.Read()
                            currentTableID = r.GetInt32(3)
                            ' Zero IDs, which include null audit SourceTableIDs turned into 0, are
                            ' skipped.
                            If (currentTableID > 0) Then
                                mergedField.SourceTableIDs.Add(currentTableID)
                            End If
                            currentTableID = 0
                        End While
                    End Using
                End Using
            End Using
            execsql = ""
            newPercentDone = newPercentDone + percent
            SetPercentDone("UnMerge Parties", newPercentDone)
        Next

        'Update the records back to the original Party ID.
        For Each mergedField In mergeList
            Dim keyfield As String = mergedField.TableName.Substring(3) & "ID"

            ' The class is named after the table: "tblCaseBond" becomes "cCaseBond". TryCast gives
            ' Nothing when the created object is not a base class item.
            Dim obj As FENRIZA.SharedRemoting.FENRIZABaseClassItem = TryCast(datalayer.CreateClassByName(String.Concat("c", mergedField.TableName.Substring(3))), FENRIZA.SharedRemoting.FENRIZABaseClassItem)
            'Set the value back
            For Each sourcetableid In mergedField.SourceTableIDs
                ' One object is reused: each ID is loaded into it, the column is set back to the
                ' original party, and the row is saved.
                obj.Load(sourcetableid)
                obj.FieldByName(mergedField.Fieldname) = mergedField.ChangedFromPartyID
                obj.Save()
            Next
            newPercentDone += percent
            SetPercentDone("UnMerge Parties", newPercentDone)
        Next
        ' Matches the final statement of the SQL undo script: the source party becomes active
        ' again and MergedToPartyID goes back to 0.
        Dim sourcePartyToUnmerge As New cParty(_DB, GlobalClass)
        sourcePartyToUnmerge.Load(ChangedFromPartyID)
        With sourcePartyToUnmerge
            .Active = True
            .MergedToPartyID = 0
            .Save()
        End With
        SetPercentDone("UnMerge Parties", 100)
    End Sub

    ''' <summary>
    ''' Pairs one loaded collection with the columns that may hold a party ID. It records the IDs of
    ''' the items it changed and owns the collection, which it disposes.
    ''' </summary>
    Public Class PartyMergeInfo
        Implements IDisposable

        Protected _Fields As List(Of String)
        Protected _Col As FENRIZA.SharedRemoting.IPTGBaseClassCollection
        Protected _AffectedIDs As New List(Of Integer)
        ''' <summary>
        ''' Private, so an item can only be built with a collection and a field list.
        ''' </summary>
        Private Sub New()
        End Sub
        Public Sub New(ByVal tCollection As FENRIZA.SharedRemoting.IPTGBaseClassCollection, ByVal psFields As String)
            MyBase.New()
            _Fields = New List(Of String)
            ' The list is split on commas without trimming, so it must contain no spaces. For
            ' example, "PartyID,OriginalPartyID" gives two entries.
            _Fields.AddRange(psFields.Split(",".ToCharArray))
            _Col = tCollection
        End Sub
        Public ReadOnly Property AffectedIDs() As List(Of Integer)
            Get
                Return _AffectedIDs
            End Get
        End Property
        Public Property Fields() As List(Of String)
            Get
                Return _Fields
            End Get
            Set(ByVal value As List(Of String))
                _Fields = value
            End Set
        End Property
        Public ReadOnly Property Collection() As FENRIZA.SharedRemoting.IPTGBaseClassCollection
            Get
                Return _Col
            End Get
        End Property
        ''' <summary>
        ''' For every item and every listed column, a value equal to piFromID becomes piToID and the
        ''' item's ID is added to AffectedIDs. An item with two matching columns is listed twice. No
        ''' value is assigned to the result, so callers get 0.
        ''' </summary>
        Public Function SetDataTo(ByVal piFromID As Integer, ByVal piToID As Integer) As Integer
            For Each br As FENRIZA.SharedRemoting.FENRIZABaseClassItem In Collection.InnerList
                For Each field As String In Fields
                    Try
                        ' CInt throws on a value that is not numeric; the catch below wraps that
                        ' with the column, item and table so MergeDoSetValues can count it.
                        If CInt(br.FieldByName(field)) = piFromID Then
                            br.FieldByName(field) = piToID
                            AffectedIDs.Add(br.ID)
                        End If
                        'If we are charges, and they belong to an open case, we need to guarantee that opencase
                        'is changed as well, as we changed the case entry page to pull from the cases inmemory
                        'collection, rather than the tblcasecharges collection
                        If TypeOf (br) Is cCaseCharge Then
                            Dim charge As cCaseCharge = CType(br, cCaseCharge)
                            ' A charge whose case is open in GlobalClass.OpenCases also gets the
                            ' change in the open case's own copy, so an open case screen sees the
                            ' new ID. That copy is checked against its own current value.
                            If charge.GlobalClass.OpenCases.Contains(charge.CaseID) Then
                                Dim openCase As cGlobal.OpenCaseInfo = CType(charge.GlobalClass.OpenCases(charge.CaseID), cGlobal.OpenCaseInfo)
                                If openCase Is Nothing = False Then
                                    Dim opencaseCharge As cCaseCharge = openCase.CaseObject.CaseCharges(charge.ID)
                                    If Not opencaseCharge Is Nothing Then
                                        If CInt(opencaseCharge.FieldByName(field)) = piFromID Then
                                            opencaseCharge.FieldByName(field) = piToID
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        'If we are parties, and they belong to an open case, we need to guarantee that opencase
                        'is changed as well, as we changed the case charges and case entry page to pull from the cases inmemory
                        'collection, rather than the tblcasecharges and tblcaseParty collection
                        If TypeOf (br) Is cCaseParty Then
                            Dim party As cCaseParty = CType(br, cCaseParty)
                            If party.GlobalClass.OpenCases.Contains(party.CaseID) Then
                                Dim opencase As cGlobal.OpenCaseInfo = CType(party.GlobalClass.OpenCases(party.CaseID), cGlobal.OpenCaseInfo)
                                If opencase Is Nothing = False Then
                                    Dim openCaseParty As cCaseParty = opencase.CaseObject.CaseParties(party.ID)
                                    If Not openCaseParty Is Nothing Then
                                        If CInt(openCaseParty.FieldByName(field)) = piFromID Then
                                            openCaseParty.FieldByName(field) = piToID
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        Throw New ApplicationException("Issue Setting Field  """ & field & """ in Item " & br.ID & " for " & br.GetTableName & " - " & br.ToString & ": " & ex.Message, ex)
                    End Try
                Next
            Next
        End Function

        ''' <summary>
        ''' Set on the first Dispose so that later calls do nothing.
        ''' </summary>
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' Parties and cases in the collection are shared through the global cache, so each one
            ' is handed back through CloseGlobalParty or CloseGlobalCase before the collection is
            ' cleared and disposed.
            If Not Me.disposedValue Then
                If Me.Collection IsNot Nothing Then
                    'this shouldn't happen, but make sure to dispose of the copy party objects in the collection
                    If TypeOf (Me.Collection) Is cParties Then
                        For Each pty As cParty In Me.Collection.InnerList
                            pty.GlobalClass.CloseGlobalParty(pty)
                        Next
                        Me.Collection.Clear()
                    ElseIf TypeOf (Me.Collection) Is cCases Then
                        For Each cse As cCase In Me.Collection.InnerList
                            cse.GlobalClass.CloseGlobalCase(cse, False)
                        Next
                        Me.Collection.Clear()
                    End If
                    Me.Collection.Dispose()
                    _Col = Nothing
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

    End Class

#End Region

#Region " Delegate Send Registration Email function"
    ''' <summary>
    ''' Fallback sender used by SendRegistrationEmail when the SMTP configuration is not valid.
    ''' </summary>
    Dim _delSendRegistrationEmail As SendVORNotification = Nothing
    Public Sub SetSendVORNotification(pdel As SendVORNotification)
        _delSendRegistrationEmail = pdel
    End Sub

#End Region

    ''' <summary>
    ''' Attached to the first party name by the PartyNames getter. A change to any name part raises
    ''' PropertyChanged for DisplayName on the party, and, when the setting is on, recalculates the
    ''' driver's license number. Errors from that recalculation are ignored.
    ''' </summary>
    Private Sub HandleDisplayNameChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "LastOrBusinessName", "FirstName", "MiddleName", "SuffixName"
                Dim p2 As New System.ComponentModel.PropertyChangedEventArgs("DisplayName")
                RaiseThePropertyChangedEvent(Me, p2)
                If TypeOf (sender) Is cPartyName Then
                    If GlobalClass.Settings.AutoCalculateDL Then
                        Try
                            Dim name As cPartyName = CType(sender, cPartyName)
                            name.ParentPartyNames.ParentParty.GetDLNumberFromName()
                        Catch ex As Exception

                        End Try
                    End If
                End If


        End Select
    End Sub
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Marked obsolete with the error flag, so any code that calls this constructor fails to
    ''' compile.
    ''' </summary>
    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub
#Region "Load Procedures"
    Public Overrides Function Load() As Integer
        Return MyBase.Load()
    End Function
    Public Overrides Function Load(ByVal piID As Integer) As Integer
        ' Loads the party row by ID through the stored procedure; the return value comes from the
        ' base LoadProcedure.
        Return MyBase.LoadProcedure("win_PartyByID_2_4", "@PartyID", piID)
    End Function
    Public Sub LoadByPartyCode(ByVal psPartyCode As String)
        Try
            MyBase.LoadProcedure("win_PartyByPartyCode_2_4", "@PartyCode", psPartyCode)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overridable Function LoadByPrimaryPartyType(ByVal pPrimaryPartyType As String) As Integer
        Try
            Return MyBase.LoadProcedure("win_PartyByPrimaryPartyType_2_4", "@PrimaryPartyType", pPrimaryPartyType)
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Sub LoadByPrimaryPartyTypePartyCode(ByVal psPrimaryPartyType As String, ByVal psPartyCode As String)
        Try
            Dim args As New List(Of KeyValuePair(Of String, Object))
            args.Add(New KeyValuePair(Of String, Object)("@PrimaryPartyType", psPrimaryPartyType))
            args.Add(New KeyValuePair(Of String, Object)("@PartyCode", psPartyCode))
            MyBase.LoadProcedure("win_PartyByPrimaryPartyTypePartyCode_2_4", args)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub LoadByLogin(ByVal psLogin As String)
        Try
            MyBase.LoadProcedure("win_PartyByUserLogin_2_4", "@UserLogin", psLogin)
        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' A single comparer shared by all instances and created on first use. It orders names by
    ''' PartyNameType, then PartyNameID, and the name properties below treat the first item after
    ''' sorting as the primary name.
    ''' </summary>
    Protected Shared _SortPartyNamesComparer As DynamicComparer(Of cPartyName) = Nothing
    Public Sub SortPartyNames()
        If _SortPartyNamesComparer Is Nothing Then
            _SortPartyNamesComparer = New DynamicComparer(Of cPartyName)("PartyNameType,PartyNameID")
        End If
        ' Sorts the live PartyNames collection in place, so every property that calls this also
        ' reorders the names for other readers.
        PartyNames.Sort(_SortPartyNamesComparer)
    End Sub
    ''' <summary>
    ''' For each court type in the rights access list, finds the matching configured court type,
    ''' compared without regard to case. Returns True as soon as that court type's court has the
    ''' given code, also compared without regard to case. An empty access list gives False.
    ''' </summary>
    Public Function CanAccessCourt(ByVal pcourtcode As String) As Boolean
        'only return true when it is the first time this function is being called and the user has access.
        For Each [ctype] As String In Rights.CourtTypeAccessList
            Dim ct As cCourtType = (From x In GlobalClass.CourtTypes Where x.CourtType.ToLower = [ctype].ToLower).FirstOrDefault

            If ct Is Nothing = False Then
                If ct.Court Is Nothing = False Then
                    If ct.Court.CourtCode.ToLower = pcourtcode.ToLower Then
                        Return True
                    End If
                End If
            End If

        Next
        Return False
    End Function

#Region "Party Properties"
    Public Property MemoryHasAccessToCourt As Boolean = False
    Public ReadOnly Property PartyCode_DisplayName() As String
        Get
            Return PartyCode & " - " & DisplayName
        End Get
    End Property
    Public ReadOnly Property NeedsInterpretor() As Boolean
        Get
            ' True when an interpreter language is set to anything other than blanks.
            Return NeedsInterpreterLanguage.Trim.Length > 0
        End Get
    End Property
    Public ReadOnly Property DivisionName() As String
        Get
            ' Returns an empty string when the division ID is not in the global division lookup.
            If GlobalClass.Divisions.Contains(DivisionID) Then
                Return GlobalClass.Divisions(DivisionID).DivisionName
            End If
            Return String.Empty
        End Get
    End Property
    Public ReadOnly Property CountyBranch() As cCountyBranch
        Get
            ' A zero or negative ID returns Nothing without touching the lookup.
            If CountyBranchID > 0 AndAlso GlobalClass.CountyBranches.Contains(CountyBranchID) Then
                Return GlobalClass.CountyBranches(CountyBranchID)
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Each read goes to the database through GetSignature and builds a new image.
    ''' </summary>
    Public ReadOnly Property Signature() As System.Drawing.Image
        Get
            Return GetSignature()
        End Get
    End Property

    Public Property IsInGlobalParty() As Boolean
        Get
            Return _IsInGlobalParty
        End Get
        Set(ByVal value As Boolean)
            _IsInGlobalParty = value
        End Set
    End Property
#End Region
#Region "Combobox Display Property"
    Public ReadOnly Property ComboBoxDisplayMember() As String
        Get
            Return PartyCode & " - " & DisplayName
        End Get
    End Property
#End Region
    Public ReadOnly Property PINWithName() As String
        Get
            ' For example, ID 42 with DisplayName "X" and PrimaryPartyType "DEF" gives "42 (X
            ' (DEF))".
            Return ID.ToString & " (" & ToString() & ")"
        End Get
    End Property
    Public ReadOnly Property PartyNamesInitialized() As Boolean
        Get
            ' Tells whether the names were loaded without running the PartyNames getter, which
            ' would load them.
            Return _FKT_PartyNames IsNot Nothing
        End Get
    End Property

    Public Function GetFormattedCheckName(ByVal pDefaultNameType As enumCheckNameFormat) As String
        'Since the check name set in GICS Settings can be changed after case information is created, check for a
        'cases saved check name format first.  If none is saved use the format in GICS Settings.
        Dim sCheckName As String = Nothing
        ' When the settings format is DefaultName, the caller's format is used; any other setting
        ' overrides the caller. Formats other than DisplayName and ProperName give Nothing.
        If GlobalClass.Settings.eCheckNameFormat = enumCheckNameFormat.DefaultName Then
            sCheckName = GetNameByFormatType(pDefaultNameType)
        Else
            sCheckName = GetNameByFormatType(GlobalClass.Settings.eCheckNameFormat)
        End If
        Return sCheckName
    End Function

    Public Function GetNameByFormatType(pNameFormat As enumCheckNameFormat) As String
        Dim sCheckName As String = Nothing
        If pNameFormat = enumCheckNameFormat.DisplayName Then
            sCheckName = Me.DisplayName
        ElseIf pNameFormat = enumCheckNameFormat.ProperName Then
            sCheckName = Me.ProperName
        End If
        Return sCheckName
    End Function

#Region "Name initialized properties "
    ''' <summary>
    ''' The name that sorts first, upper-cased. Both a missing and an empty collection give "No
    ''' Party Names".
    ''' </summary>
    Public ReadOnly Property DisplayName() As String
        Get
            If PartyNames Is Nothing Then
                Return "No Party Names"
            End If
            If PartyNames.Count > 0 Then
                SortPartyNames()
                Return PartyNames.Items(0).DisplayName.ToUpper()
            End If
            Return "No Party Names"
        End Get
    End Property
    Public ReadOnly Property ProperName() As String
        Get
            ' Unlike DisplayName, there is no check for a missing collection here.
            If PartyNames.Count > 0 Then
                SortPartyNames()
                Return PartyNames.Items(0).ProperName.ToUpper()
            End If
            Return "No Party Names"
        End Get
    End Property
    Public ReadOnly Property ProperNameIncludeAKA() As String
        Get
            If PartyNames.Count > 0 Then
                SortPartyNames()


                ' Every name, the primary one included, upper-cased and joined with ", ".
                Return String.Join(", ", (From x As cPartyName In PartyNames Select x.ProperName.ToUpper()).ToArray)

            End If
            Return String.Empty

        End Get
    End Property
    Public ReadOnly Property DisplayName_FirstInitialLastName() As String
        Get
            If PartyNames.Count > 0 Then
                SortPartyNames()
                If PartyNames.Items(0).FirstName.Length > 0 Then
                    ' First initial and last name; for example, FirstName "Xy" and
                    ' LastOrBusinessName "Zed" give "X. Zed". Without a first name, only the last
                    ' name is returned.
                    Return String.Format("{0}. {1}", PartyNames.Items(0).FirstName.Substring(0, 1), PartyNames.Items(0).LastOrBusinessName)
                Else
                    Return PartyNames.Items(0).LastOrBusinessName
                End If

            End If
            Return String.Empty

        End Get
    End Property
    Public ReadOnly Property ProperNameAKAs() As String
        Get
            If PartyNames.Count > 0 Then
                SortPartyNames()
                Dim cdisplayname As String = ProperName


                ' Names whose ProperName equals, with exact case, the upper-cased ProperName of
                ' the first name are left out; the rest are joined with ", ".
                Return String.Join(", ", (From x As cPartyName In PartyNames Select name = x.ProperName Where name <> cdisplayname).ToArray)
            End If
            Return String.Empty
        End Get
    End Property
    Public ReadOnly Property DisplayNameAKAs() As String
        Get
            If PartyNames.Count > 0 Then
                SortPartyNames()
                Dim cdisplayname As String = DisplayName

                ' Same rule as ProperNameAKAs, using DisplayName.
                Return String.Join(", ", (From x As cPartyName In PartyNames Select name = x.DisplayName Where name <> cdisplayname).ToArray)

            End If
            Return String.Empty
        End Get
    End Property
    Public ReadOnly Property DisplayNameIncludeAKA() As String
        Get
            If PartyNames.Count > 0 Then
                SortPartyNames()


                ' Each name in sorted order as first initial and last name, or as last name alone
                ' when it has no first name, joined with ", ".
                Return String.Join(", ", (From x As cPartyName In PartyNames Select If(x.FirstName.Length > 0, String.Format("{0}. {1}", x.FirstName.Substring(0, 1), x.LastOrBusinessName), x.LastOrBusinessName)).ToArray)

            End If
            Return String.Empty

        End Get
    End Property
    Public ReadOnly Property DisplayName_FirstNameLastInitial() As String
        Get
            If PartyNames.Count > 0 Then
                SortPartyNames()
                If PartyNames.Items(0).LastOrBusinessName.Length > 0 Then
                    ' First name and last initial; for example, "Xy" and "Zed" give "Xy Z.".
                    ' Without a last name, only the first name is returned.
                    Return String.Format("{0} {1}.", PartyNames.Items(0).FirstName, PartyNames.Items(0).LastOrBusinessName.Substring(0, 1))
                Else
                    Return PartyNames.Items(0).FirstName
                End If

            End If
            Return String.Empty

        End Get
    End Property


    Public ReadOnly Property PrimaryPartyName() As cPartyName
        Get
            If PartyNames.Count > 0 Then
                SortPartyNames()
                ' The name that sorts first, or Nothing when the party has no names.
                Return PartyNames.Items(0)
            End If
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property DisplayPhone() As String
        Get
            Dim p As cPartyPhone = PrimaryPhone
            If p Is Nothing = False Then
                ' For example, "555-0100 (HOME)"; "(N/A)" when the party has no phone.
                Return p.PhoneNumber & " (" & p.PhoneType & ")"
            End If
            Return "(N/A)"
        End Get
    End Property
    Public ReadOnly Property PrimaryPhone() As cPartyPhone
        Get
            'Step 1 look for a phone entry that matches this
            Dim rval As cPartyPhone = Nothing
            If PartyPhones.Count > 0 Then
                ' A phone of type "PRIMARY" wins; otherwise the first phone in the collection;
                ' Nothing when there are none.
                rval = PartyPhones.GetPhoneType("PRIMARY")

                If rval Is Nothing Then
                    rval = PartyPhones.Items(0)
                End If
            End If
            Return rval
        End Get
    End Property
    Public ReadOnly Property DayTimePhone() As String
        Get
            Dim p As cPartyPhone = PrimaryPhone
            If p Is Nothing Then
                'Try something else
                If PartyPhones.Count > 0 Then
                    p = PartyPhones.Items(0)
                End If

            End If
            If p Is Nothing = False Then
                Return p.PhoneNumber
            End If
            Return String.Empty
        End Get
    End Property
    Public ReadOnly Property PrimaryEmailAddress() As String
        Get
            Dim eMail As FENRIZA.Court.Business.cPartyEMail = Nothing
            If PartyEMails.Count > 0 Then
                ' An email of type "PRIMARY" wins, then the first email record, and last of all
                ' the party's own EMailAddress field.
                eMail = (From x As cPartyEMail In PartyEMails Where x.EMailType = "PRIMARY").FirstOrDefault
                If eMail Is Nothing Then
                    eMail = PartyEMails.Items(0)
                End If
            End If
            If eMail Is Nothing Then
                Return EMailAddress
            Else
                Return eMail.EMailAddress
            End If
        End Get
    End Property


    Public ReadOnly Property PrimaryPartyTypeDescription() As String
        Get
            ' Turns the stored code into its description from the PrimaryPartyType lookup list.
            Return GlobalClass.Lookups.GetDescriptionForCode(PrimaryPartyType, "PrimaryPartyType")
        End Get
    End Property
    Public ReadOnly Property PrimaryPartySubTypeDescription() As String
        Get
            Return GlobalClass.Lookups.GetDescriptionForCode(PrimaryPartySubType, "PrimaryPartySubType")
        End Get
    End Property
    ''' <summary>
    ''' Picks the address to use. An address attached to this party's case party wins outright. When
    ''' courts are configured, the next choice is an active mailing or current address in the case's
    ''' court, or in the logged-in party's default court when there is no case party. After that
    ''' comes any active address in that court. Otherwise the choice falls back to all addresses,
    ''' newest first.
    ''' </summary>
    Public ReadOnly Property CurrentAddress() As cPartyAddress
        Get
            Dim lCaseParty As cCaseParty = Nothing

            If CaseParties IsNot Nothing Then
                lCaseParty = CaseParties.GetByPartyID(PartyID)

                If lCaseParty IsNot Nothing Then
                    If lCaseParty.CasePartyAddresses IsNot Nothing Then
                        If lCaseParty.CasePartyAddresses.Count > 0 Then
                            ' The case party's first address is returned without checking whether
                            ' it is active or what type it is.
                            Return lCaseParty.CasePartyAddresses.Items(0).PartyAddress
                        End If

                    End If
                End If
            End If

            If GlobalClass.Courts.Count > 0 Then
                If lCaseParty IsNot Nothing Then
                    'Try To Find The Party's Most Current Address In The Case's Court
                    Dim courtID As Integer = 0
                    ' Without a parent case or court type, courtID stays 0, and only addresses
                    ' with CourtID 0 can match below.
                    If lCaseParty.ParentCase Is Nothing = False AndAlso lCaseParty.ParentCase.CourtType Is Nothing = False Then
                        courtID = lCaseParty.ParentCase.CourtType.CourtID
                    End If
                    'If the case is in the active court return the first mailing or current address
                    For Each PA As cPartyAddress In PartyAddresses
                        If PA.Active AndAlso (String.Compare(PA.AddressType.ToLower, "mailing", False) = 0 OrElse String.Compare(PA.AddressType.ToLower, "current", False) = 0) AndAlso PA.CourtID = courtID Then
                            Return PA
                        End If
                    Next
                    'if no mailing or current are found, return the first active address of the acitve court
                    For Each PA As cPartyAddress In PartyAddresses
                        If PA.Active AndAlso PA.CourtID = courtID Then
                            Return PA
                        End If
                    Next
                Else
                    'Try to find the party's most current Address in the GlobalClass.LoggedInPArty.DefaultCourtID
                    For Each PA As cPartyAddress In PartyAddresses
                        If PA.Active AndAlso (String.Compare(PA.AddressType.ToLower, "mailing", False) = 0 OrElse String.Compare(PA.AddressType.ToLower, "current", False) = 0) AndAlso PA.CourtID = GlobalClass.LoggedInParty.DefaultCourtID Then
                            Return PA
                        End If
                    Next
                    'if no mailing or current are found, return the first active address of the acitve court
                    For Each PA As cPartyAddress In PartyAddresses
                        If PA.Active AndAlso PA.CourtID = GlobalClass.LoggedInParty.DefaultCourtID Then
                            Return PA
                        End If
                    Next

                End If
            End If
            ' Sorts the collection in place, active first and then newest first, so each loop
            ' below returns the most recently modified match of its kind.
            PartyAddresses.Sort("Active DESC,ModifyDate DESC")
            For Each PA As cPartyAddress In PartyAddresses
                'Return the most recent mailing or current address
                If PA.Active AndAlso (String.Compare(PA.AddressType.ToLower, "mailing", False) = 0 OrElse String.Compare(PA.AddressType.ToLower, "current", False) = 0) Then
                    Return PA
                End If
            Next
            For Each PA As cPartyAddress In PartyAddresses
                'Return the most recent active address
                If PA.Active Then
                    Return PA
                End If
            Next
            For Each PA As cPartyAddress In PartyAddresses
                'Return the most recent current address
                If String.Compare(PA.AddressType.ToLower, "current", False) = 0 Then
                    Return PA
                End If
            Next
            For Each PA As cPartyAddress In PartyAddresses
                'Return the most recent mailing address
                If String.Compare(PA.AddressType.ToLower, "mailing", False) = 0 Then
                    Return PA
                End If
            Next
            If PartyAddresses.Count > 0 Then
                ' As a last resort, re-sorts by modify date alone and returns the newest address,
                ' active or not.
                PartyAddresses.Sort("ModifyDate DESC")
                Return PartyAddresses.Items(0)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Mailing label text: the upper-cased ProperName, then Address1, Address2 and CityStateZip,
    ''' each on its own line and skipped when empty. "No address on file" replaces the address lines
    ''' when there is no address.
    ''' </summary>
    Public ReadOnly Property CurrentMailingAddressLabel() As String
        Get
            Dim sb As New System.Text.StringBuilder
            Dim PA As cPartyAddress = CurrentAddress
            sb.Append(ProperName)
            sb.Append(Environment.NewLine)
            If PA Is Nothing = False Then

                If PA.Address1.Length > 0 Then
                    sb.Append(PA.Address1)
                    sb.Append(Environment.NewLine)
                End If
                If PA.Address2.Length > 0 Then
                    sb.Append(PA.Address2)
                    sb.Append(Environment.NewLine)
                End If
                If PA.CityStateZip.Length > 0 Then
                    sb.Append(PA.CityStateZip)
                    sb.Append(Environment.NewLine)
                End If
            Else
                sb.Append("No address on file")
            End If
            Return sb.ToString()
        End Get
    End Property
    ''' <summary>
    ''' Same as CurrentMailingAddressLabel without the name line.
    ''' </summary>
    Public ReadOnly Property CurrentMailingAddressLabelNoName() As String
        Get
            Dim sb As New System.Text.StringBuilder
            Dim PA As cPartyAddress = CurrentAddress
            If PA Is Nothing = False Then

                If PA.Address1.Length > 0 Then
                    sb.Append(PA.Address1)
                    sb.Append(Environment.NewLine)
                End If
                If PA.Address2.Length > 0 Then
                    sb.Append(PA.Address2)
                    sb.Append(Environment.NewLine)
                End If
                If PA.CityStateZip.Length > 0 Then
                    sb.Append(PA.CityStateZip)
                    sb.Append(Environment.NewLine)
                End If
            Else
                sb.Append("No address on file")
            End If
            Return sb.ToString()
        End Get
    End Property

    Private _caseParties As cCaseParties

    ''' <summary>
    ''' Hides the base member with its own field. It holds only what a caller assigns, and
    ''' CurrentAddress and PartyAddressesPerCourt read it.
    ''' </summary>
    Public Shadows Property CaseParties() As cCaseParties
        Get
            Return _caseParties
        End Get
        Set(ByVal value As cCaseParties)
            _caseParties = value
        End Set
    End Property

#End Region
#Region " Properties "
    ''' <summary>
    ''' The Party SSN value '999-99-9999'
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property SSN() As String
        Get
            Return MyBase.SSN
        End Get
        Set(ByVal value As String)
            ' Every value passes through FormatSSN before the base stores it.
            Dim newValue As String = CourtFunctions.Numbers.FormatSSN(value)
            MyBase.SSN = newValue
        End Set
    End Property
#End Region

#Region "Address Properties, methods"

    ''' <summary>
    ''' Returns CurrentAddress; pPreferredAddressType does not change the result.
    ''' </summary>
    Public Function MostRecentAddress(ByVal pPreferredAddressType As String) As cPartyAddress
        Return Me.CurrentAddress
    End Function
    ''' <summary>
    ''' True when any address has the given type, compared without regard to case.
    ''' </summary>
    Private Function ContainsType(ByVal pAddressType As String) As Boolean
        For Each pa As cPartyAddress In PartyAddresses
            If String.Compare(pa.AddressType, pAddressType, True) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region
#Region "ModifiedByDisplayName"
    Dim _modifiedByDisplayName As String = Nothing
    ''' <summary>
    ''' Loads a temporary party for _ModifyByUserID once and caches its display name; later changes
    ''' to the modifier are not picked up.
    ''' </summary>
    Public ReadOnly Property ModifiedByDisplayName() As String
        Get
            If _modifiedByDisplayName Is Nothing Then
                Dim lPartyModifiedBy As New cParty(GlobalClass.Database, GlobalClass)
                lPartyModifiedBy.Load(_ModifyByUserID)
                _modifiedByDisplayName = lPartyModifiedBy.DisplayName
                lPartyModifiedBy.Dispose()
                lPartyModifiedBy = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property
#End Region
    'SetSignature, GetSignature, clear signature
#Region "Image functions to save to Database"
    ''' <summary>
    ''' Provides access to _DefaultParentParty
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private _defaultParentParty As cParty = Nothing
    Public ReadOnly Property DefaultParentParty() As cParty
        Get
            ' The cached parent is reloaded when it is missing or its PartyID no longer matches
            ' _DefaultParentPartyID.
            If _defaultParentParty Is Nothing OrElse _defaultParentParty.PartyID <> _DefaultParentPartyID Then
                LoadParentParty()
            End If
            Return _defaultParentParty
        End Get
    End Property

    ''' <summary>
    ''' Returns the sig as a DR image
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSignature() As System.Drawing.Image
        Dim img2Return As System.Drawing.Image = Nothing
        ' Returns Nothing when no signature is stored. The stream is not disposed here because an
        ' image made by Image.FromStream needs its stream open for as long as the image is used.
        Dim rval() As Byte = GetSignatureAsByteArray()
        'Return the image as a bitmap
        If rval IsNot Nothing Then
            Dim ms As New System.IO.MemoryStream(rval)
            img2Return = System.Drawing.Image.FromStream(ms)
        End If

        Return img2Return
    End Function

    ''' <summary>
    ''' Returns the signature as a byte array
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSignatureAsByteArray() As Byte()
        Dim bytes2Return() As Byte = Nothing
        ' A DBNull result leaves the array as Nothing.
        Dim oRval As Object = _DB.ExecuteScalarProcedure("win_GetPartySignature_2_4", "@PartyID", ID)
        'See if I got anything back
        If Not IsDBNull(oRval) Then
            'Get the buffer 
            bytes2Return = oRval
        End If
        Return bytes2Return
    End Function
    ''' <summary>
    ''' Returns the signature as a Jpeg encoded base64 string
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSignatureAsJpegBase64String() As String
        ' Re-encodes the stored image as JPEG and returns it as base64; "" when no signature is
        ' stored.
        Dim rval As String = ""
        Dim bytes2Return() As Byte = Nothing
        Dim oRval As Object = _DB.ExecuteScalarProcedure("win_GetPartySignature_2_4", "@PartyID", ID)
        'See if I got anything back
        If Not IsDBNull(oRval) Then
            'Get the buffer in bytes()
            bytes2Return = oRval
            Using io As New System.IO.MemoryStream(bytes2Return)
                Using bmp As System.Drawing.Image = System.Drawing.Image.FromStream(io)

                    Using jio As New System.IO.MemoryStream
                        bmp.Save(jio, System.Drawing.Imaging.ImageFormat.Jpeg)
                        Array.Resize(bytes2Return, 0)
                        bytes2Return = jio.ToArray()
                    End Using
                End Using
            End Using
            rval = Convert.ToBase64String(bytes2Return)
            Array.Resize(bytes2Return, 0)
            bytes2Return = Nothing
        End If
        Return rval
    End Function
    ''' <summary>
    ''' Returns the signature as a Jpeg encoded byte array
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSignatureAsJpegByteArray() As Byte()
        Dim bytes2Return() As Byte = Nothing
        ' Same JPEG re-encoding as the base64 version, returning the bytes, or Nothing when no
        ' signature is stored.
        Dim oRval As Object = _DB.ExecuteScalarProcedure("win_GetPartySignature_2_4", "@PartyID", ID)
        'See if I got anything back
        If Not IsDBNull(oRval) Then
            'Get the buffer in bytes()
            bytes2Return = oRval
            Using io As New System.IO.MemoryStream(bytes2Return)
                Using bmp As System.Drawing.Image = System.Drawing.Image.FromStream(io)

                    Using jio As New System.IO.MemoryStream
                        bmp.Save(jio, System.Drawing.Imaging.ImageFormat.Jpeg)
                        Array.Resize(bytes2Return, 0)
                        bytes2Return = jio.ToArray()
                    End Using
                End Using
            End Using
        End If
        Return bytes2Return
    End Function


    ''' <summary>
    ''' Shared lookup that opens its own connection, runs synchronously, and returns Nothing when no
    ''' signature is stored. The bytes go through a temporary file, and the loaded image is copied
    ''' into a new Bitmap before the file is deleted.
    ''' </summary>
    Public Shared Function GetSignatureAsBitmapAsync(ByVal partyid As Integer, ByVal connectionString As String) As System.Drawing.Image

        Dim rval As System.Drawing.Image = Nothing
        Dim img2Return() As Byte = Nothing


        Dim oRval As Object = Nothing

        Using conn As New SqlClient.SqlConnection(connectionString)
            conn.Open()


            Using cmd As New SqlClient.SqlCommand("win_GetPartySignature_2_4", conn)

                cmd.CommandType = CommandType.StoredProcedure

                Dim partyIDParam As SqlClient.SqlParameter = cmd.CreateParameter()
                partyIDParam.SqlDbType = SqlDbType.Int
                partyIDParam.Value = partyid
                partyIDParam.ParameterName = "@PartyID"
                cmd.Parameters.Add(partyIDParam)

                oRval = cmd.ExecuteScalar()

            End Using

        End Using

        'If we got any data -> push it through a temp file -> then into The System.Drawing.Image
        If Not IsDBNull(oRval) Then
            img2Return = oRval
        End If

        If img2Return IsNot Nothing Then

            'set a temporary file path
            Dim filepath As String = System.IO.Path.GetTempFileName()

            '...and create the file there
            System.IO.File.WriteAllBytes(filepath, img2Return)

            ' The image is copied so the file is released before the delete below. A failed
            ' delete below is ignored.
            Using tmpImg As System.Drawing.Image = System.Drawing.Image.FromFile(filepath)
                rval = New System.Drawing.Bitmap(tmpImg)
            End Using

            Try
                'delete the temp file...
                System.IO.File.Delete(filepath)
            Catch

            End Try


        End If


        Return rval

    End Function

    ''' <summary>
    ''' Handles importing a signature into an image
    ''' </summary>
    ''' <param name="signature"></param>
    ''' <remarks></remarks>
    Public Sub ImportSignature(ByVal signature As System.Drawing.Image)
        'Convert our image to a byte array
        Using ms As New System.IO.MemoryStream()
            ' The image is written as BMP into a stream and stored through the stream overload.
            signature.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
            ImportSignature(ms)
        End Using
    End Sub
    ''' <summary>
    ''' Holds signature bytes for a party that has no ID yet; Save writes them once the party has
    ''' been inserted.
    ''' </summary>
    Public Property TempSigArray() As Byte() = Nothing

    ''' <summary>
    ''' handles importing a signature from a file path.
    ''' </summary>
    ''' <param name="psFileName"></param>
    ''' <remarks></remarks>
    Public Sub ImportSignature(ByVal psFileName As String)
        Try
            'Get the file into a byte array
            Dim rval As Byte() = System.IO.File.ReadAllBytes(psFileName)
            ' A saved party gets the signature written at once; an unsaved one keeps it in
            ' TempSigArray until Save.
            If Me.PartyID > 0 Then
                SaveBlobToDataBase(rval)
                Array.Resize(rval, 0)
                rval = Nothing
            Else
                TempSigArray = rval
            End If
        Catch ex As Exception
            Throw New ApplicationException("Failure importing Signature from " & psFileName & ": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Main Importsignature function handles converting systemdata.image to bytearray for saving to the database
    ''' </summary>
    ''' <param name="pStream"></param>
    ''' <remarks></remarks>
    Public Sub ImportSignature(ByVal pStream As System.IO.MemoryStream)
        Try
            ' A Nothing stream does nothing. Seek moves to the start, but ToArray returns the
            ' whole buffer in any case.
            If pStream IsNot Nothing Then
                'Move to the begining of the memory stream
                pStream.Seek(0, System.IO.SeekOrigin.Begin)
                'Convert the memeory stream to an array of bytes
                Dim rval As Byte() = pStream.ToArray()
                If Me.PartyID > 0 Then
                    SaveBlobToDataBase(rval)
                    Array.Resize(rval, 0)
                    rval = Nothing
                Else
                    TempSigArray = rval
                End If
            End If
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' totally clears out the signature file from the and saves it directly to the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearSignature()
        Try
            ' Clears the stored signature in the database at once, apart from Save.
            Using cmd As System.Data.Common.DbCommand = _DB.GetCommand("UPDATE tblParty SET SignatureFile = NULL WHERE PartyID = " & PartyID)
                _DB.ExecuteNonQuery(cmd)
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Could not save image to database: " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the actual saving of the Byte() to the database
    ''' </summary>
    ''' <param name="pBytes"></param>
    ''' <remarks></remarks>
    Private Sub SaveBlobToDataBase(ByVal pBytes As Byte())

        Try
            'Create our parameters
            Using cmd As System.Data.Common.DbCommand = _DB.GetCommand("UPDATE tblParty SET SignatureFile = @image WHERE PartyID = " & PartyID)
                ' The bytes travel as a binary parameter sized to the array; the party ID is put
                ' into the statement text.
                Dim oParam As System.Data.Common.DbParameter = _DB.Param("@image", pBytes, DbType.Binary)
                oParam.Size = pBytes.Length
                oParam.Value = pBytes
                cmd.Parameters.Add(oParam)
                _DB.ExecuteNonQuery(cmd)
            End Using
        Catch ex As Exception
            Throw New ApplicationException("Could not save image to database: " & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region "Property Overriders to standardize formating of data"
    Public Overrides Property Height() As String
        Get
            Return MyBase.Height
        End Get
        Set(ByVal value As String)
            ' Height text is normalized by FormatHeightString before the base stores it.
            value = CourtFunctions.Numbers.FormatHeightString(value)
            MyBase.Height = value
        End Set
    End Property

    Public Overrides Property DriversLicenseState() As String
        Get
            Return MyBase.DriversLicenseState
        End Get
        Set(ByVal value As String)
            ' Keeps only the first two characters; for example, "FLA" becomes "FL".
            If value.Length > 2 Then
                value = value.Substring(0, 2)
            End If
            MyBase.DriversLicenseState = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Drops the rights cache, disposes the base, detaches the tree node from this party, and
    ''' disposes the availability, per-court address and court caches.
    ''' </summary>
    Public Overrides Sub Dispose()
        _Rights = Nothing
        MyBase.Dispose()

        If _treenode IsNot Nothing Then
            _treenode.Tag = Nothing
            _treenode = Nothing
        End If

        If _pa IsNot Nothing Then
            _pa.Dispose()
            _pa = Nothing
        End If
        If _FKT_PartyAddressesPerCourt IsNot Nothing Then
            _FKT_PartyAddressesPerCourt.Dispose()
            _FKT_PartyAddressesPerCourt = Nothing
        End If
        If _Courts IsNot Nothing Then
            _Courts.Dispose()
            _Courts = Nothing
        End If
    End Sub

    ''' <summary>
    ''' DisplayName followed by " (TYPE)" when a primary party type is set, trimmed; for example, "X
    ''' (DEF)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim rval As String = DisplayName

        If PrimaryPartyType <> "" Then
            rval = rval & " (" & PrimaryPartyType & ")"
        End If

        Return rval.Trim
    End Function

#Region "Child Tables"

    ''' <summary>
    ''' The party names for this party
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property PartyNames() As cPartyNames
        Get
            ' Built on first access and filled from the database only when the party already has
            ' an ID, so a new party starts with an empty collection.
            If _FKT_PartyNames Is Nothing Then
                _FKT_PartyNames = New cPartyNames(_DB_, _GlobalClass)
                If ID > 0 Then
                    _FKT_PartyNames.LoadByPartyID(ID)
                End If
                _FKT_PartyNames.ParentItem = Me
                _FKT_PartyNames.ParentParty = Me
                InitChildClass(_FKT_PartyNames)
            End If
            Dim rval As cPartyNames = MyBase.PartyNames
            If rval Is Nothing Then Return Nothing
            If rval.Count > 0 Then
                ' The handler is removed before it is added, so repeated reads do not attach it
                ' twice to the current first name.
                RemoveHandler rval.Items(0).PropertyChanged, AddressOf HandleDisplayNameChanged
                AddHandler rval.Items(0).PropertyChanged, AddressOf HandleDisplayNameChanged
            End If

            Return rval
        End Get
    End Property

#End Region
#Region "Overrides for signature management..."
    Public Overrides Function Save() As Integer
        ' The base save runs first. A signature held in TempSigArray is written only after the
        ' party has an ID.
        Dim rval As Integer = MyBase.Save()
        'Only do this if I was successfully saved to the database.
        If Me.PartyID > 0 Then
            If Me.TempSigArray IsNot Nothing Then
                'Value was never retrieved.  Put it back into the database.
                SaveBlobToDataBase(Me.TempSigArray)
                Array.Resize(Me.TempSigArray, 0)
                Me.TempSigArray = Nothing
            End If
        End If
        Return rval
    End Function
#End Region

#Region "Private Methods"

    ''' <summary>
    ''' DOB or gender changes recalculate the license number only when none is set and the
    ''' auto-calculate setting is on.
    ''' </summary>
    Private Sub DOB_OR_Gender_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DOBChanged, MyBase.GenderChanged
        If String.IsNullOrEmpty(DriversLicenseNumber) Then
            If GlobalClass.Settings.AutoCalculateDL Then
                GetDLNumberFromName()
            End If
        End If
    End Sub


    ''' <summary>
    ''' A state change recalculates even when a number already exists; only DLOverride inside
    ''' GetDLNumberFromName prevents it.
    ''' </summary>
    Private Sub DLState_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DriversLicenseStateChanged
        If GlobalClass.Settings.AutoCalculateDL Then
            GetDLNumberFromName()
        End If
    End Sub

    Private Sub PartyAddressesORNames_ItemAdded(sender As Object, e As FENRIZA.SharedRemoting.BaseItemChangedEventArgs) Handles MyBase.ChildChanged
        ' Reacts to child changes raised by a case party or by the party names collection, under
        ' the same blank-number and setting conditions.
        If TypeOf (sender) Is cCaseParty Or TypeOf (sender) Is cPartyNames Then
            If String.IsNullOrEmpty(DriversLicenseNumber) Then
                If GlobalClass.Settings.AutoCalculateDL Then
                    GetDLNumberFromName()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calculates a driver's license number from the first name in PartyNames (not re-sorted here),
    ''' gender, DOB and license state. It needs DOCNumber not Nothing, at least one name, a state of
    ''' two or more characters, a gender, first and last names, and a DOB. Otherwise it returns
    ''' without changes, and errors are only logged as warnings.
    ''' </summary>
    Private Sub GetDLNumberFromName()
        If DLOverride Then
            Exit Sub
        End If
        Try
            Dim DOC_1 As CourtFunctions.Names.eGender
            Dim DOC_2 As CourtFunctions.Names.eState
            Dim DOCNumString As String
            Dim lastName As String 'The Party's (first) last name
            Dim middleName As String 'The Party's (first) middle name
            Dim firstName As String 'The Party's (first) first name
            Dim driversLicenseState As String 'The Party's driver license state
            Dim genderString As String 'The Party's gender
            'GET EACH MAIN ARGUMENT 
            If Me.DOCNumber IsNot Nothing AndAlso Me.PartyNames.Count > 0 AndAlso Me.DriversLicenseState.TrimEnd.Length >= 2 Then
                Dim partyName As cPartyName = Me.PartyNames.Items(0)
                lastName = partyName.LastOrBusinessName 'The (first) bound party's last/business name
                middleName = partyName.MiddleName 'The (first) bound party's middle name
                firstName = partyName.FirstName 'The (first) bound party's first name
                If Me.Gender.Length <> 0 AndAlso lastName.Length <> 0 AndAlso firstName.Length <> 0 AndAlso Me.DOB > Date.MinValue Then
                    If Me.Gender.Length > 1 Then
                        genderString = Me.Gender.Substring(0, 1)
                    Else
                        genderString = Me.Gender
                    End If
                    If Me.DriversLicenseState.Trim.Length >= 2 Then
                        driversLicenseState = Me.DriversLicenseState.Trim.Substring(0, 2)
                    Else
                        'INVALID STATE
                        Exit Sub
                    End If
                Else
                    'REQUIRED INFO NOT FILLED IN YET, SO DON'T ATTEMPT TO CALCULATE
                    Exit Sub
                End If
            Else
                'REQUIRED INFO NOT FILLED IN YET, SO DON'T ATTEMPT TO CALCULATE
                Exit Sub
            End If

            ' Only the first letter of Gender is parsed, without regard to case; an unknown letter
            ' throws and ends in the log message below.
            DOC_1 = [Enum].Parse(GetType(CourtFunctions.Names.eGender), genderString, True)
            ' -1 marks an unknown state, so no number is calculated when the two-letter code is
            ' not a defined state value.
            DOC_2 = -1
            If [Enum].IsDefined(GetType(CourtFunctions.Names.eState), driversLicenseState.ToUpper) Then
                DOC_2 = [Enum].Parse(GetType(CourtFunctions.Names.eState), driversLicenseState, True)
            End If
            If DOC_2 <> -1 Then

                DOCNumString = CourtFunctions.Names.DriverLicenseFromName(DOC_1, lastName, firstName, middleName, Me.DOB, DOC_2)
                If DOCNumString.Length > 0 Then
                    ' The result starts with the two-letter state, and the rest is the number;
                    ' both replace the current values.
                    Me.DriversLicenseState = DOCNumString.Substring(0, 2)
                    Me.DriversLicenseNumber = DOCNumString.Substring(2)
                    If GlobalClass.Settings.FormatDLWithDashes Then
                        FormatDriversLicenseNumber()
                    End If
                End If
            End If
        Catch ex As Exception
            GlobalClass.LogMessage("Could not calculate DL# for Party ID " & PartyID & " (" & Me.ToString & ")" & " Gender: " & Me.Gender & " DLState: " & Me.DriversLicenseState & " DOB: " & Me.DOB & "  - " & ex.Message, ex, TraceEventType.Warning, False)
        End Try
    End Sub

    ''' <summary>
    ''' Strips spaces and dashes. A number that starts with a letter and has at least 12 characters
    ''' is regrouped as letter plus 3, 3, 2 and 3 digits and a final digit that defaults to "0". For
    ''' example, "A123456789012" gives "A123-456-78-901-2", and "A12345678901" gives
    ''' "A123-456-78-901-0".
    ''' </summary>
    Public Sub FormatDriversLicenseNumber()
        'Called on party save event if application settings option is set for it.
        Dim s As String = Me.DriversLicenseNumber.Trim.Replace(" ", "").Replace("-", "")
        ' An empty number makes Substring throw here, so callers check for text first.
        Dim LetterCluster As String = s.Substring(0, 1)
        If Not IsNumeric(LetterCluster) AndAlso s.Length >= 12 Then
            'FORMAT FOR FLORIDA - SSSSSS###### or ############
            Dim sString As String
            Dim Letter As String
            Dim NumString As String
            Dim FirstDigitCluster As String
            Dim SecondDigitCluster As String
            Dim LastDigitCluster As String
            Dim UniqueNum As String = "0"
            Letter = LetterCluster
            FirstDigitCluster = s.Substring(1, 3)
            SecondDigitCluster = s.Substring(4, 3)
            LastDigitCluster = s.Substring(7, 2)
            NumString = s.Substring(9, 3)
            If s.Length > 12 Then UniqueNum = s.Substring(12, 1)
            sString = String.Format("{4}{0}-{1}-{2}-{3}-{5}", FirstDigitCluster, SecondDigitCluster, LastDigitCluster, NumString, Letter, UniqueNum)
            Me.DriversLicenseNumber = sString
        End If
    End Sub

    Private Sub LoadParentParty()
        ' Hands the old parent back to the global cache before opening the one for the current ID;
        ' an ID of 0 or less leaves it Nothing.
        ClearParentParty()
        If _defaultParentParty Is Nothing AndAlso _DefaultParentPartyID > 0 Then
            _defaultParentParty = GlobalClass.OpenGlobalParty(_DefaultParentPartyID)
        End If
    End Sub
    Private Sub ClearParentParty()
        If _defaultParentParty Is Nothing = False Then
            GlobalClass.CloseGlobalParty(_defaultParentParty)
            _defaultParentParty = Nothing
        End If
    End Sub
#End Region
#Region "Role Rights"

    Public ReadOnly Property Rights() As ElvaRo.FENRIZARights
        Get
            If _Rights Is Nothing Then
                ' Loaded once from UserRoleID; a later role change is not picked up until Dispose
                ' clears the cache.
                _Rights = LoadRoleRights(UserRoleID)
            End If
            Return _Rights
        End Get
    End Property

    Public Function LoadRoleRights(ByVal piRoleID As Integer) As ElvaRo.FENRIZARights
        Dim rval As ElvaRo.FENRIZARights
        Try
            Dim TableNames() As String = New String(0) {}
            TableNames(0) = "tblRight"
            ' Fills a new rights object from the procedure's dataset; any failure is rethrown with
            ' the role ID in the message.
            Using ds As DataSet = _DB.GetDataSetFromProcedure("win_LoadUserRoleRights_2_4", "@RoleID", piRoleID)
                rval = New ElvaRo.FENRIZARights()
                rval.LoadFromDataset(ds)
            End Using
        Catch ex As Exception
            Throw New Exception("Error during load of RoleID " & piRoleID, ex)
        Finally

        End Try
        Return rval
    End Function
    ''' <summary>
    ''' Collects the court types the user may update. For each right in category
    ''' "CaseManagement.CourtTypes" with CanUpdate, it takes the text after the last underscore of
    ''' RightName, quoted unless pbIncludeSingleQuotes is False. For example, "X_CIV" gives "'CIV'".
    ''' With no such right, Split returns one empty string.
    ''' </summary>
    Public Function UserCourtTypes(Optional ByVal pbIncludeSingleQuotes As Boolean = True) As String()
        Dim sq As String = "'"
        If pbIncludeSingleQuotes = False Then
            sq = String.Empty
        End If
        Dim sFilter As String = String.Empty
        Dim oRight As ElvaRo.FENRIZARight = Nothing
        For iCount As Integer = 0 To Rights.Count - 1
            oRight = Rights.Item(iCount)
            If oRight IsNot Nothing Then
                If String.Compare(oRight.RightCategory, "CaseManagement.CourtTypes", True) = 0 Then
                    If oRight.CanUpdate Then
                        sFilter &= String.Format("{0}{1}{2}{3}", IIf(sFilter.Length = 0, "", "~").ToString, sq, oRight.RightName.Substring(oRight.RightName.LastIndexOf("_") + 1), sq)
                    End If
                End If
            End If
        Next
        Return Split(sFilter, "~")
    End Function

    ''' <summary>
    ''' Returns the Default CourtID to use based on role rights.  Only returns a value greater than zero
    ''' if the user only has access to one court based on role rights.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DefaultCourtID As Integer
        Get
            ' Returns the court only when the user's court types lead to exactly one court. For
            ' example, CIV and SMC both in court 3 give 3, while courts 3 and 5 give 0. The lone
            ' empty string from UserCourtTypes also ends up as 0.
            Dim courtTypes As String() = UserCourtTypes()
            If courtTypes.Length = 0 Then
                Return 0
            ElseIf courtTypes.Length = 1 AndAlso courtTypes(0) <> "" Then
                Dim singleCourtType As cCourtType = GlobalClass.CourtTypes.GetByCourtType(courtTypes(0).Replace("'", ""))
                If singleCourtType Is Nothing Then Return 0
                Return singleCourtType.CourtID
            Else
                Dim courtIDs As New List(Of Integer)
                Dim currentCourtID As Integer = 0
                For Each courtType As String In courtTypes
                    courtType = courtType.Replace("'", "")
                    If Not GlobalClass.CourtTypes.GetByCourtType(courtType) Is Nothing Then
                        currentCourtID = GlobalClass.CourtTypes.GetByCourtType(courtType).CourtID
                    Else
                        currentCourtID = 0
                    End If
                    If currentCourtID > 0 AndAlso Not courtIDs.Contains(currentCourtID) Then
                        courtIDs.Add(currentCourtID)
                    End If
                Next
                If courtIDs.Count = 1 Then
                    Return courtIDs(0)
                Else
                    Return 0
                End If
            End If
        End Get
    End Property
    Private _Courts As cCourts
    Public ReadOnly Property Courts() As cCourts
        Get
            If _Courts Is Nothing Then
                _Courts = New cCourts(_DB, _GlobalClass)
                ' Loaded once by running the procedure with this PartyID, and disposed in Dispose.
                _Courts.Load("EXEC dbo.win_LoadPartyCourts_2_10 " & PartyID.ToString)
            End If
            Return _Courts
        End Get
    End Property

#End Region

#Region "Static Methods"
    Public Shared Function AgencyHasOfficers(ByVal agencyID As Integer) As Boolean
        ' True when the procedure's officer count for the agency is above zero.
        Return CInt(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_GetAgencyOfficersCount_2_5", "@AgencyID", agencyID)) > 0
    End Function
    Public Shared Function AgencyContainsOfficer(ByVal agencyID As Integer, ByVal officerID As Integer) As Boolean
        Dim args As New List(Of KeyValuePair(Of String, Object))
        args.Add(New KeyValuePair(Of String, Object)("@AgencyID", agencyID))
        args.Add(New KeyValuePair(Of String, Object)("@OfficerID", officerID))
        Return CInt(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_AgencyContainsOfficer_2_5", args)) > 0
    End Function

    ''' <summary>
    ''' Returns a string of PartyNames
    ''' </summary>
    ''' <param name="pPartyID">The party ID to look up PartyNames for</param>
    ''' <param name="pDatabase">This instance's DataBaseConnection</param>
    ''' <param name="pGlobals">Handle to GlobalClass</param>
    ''' <returns>PartyNames for this party, Seperated by a semi-colan without the DisplayName, Null if no additional PartyNames exist</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAliasNames(ByVal pPartyID As Integer, ByVal pDatabase As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobals As cGlobal) As String
        Dim sAliasString As New System.Text.StringBuilder
        If pPartyID > 0 Then
            Using lParty As New cParty(pDatabase, pGlobals)
                lParty.Load(pPartyID)
                ' A nonzero Integer counts as True, so any loaded party with a nonzero ID goes on.
                If lParty.PartyID Then
                    Dim DisplayName As cPartyName = Nothing
                    'find primary name
                    For Each PartyName As cPartyName In lParty.PartyNames
                        ' The primary name is the first of type Primary; without one, the most
                        ' recently modified name is used.
                        If PartyName.PartyNameType = ePartyNameType.Primary Then  'Primary
                            DisplayName = PartyName
                            Exit For
                        End If
                    Next
                    Dim lModifyDate As DateTime = DateTime.MinValue
                    If DisplayName Is Nothing Then
                        For Each PartyName As cPartyName In lParty.PartyNames
                            If PartyName.ModifyDate > lModifyDate Then
                                DisplayName = PartyName
                                lModifyDate = PartyName.ModifyDate
                            End If
                        Next
                    End If
                    If DisplayName Is Nothing = False Then
                        For Each PartyName As cPartyName In lParty.PartyNames
                            'type 1 = DBA/AKA
                            If PartyName.PartyNameType = ePartyNameType.Alias AndAlso PartyName.PartyNameID <> DisplayName.ID Then
                                If String.Compare(PartyName.LastOrBusinessName, DisplayName.LastOrBusinessName, True) <> 0 Then
                                    'AKA must be a different name
                                    sAliasString.AppendFormat("{0}{1}", IIf(sAliasString.Length > 0, ";", ""), PartyName.DisplayName)
                                Else
                                    'If the akas are the same only append the first and middle name
                                    sAliasString.AppendFormat("{0}{1}", IIf(sAliasString.Length > 0, ";", ""), PartyName.FirstName & " " & PartyName.MiddleName)
                                End If
                            End If
                        Next
                    End If
                End If
            End Using
        End If

        Return sAliasString.ToString()
    End Function

    Public Shared Function IsTcatsField(ByVal pFieldName As String) As Boolean
        Dim rval As Boolean = False
        ' The list is padded with spaces so only whole names match, with case counting. For
        ' example, "City" is found but "Cit" and "city" are not.
        Dim fieldsList As String = " Address1 Address2 City State Zip PhoneNumber DOB Gender DriversLicenseNumber DriversLicenseState SuffixName LastOrBusinessName MiddleName FirstName "
        If fieldsList.Contains(String.Format(" {0} ", pFieldName)) Then
            rval = True
        End If
        Return rval
    End Function

    Public Shared Function DateLastElectedDrivingSchool(ByVal pPartyID As Integer, Optional ByVal piCaseID As Integer = 0) As Date
        Dim args As New List(Of KeyValuePair(Of String, Object))
        args.Add(New KeyValuePair(Of String, Object)("@PartyID", pPartyID))
        args.Add(New KeyValuePair(Of String, Object)("@CaseID", piCaseID))
        ' A case ID of 0 is passed when none is given; the result goes through CDateFromObj.
        Return ElvaRo.Conversion.CDateFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_DateLastElectedDrivingSchool_2_4", args))
    End Function
    Public Shared Function DrivingSchoolEventCount(ByVal PartyID As Integer) As Integer
        Return ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_DrivingSchoolEventCount_2_2", "@PartyID", PartyID))
    End Function
#End Region
#Region "Escrow methods"

    Private _EscrowAccount As cEscrowAccount

    Public ReadOnly Property EscrowAccount() As cEscrowAccount
        Get
            ' The account object is created once. When an EscrowAccountID is set, it is reloaded
            ' from the database on every read.
            If _EscrowAccount Is Nothing Then
                _EscrowAccount = New cEscrowAccount(_DB, GlobalClass)
            End If
            If Me.EscrowAccountID > 0 Then
                _EscrowAccount.Load(Me.EscrowAccountID)
            End If
            Return _EscrowAccount
        End Get
    End Property

#End Region

    Public Function GetDLPhotos() As List(Of cPartyImage)
        Dim rval As New List(Of cPartyImage)
        ' An image is added once for each of its documents typed as a driver's license, so an
        ' image with two such pages appears twice.
        For Each img As cPartyImage In PartyImages
            For i As Integer = img.Item(0).Count - 1 To 0 Step -1
                Dim doc As cDocument = img.Item(0).Items(i)
                If doc.ImageType.Trim.ToLower = "Driver's License".Trim.ToLower Then
                    rval.Add(img)
                End If
            Next
        Next
        Return rval
    End Function
    Public Function GetImage(caseId As Integer, sequence As Integer, chargeId As Integer) As System.Drawing.Bitmap
        Dim foundImage As System.Drawing.Bitmap = Nothing

        For Each img As cPartyImage In PartyImages
            ' Returns the given page of the first image whose CaseID and CaseChargeID both match;
            ' Nothing when none matches.
            If Equals(caseId, img.CaseID) AndAlso
                Equals(chargeId, img.CaseChargeID) Then
                foundImage = img.Picture(sequence)
                Exit For
            End If
        Next

        Return foundImage
    End Function
    Public Function GetImage(caseId As Integer, sequence As Integer) As System.Drawing.Bitmap
        Dim foundImage As System.Drawing.Bitmap = Nothing

        For Each img As cPartyImage In PartyImages

            ' Same as above, matching on CaseID alone.
            If Equals(caseId, img.CaseID) Then
                foundImage = img.Picture(sequence)
                Exit For
            End If
        Next

        Return foundImage
    End Function

    Private Sub cParty_DriversLicenseNumberChanged(sender As Object, e As EventArgs) Handles MyBase.DriversLicenseNumberChanged
        'Determine if we should format the dl number for this party.
        If GlobalClass.Settings.FormatDLWithDashes AndAlso DriversLicenseNumber.Trim.Length > 0 Then
            If String.Equals(DriversLicenseState.Trim, "FL", StringComparison.CurrentCultureIgnoreCase) Then
                FormatDriversLicenseNumber()
            End If
        End If
    End Sub


#Region "Login Password Expire Methods"
    ''' <summary>
    ''' Returns True when the days since PasswordLastModified reach PasswordExpiredDays; a missing
    ''' date counts as now, which gives 0 days. When a limit is set, a user with no recorded login
    ''' is always expired. A limit of 0 or less never expires a password.
    ''' </summary>
    Public Function IsPasswordExpired() As Boolean
        'Gets the passwword expire value and determines whether the password is expired
        Dim dtLastModifiedDate As DateTime = PasswordLastModified
        If dtLastModifiedDate = DateTime.MinValue Then
            dtLastModifiedDate = GlobalClass.Database.GetCurrentDateTime
        End If
        Dim difference As TimeSpan = GlobalClass.Database.GetCurrentDateTime - dtLastModifiedDate
        Dim differenceDays As Integer = difference.Days
        ' Math.Abs counts a date far in the future as well. For example, a limit of 30 with a
        ' change 31 days ago gives expired.
        Dim bPasswordExpired As Boolean = (PasswordExpiredDays > 0 AndAlso Math.Abs(differenceDays) >= PasswordExpiredDays)
        If PasswordExpiredDays > 0 AndAlso bPasswordExpired = False AndAlso UserLastLogin <= Date.MinValue Then
            'First time Login, expire this password!
            Return True
        End If
        Return bPasswordExpired
    End Function


    ''' <summary>
    ''' Moves PasswordLastModified back to PasswordExpiredDays + 1 days before today, at
    ''' 23:59:59. For example, on day D with 30 days it gives day D-31 at 23:59:59.
    ''' Nothing changes when PasswordExpiredDays is 0 or below.
    ''' </summary>
    Public Sub ExpirePassword()
        'Expires a password by modifing the password modify date to the expire days before current date.
        'This date is set to one second before midnight
        Dim daysBeforeExpire As Integer = Me.PasswordExpiredDays
        Dim newPasswordDate As DateTime = GlobalClass.Database.GetCurrentDateTime.AddDays(-(daysBeforeExpire + 1))
        ' Moving the time to 23:59:59 keeps the day count at least equal to the limit. For
        ' example, at 10:00 on day D with 30 days, the date becomes D-31 at 23:59:59, which is 30
        ' days and about 10 hours, so Days is 30 and the password counts as expired.
        newPasswordDate = New DateTime(newPasswordDate.Year, newPasswordDate.Month, newPasswordDate.Day, 23, 59, 59)
        If PasswordExpiredDays > 0 Then
            PasswordLastModified = newPasswordDate
        End If
    End Sub

    ''' <summary>
    ''' Adds the current password to the history and rewrites the history row. It does nothing for
    ''' an unsaved party. The queue is kept at 32 or fewer entries by dropping the oldest one first,
    ''' and the newest entry is written to column 1.
    ''' </summary>
    Public Sub PushCurrentPasswordToOld()
        If PartyID <= 0 Then Exit Sub
        Dim enumerator As IEnumerator = CType(OldPasswords.GetEnumerator, IEnumerator)

        'compact the stack of old passwords to add a new one at the bottom to push the last one off as required.
        If OldPasswords.Count > 0 AndAlso OldPasswords.Count >= 32 Then
            ' When the queue holds 32 or more entries, the oldest entry, at the front of the
            ' queue, is dropped once before the current password is added.
            OldPasswords.Dequeue()
        End If
        If Not String.IsNullOrEmpty(UserPassword.Trim) Then
            Dim currentPw As New OldPassword(UserPassword, UserGUID)
            ' OldPassword equality compares password text only, so a value already in the history
            ' is not added again.
            If Not OldPasswords.Contains(currentPw) Then
                OldPasswords.Enqueue(New OldPassword(UserPassword, UserGUID))
            End If
        End If
        If OldPasswords.Count > 0 Then
            Dim OldPW As OldPassword() = OldPasswords.ToArray
            Dim count As Integer = 0
            Dim oldPwd As OldPassword = Nothing
            Dim Sql As String = "UPDATE tblPartyPasswordHistory SET OldPassword{0}=@OldPassword, OldGuid{0}=@OldGuid WHERE PartyID = @PartyID"
            ' The queue's last entry is the newest, so it goes to OldPassword1. For example, queue
            ' a, b, c writes c to slot 1, b to 2 and a to 3.
            For I As Integer = OldPW.Length - 1 To 0 Step -1
                count += 1
                oldPwd = CType(OldPW(I), OldPassword)
                Dim StoredProc As String = ""
                ' When the count procedure returns 0 or less, a history row is inserted before the
                ' UPDATE, so the UPDATE has a row to change.
                Dim prec_ID As Integer = _DB.ExecuteScalarProcedure("win_GetLoginHistoryCount_2_4", "@PartyID", PartyID)
                If prec_ID <= 0 Then
                    _DB.ExecuteNonQueryProcedure("win_InsertPartyPasswordHistory_2_4", "@PartyID", PartyID)
                End If

                StoredProc = String.Format(Sql, count.ToString)
                If Not String.IsNullOrEmpty(StoredProc) Then
                    Dim PasswordCmd As New SqlClient.SqlCommand(StoredProc)
                    PasswordCmd.Parameters.Add("@OldPassword", SqlDbType.VarChar).Value = oldPwd.Password
                    PasswordCmd.Parameters.Add("@OldGuid", SqlDbType.Int).Value = oldPwd.Guid
                    PasswordCmd.Parameters.Add("@PartyID", SqlDbType.Int).Value = PartyID
                    Dim affected As Integer = _DB.ExecuteNonQuery(PasswordCmd)
                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Checks length and character rules with one regular expression, then checks against recent
    ''' passwords. passwordSecurityRequirement returns the rule text for display.
    ''' </summary>
    Public Function IsNewPasswordValid(ByVal newPassword As String, ByRef passwordSecurityRequirement As String) As Boolean
        'Normalize Password limitations in case they are bad data
        Dim newPasswordMinimumLength As Integer = If(PasswordMinimumLength <= 0, 1, PasswordMinimumLength)
        ' Limits are clamped: a minimum of 0 becomes 1, a maximum over 50 becomes 50, a maximum
        ' below the minimum also becomes 50, and the duplicate count is kept between 0 and 32.
        Dim newPasswordMaximumLength As Integer = If(PasswordMaximumLength > 50, 50, If(PasswordMaximumLength < newPasswordMinimumLength, 50, PasswordMaximumLength))
        Dim newPasswordContainsDigit As Boolean = PasswordDigitRequired
        Dim newPasswordContainsLetter As Boolean = PasswordLetterRequired
        Dim newPasswordContainsSpecialChar As Boolean = PasswordSpecialCharacterRequired
        Dim newPasswordDuplicateControl As Integer = If(PasswordDuplicateControlCount < 0, 0, If(PasswordDuplicateControlCount > 32, 32, PasswordDuplicateControlCount))

        Const REGEX_CONTAINS_DIGITS_STR As String = "(?=.*\d)"
        Const REGEX_CONTAINS_CHARS_STR As String = "(?=.*[a-zA-Z])"
        Const REGEX_CONTAINS_SPECIAL_STR As String = "(?=.*[\W_\+\[\]])"
        Dim REGEX_BETWEEN_MIN_MAX_STR As String = "[a-zA-Z0-9\W_\+\[\]@]{" & newPasswordMinimumLength.ToString & "," & newPasswordMaximumLength.ToString & "}"
        Dim REGEX_MASTER_LOGIC_STR As String = "^"
        passwordSecurityRequirement = "Password must be from " & newPasswordMinimumLength.ToString & "-" & newPasswordMaximumLength.ToString & " characters long." & vbCrLf

        If newPasswordContainsDigit Then
            REGEX_MASTER_LOGIC_STR += REGEX_CONTAINS_DIGITS_STR
            passwordSecurityRequirement += "Password must contain at least one number." & vbCrLf
        End If
        If newPasswordContainsLetter Then
            REGEX_MASTER_LOGIC_STR += REGEX_CONTAINS_CHARS_STR
            passwordSecurityRequirement += "Password must contain at least one alpha character." & vbCrLf
        End If
        If newPasswordContainsSpecialChar Then
            REGEX_MASTER_LOGIC_STR += REGEX_CONTAINS_SPECIAL_STR
            passwordSecurityRequirement += "Password must contain at least one special character." & vbCrLf
        End If
        ' With digit and letter required, a minimum of 8 and a maximum of 20, the pattern is
        ' "^(?=.*\d)(?=.*[a-zA-Z])[a-zA-Z0-9\W_\+\[\]@]{8,20}$". Each lookahead demands one such
        ' character anywhere.
        REGEX_MASTER_LOGIC_STR += REGEX_BETWEEN_MIN_MAX_STR + "$"
        Dim passwordPassed As Boolean = System.Text.RegularExpressions.Regex.IsMatch(newPassword, REGEX_MASTER_LOGIC_STR)

        'Do not reuse the configured number of previous passwords, including current password
        If newPasswordDuplicateControl > 0 Then
            Dim foundDuplicate As Boolean = False
            Dim OldPW As OldPassword() = OldPasswords.ToArray
            Dim count As Integer = 0
            Dim oldPwd As OldPassword = Nothing
            Dim pwready As Integer = 0
            ' For a saved party, the current password takes the first slot of the allowed count.
            ' History entries are then checked newest first until the count is reached. For
            ' example, a count of 3 checks the current password and the two newest history
            ' entries.
            If PartyID > 0 Then
                If DoPasswordsMatch(UserPassword, UserGUID, newPassword) Then
                    foundDuplicate = True
                End If
                pwready += 1
            End If
            If Not foundDuplicate Then
                For I As Integer = OldPW.Length - 1 To 0 Step -1
                    Dim min As OldPassword = CType(OldPW(I), OldPassword)
                    Dim bMatch As Boolean = DoPasswordsMatch(min.Password, min.Guid, newPassword)
                    If bMatch Then
                        foundDuplicate = True
                        Exit For
                    End If
                    pwready += 1
                    If pwready >= newPasswordDuplicateControl Then
                        'Found the maximum size -- less 1 allowed by configurable item.
                        Exit For
                    End If
                Next
            End If
            passwordSecurityRequirement += "Password cannot match last " & newPasswordDuplicateControl.ToString & " used password(s)."
            passwordPassed = passwordPassed AndAlso Not foundDuplicate
        End If

        Return passwordPassed
    End Function
    Private Function DoPasswordsMatch(ByVal password1Text As String, ByVal password1Guid As Integer, ByVal password2Text As String) As Boolean
        'Check the combination of the guid and password text to the guid and password text of the password
        If password1Guid = 0 Then
            If password1Text.Trim = password2Text.Trim Then
                Return True
            End If
        Else
            Dim pw2 As New FENRIZA.Shared.Utilities.Password(password2Text, password1Guid)
            If pw2.ComputeSaltedHash = password1Text Then
                Return True
            End If
        End If
        Return False
    End Function

    Private _oldPasswords As Queue(Of OldPassword)

    ''' <summary>
    ''' A stored password text with its salt. Equality and ordering use the text alone and ignore
    ''' the salt; CompareTo ranks a Nothing argument below this instance.
    ''' </summary>
    Private Class OldPassword
        Implements IComparable
        Private _password As String
        Private _guid As Integer
        Public Sub New(ByVal password As String, ByVal guid As Integer)
            _password = password
            _guid = guid
        End Sub

        Public ReadOnly Property Password() As String
            Get
                Return _password
            End Get
        End Property
        Public ReadOnly Property Guid() As Integer
            Get
                Return _guid
            End Get
        End Property

        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim pswd As OldPassword = CType(obj, OldPassword)
            If pswd Is Nothing Then
                Return 1 'current instance preceeds the specified object
            End If
            Return Me.Password.CompareTo(pswd.Password)
        End Function
        Public Overrides Function Equals(ByVal o As Object) As Boolean
            If TypeOf (o) Is OldPassword Then
                Return Me.Equals(CType(o, OldPassword))
            Else
                Return False
            End If
        End Function
        Public Overloads Function Equals(ByVal obj As OldPassword) As Boolean
            ' Any other case, Nothing included, falls through and returns False.
            If obj IsNot Nothing AndAlso obj.Password.Equals(Me.Password) Then
                Return True
            End If
        End Function

    End Class

    Private Property OldPasswords() As Queue(Of OldPassword)
        Get
            If _oldPasswords Is Nothing Then
                ' Built once from the history row. Slot 32 is queued first and slot 1 last, so the
                ' front holds the oldest entry, the one Dequeue drops. Empty slots are skipped.
                Dim PWQ As New Queue(Of OldPassword)(32)
                Dim pwhis As New cPartyPasswordHistory(_DB, _GlobalClass)
                pwhis.LoadByPartyID(Me.PartyID)
                If pwhis IsNot Nothing Then
                    If pwhis.PartyPasswordHistoryID > 0 Then
                        If Not String.IsNullOrEmpty(pwhis.OldPassword32) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword32, pwhis.OldGuid32))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword31) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword31, pwhis.OldGuid31))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword30) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword30, pwhis.OldGuid30))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword29) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword29, pwhis.OldGuid29))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword28) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword28, pwhis.OldGuid28))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword27) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword27, pwhis.OldGuid27))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword26) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword26, pwhis.OldGuid26))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword25) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword25, pwhis.OldGuid25))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword24) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword24, pwhis.OldGuid24))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword23) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword23, pwhis.OldGuid23))

                        If Not String.IsNullOrEmpty(pwhis.OldPassword22) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword22, pwhis.OldGuid22))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword21) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword21, pwhis.OldGuid21))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword20) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword20, pwhis.OldGuid20))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword19) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword19, pwhis.OldGuid19))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword18) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword18, pwhis.OldGuid18))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword17) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword17, pwhis.OldGuid17))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword16) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword16, pwhis.OldGuid16))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword15) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword15, pwhis.OldGuid15))

                        If Not String.IsNullOrEmpty(pwhis.OldPassword14) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword14, pwhis.OldGuid14))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword13) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword13, pwhis.OldGuid13))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword12) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword12, pwhis.OldGuid12))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword11) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword11, pwhis.OldGuid11))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword10) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword10, pwhis.OldGuid10))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword9) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword9, pwhis.OldGuid9))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword8) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword8, pwhis.OldGuid8))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword7) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword7, pwhis.OldGuid7))

                        If Not String.IsNullOrEmpty(pwhis.OldPassword6) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword6, pwhis.OldGuid6))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword5) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword5, pwhis.OldGuid5))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword4) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword4, pwhis.OldGuid4))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword3) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword3, pwhis.OldGuid3))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword2) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword2, pwhis.OldGuid2))
                        If Not String.IsNullOrEmpty(pwhis.OldPassword1) Then PWQ.Enqueue(New OldPassword(pwhis.OldPassword1, pwhis.OldGuid1))

                    End If
                End If
                _oldPasswords = PWQ
            End If
            Return _oldPasswords
        End Get
        Set(ByVal value As Queue(Of OldPassword))
            _oldPasswords = value
        End Set
    End Property
#End Region


#Region "Child Data"
    Private _FKT_PartyRecusals As cPartyRecusals = Nothing
    Private _FKT_DivisionJudges As cDivisionJudges = Nothing
    Private _FKT_PartyAddressesPerCourt As cPartyAddresses = Nothing


    ''' <summary>
    ''' Releases the recusal and division-judge caches, a pending signature and the recurrence when
    ''' the party is disposed.
    ''' </summary>
    Private Sub cParty_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If _FKT_PartyRecusals IsNot Nothing = True Then
            _FKT_PartyRecusals.Dispose()
        End If
        _FKT_PartyRecusals = Nothing
        If _FKT_DivisionJudges IsNot Nothing = True Then
            _FKT_DivisionJudges.Dispose()
        End If
        _FKT_DivisionJudges = Nothing
        If TempSigArray Is Nothing = False Then
            Array.Resize(Me.TempSigArray, 0)
            Me.TempSigArray = Nothing
        End If

        If Not _recurrence Is Nothing Then
            _recurrence.Dispose()
            _recurrence = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Loads recusals where JudgeID is this party. When the load fails, the field is reset before
    ''' rethrowing so the next read tries again; a new party gets an empty collection.
    ''' </summary>
    Public Overridable ReadOnly Property PartyRecusals() As cPartyRecusals
        Get
            If _FKT_PartyRecusals Is Nothing Then
                _FKT_PartyRecusals = New cPartyRecusals(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim sSql As String = "SELECT " & _FKT_PartyRecusals.GetCSVListofDBFields & " FROM " & _FKT_PartyRecusals.GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
                    cmd.Parameters.Add(_DB.Param("@JudgeID", Me.PartyID))
                    Try
                        _FKT_PartyRecusals.Load(cmd)
                    Catch
                        _FKT_PartyRecusals = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_PartyRecusals.ParentItem = Me
                _FKT_PartyRecusals.ParentParty = Me
                InitChildClass(_FKT_PartyRecusals)
            End If
            Return _FKT_PartyRecusals
        End Get
    End Property

    ''' <summary>
    ''' Same lazy pattern as PartyRecusals, for division judges keyed by JudgeID.
    ''' </summary>
    Public Overridable ReadOnly Property DivisionJudges() As cDivisionJudges
        Get
            If _FKT_DivisionJudges Is Nothing Then
                _FKT_DivisionJudges = New cDivisionJudges(_DB_, _GlobalClass)
                If ID > 0 Then
                    Dim sSql As String = "SELECT " & _FKT_DivisionJudges.GetCSVListofDBFields & " FROM " & _FKT_DivisionJudges.GetTableName & " WITH (NOLOCK) WHERE JudgeID = @JudgeID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
                    cmd.Parameters.Add(_DB.Param("@JudgeID", Me.PartyID))
                    Try
                        _FKT_DivisionJudges.Load(cmd)
                    Catch
                        _FKT_DivisionJudges = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                End If
                _FKT_DivisionJudges.ParentItem = Me
                _FKT_DivisionJudges.ParentParty = Me
                InitChildClass(_FKT_DivisionJudges)
            End If
            Return _FKT_DivisionJudges
        End Get
    End Property

    Public Overridable ReadOnly Property PartyAddressesPerCourt() As cPartyAddresses
        Get
            ' Created only for a saved party; for a new party this returns Nothing.
            If _FKT_PartyAddressesPerCourt Is Nothing AndAlso Me.PartyID > 0 Then
                _FKT_PartyAddressesPerCourt = New cPartyAddresses(_DB_, _GlobalClass)
                If _caseParties IsNot Nothing AndAlso _caseParties.ParentCase IsNot Nothing Then
                    _FKT_PartyAddressesPerCourt.LoadByPartyIDAndCourtIdOfCurrentUser(ID)
                Else
                    _FKT_PartyAddressesPerCourt.LoadByPartyIDAndCourtIdOfCurrentUser(ID)
                End If

                _FKT_PartyAddressesPerCourt.ParentItem = Me
                _FKT_PartyAddressesPerCourt.ParentParty = Me
                InitChildClass(_FKT_PartyAddressesPerCourt)
            End If
            Return _FKT_PartyAddressesPerCourt
        End Get
    End Property


    Default Public ReadOnly Property GetAddressesByCourtID(ByVal pCourtID As Integer) As cPartyAddresses
        Get
            ' The default indexed property: the party's addresses filtered by court ID.
            Return PartyAddresses.GetAddressesByCourtID(pCourtID)
        End Get
    End Property
#End Region

#Region "Treenode stuff"
    Private _treenode As System.Windows.Forms.TreeNode = Nothing
    Public ReadOnly Property TreeNode() As System.Windows.Forms.TreeNode
        Get
            If _treenode Is Nothing Then
                ' The node text is BadgeNumber plus DisplayName, and the Tag points back at this
                ' party until Dispose clears it.
                _treenode = New System.Windows.Forms.TreeNode(Me.BadgeNumber & " - " & Me.DisplayName)
                _treenode.Tag = Me
            End If
            Return _treenode
        End Get
    End Property

#End Region

    Public Property VisibleInOfficerCalendar() As Boolean = True

#Region " Party availability "
    Private _pa As cPartyAvailability = Nothing
    Public ReadOnly Property PartyAvailability() As cPartyAvailability
        Get
            If _pa Is Nothing Then
                ' Created on first read with the full connection string; ResetDateRangeNodes
                ' disposes it so the next read builds a new one.
                _pa = New cPartyAvailability(PartyID, Me.GlobalClass.Database.GetConnectionStringFull())
            End If
            Return _pa
        End Get
    End Property

    Private _dateRangeNodes As List(Of System.Windows.Forms.TreeNode)
    Public ReadOnly Property DateRangeNodes() As List(Of System.Windows.Forms.TreeNode)
        Get
            If _dateRangeNodes Is Nothing Then
                _dateRangeNodes = New List(Of System.Windows.Forms.TreeNode)
                ' One tree node per blocked-off entry across all dates, each tagged with its
                ' entry. It uses a separate availability object, not the cached _pa.
                Dim datesOff As cPartyAvailability = New cPartyAvailability(Me.PartyID, GlobalClass.Database.GetConnectionStringFull())
                Dim listOfBlockedOffTimes As List(Of FENRIZAPartyAvailability) = Nothing
                Dim blockedOffNode As System.Windows.Forms.TreeNode = Nothing
                For Each dt As DateTime In datesOff.DateCol.Keys
                    listOfBlockedOffTimes = datesOff.DateCol(dt)
                    For Each blockedOffTime As FENRIZAPartyAvailability In listOfBlockedOffTimes
                        blockedOffNode = New System.Windows.Forms.TreeNode(blockedOffTime.ToString)
                        blockedOffNode.Tag = blockedOffTime
                        _dateRangeNodes.Add(blockedOffNode)
                    Next
                Next
            End If
            Return _dateRangeNodes
        End Get
    End Property
    Public Event PartyAvailabilityChanged(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Drops the cached nodes and availability, clearing node tags first, then raises
    ''' PartyAvailabilityChanged so listeners rebuild from fresh data.
    ''' </summary>
    Public Sub ResetDateRangeNodes()
        If _dateRangeNodes IsNot Nothing Then
            For Each ptr As System.Windows.Forms.TreeNode In _dateRangeNodes
                ptr.Tag = Nothing
            Next
            _dateRangeNodes.Clear()
            _dateRangeNodes = Nothing
        End If
        If _pa IsNot Nothing Then
            _pa.Dispose()
            _pa = Nothing
        End If
        RaiseEvent PartyAvailabilityChanged(Me, System.EventArgs.Empty)
    End Sub

#End Region

    ''' <summary>
    ''' Shadowed members satisfy IRecurrence by passing the base values through.
    ''' </summary>
    Public Shadows Function GetTableName() As String Implements IRecurrence.GetTableName
        Return MyBase.GetTableName
    End Function
    Public Shadows Function ID() As Integer Implements IRecurrence.ID
        Return MyBase.ID
    End Function
    Dim _recurrence As cRecurrence
    ''' <summary>
    ''' Only holds what SetRecurrence stores; the Disposed handler disposes it.
    ''' </summary>
    Public ReadOnly Property Recurrence As cRecurrence Implements IRecurrence.Recurrence
        Get
            Return _recurrence
        End Get
    End Property

    Public Sub SetRecurrence(rec As cRecurrence) Implements IRecurrence.SetRecurrence
        _recurrence = rec
    End Sub
    ''' <summary>
    ''' Sends the activation or rejection email from the settings templates. When the subject or
    ''' body contains "{{", it is run through the parser with this party as the owner object, and
    ''' the original text is kept when parsing reports an error. A valid SMTP configuration sends
    ''' the mail directly; otherwise the registered delegate receives a notification; with neither,
    ''' nothing is sent.
    ''' </summary>
    Public Sub SendRegistrationEmail(Optional ByVal rejected As Boolean = False)

        Dim subject As String = String.Empty
        Dim body As String = String.Empty

        If Not rejected Then
            subject = GlobalClass.Settings.Registration_Subject_Activated
            body = GlobalClass.Settings.Registration_Body_Activated
        Else
            subject = GlobalClass.Settings.Registration_Subject_Rejected
            body = GlobalClass.Settings.Registration_Body_Rejected
        End If

        If subject.Contains("{{") OrElse body.Contains("{{") Then
            Dim message As String = String.Empty
            Dim bError As Boolean = False

            Using parser As New ElvaRo.FENRIZAParser(False, False)
                'Process subject here
                parser.Text = subject
                parser.OwnerObject = Me

                message = parser.Run(bError, True)
                If Not bError Then subject = message

                parser.Text = body
                bError = False
                message = parser.Run(bError, True)
                If Not bError Then body = message
            End Using

        End If

        Dim fromAddress As System.Net.Mail.MailAddress = Nothing
        Try
            ' An invalid address leaves the value as Nothing instead of stopping the send.
            fromAddress = New System.Net.Mail.MailAddress(GlobalClass.Settings.SmtpFromAddress)
        Catch
        End Try

        Dim toAddress As System.Net.Mail.MailAddress = Nothing
        Try
            toAddress = New System.Net.Mail.MailAddress(Me.EMailAddress)
        Catch
        End Try
        Dim smtp As SMTPConfig = GlobalClass.GetSMTPConfig
        If smtp.IsValid Then
            cGlobal.SendEmailUsingSMTP(smtp.SmtpHost, _
                                                 smtp.SmtpPort, _
                                                 smtp.SmtpUser, _
                                                 smtp.SmtpPassword, _
                                                 smtp.SmtpDomain, _
                                                fromAddress, _
                                                toAddress, _
                                                Nothing, _
                                                subject, _
                                                body, _
                                                Nothing, _
                                            smtp.SmtpEnableSsl)
        ElseIf _delSendRegistrationEmail IsNot Nothing Then
            Dim newVorNotificationEmail As New VORNotification(Nothing, 0, Nothing, Me.EMailAddress)
            newVorNotificationEmail.Subject = subject
            newVorNotificationEmail.Body = body
            newVorNotificationEmail.FromEmail = smtp.SmtpFromAddress
            _delSendRegistrationEmail(newVorNotificationEmail)
        End If
    End Sub

    Public Shared Function GetCashierParties() As cParties
        Dim parties As New cParties(Nothing, Nothing)
        ' Loads the cashier list with no database or global object passed in.
        parties.LoadProcedure("win_PartyGetCashiers_2_4", Nothing)
        Return parties
    End Function
    Public Shared Function GetPartyDisplayName(partyId As Integer) As String
        Return CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_GetPartyDisplayName_2_4", "@PartyID", partyId).ToString
    End Function
    Public Shared Function LoadById(id As Integer) As cParty
        Dim _party As New cParty(Nothing, Nothing)
        _party.Load(id)
        Return _party
    End Function
    Public Shared Function LoginHistory(partyId As Integer) As DataTable
        Dim ds As DataSet = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_PartyLoginHistory_2_4", "@PartyID", partyId)
        Return ds.Tables(0)
    End Function
    Public Shared Function FamilyIDActive() As Boolean
        Dim rval As Boolean = False
        Dim q As cQuery = CourtDataLayer.GlobalsShared.Queries.GetQueryByKey("CasePartySimple")
        If q IsNot Nothing Then
            ' True when either configured search query mentions "vp.familycode", compared in lower
            ' case.
            rval = q.QueryText.ToLower.Contains("vp.familycode")
        End If
        If rval = False Then
            q = CourtDataLayer.GlobalsShared.Queries.GetQueryByKey("CasePartySearch")
            If q IsNot Nothing Then
                rval = q.QueryText.ToLower.Contains("vp.familycode")
            End If
        End If
        q = Nothing
        Return rval
    End Function
    Public Shared Function GetSealedParty(g As cGlobal) As cParty
        Return g.SealedParty
    End Function
    Public Shared Function GetExpungedParty(g As cGlobal) As cParty
        Return g.ExpungedParty
    End Function
    Public Function GetPartyIDByPrimaryPartyTypePartyCode(ByVal psPrimaryPartyType As String, ByVal psPartyCode As String) As Integer

        Dim lrptc As New List(Of KeyValuePair(Of String, Object))
        lrptc.Add(New KeyValuePair(Of String, Object)("@PrimaryPartyType", psPrimaryPartyType))
        lrptc.Add(New KeyValuePair(Of String, Object)("@PartyCode", psPartyCode))
        ' Looks up the party ID with the same procedure LoadByPrimaryPartyTypePartyCode uses;
        ' CIntFromObj turns the result into an Integer.
        Return ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_PartyByPrimaryPartyTypePartyCode_2_4", lrptc))
    End Function
    Public Shared Function GetOriginalPartyID(ByVal casePartyId As Integer, ByVal partyid As Integer) As Integer
        Dim lrptc As New List(Of KeyValuePair(Of String, Object))
        lrptc.Add(New KeyValuePair(Of String, Object)("@CasePartyID", casePartyId))
        lrptc.Add(New KeyValuePair(Of String, Object)("@PartyID", partyid))
        Return ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_GetOriginalPartyID_2_4", lrptc))
    End Function
    Public Shared Function GetConfidentialParty(g As cGlobal) As cParty
        Return g.ConfidentialParty
    End Function

    Public Shared Function GetPartyOfficersForCitationEntry() As List(Of PartyOfficerCitationResult)
        Dim partyOfficers As New List(Of PartyOfficerCitationResult)
        partyOfficers = FENRIZA.SharedRemoting.Utilities.ReaderToCoreObjectCollection(Of List(Of PartyOfficerCitationResult), PartyOfficerCitationResult)(CourtDataLayer.DataBaseShared.ExecuteProcedure("win_GetOfficersForCitationEntry_2_5"))
        ' An "ALL" entry with PartyID -1 is put at the top of the list.
        partyOfficers.Insert(0, New PartyOfficerCitationResult() With {.DisplayName = "ALL", .PartyID = -1})
        Return partyOfficers
    End Function

    ''' <summary>
    ''' Holder for attorney lookups, with a private constructor. Each lookup returns Nothing when
    ''' the load found no row (ID of 0 or less).
    ''' </summary>
    Public NotInheritable Class PartyAttorneys
        Private Sub New()
        End Sub
        Public Shared Function GetByPartyCode(ByVal partyCode As String) As cParty
            Dim attorney As New cParty(Nothing, Nothing)
            attorney.LoadProcedure("win_AttorneyByPartyCode_2_4", "@PartyCode", partyCode)
            If Not (attorney.ID > 0) Then attorney = Nothing
            Return attorney
        End Function
        Public Shared Function GetByID(ByVal partyId As Integer) As cParty
            Dim attorney As New cParty(Nothing, Nothing)
            attorney.LoadProcedure("win_PartyByID_2_4", "@PartyID", partyId)
            If Not (attorney.ID > 0) Then attorney = Nothing
            Return attorney
        End Function
        Public Shared Function GetByBarNumber(ByVal sBarNumber As String) As cParty
            Dim attorney As New cParty(Nothing, Nothing)
            attorney.LoadProcedure("win_AttorneyByBarNumber_2_4", "@BarNumber", sBarNumber)
            If Not (attorney.ID > 0) Then attorney = Nothing
            Return attorney
        End Function
        Public Shared Function GetByBarNumber(ByVal g As cGlobal, ByVal sBarNumber As String) As cParty
            ' Uses the database of the global object passed in instead of none.
            Dim attorney As New cParty(g.Database, g)
            attorney.LoadProcedure("win_AttorneyByBarNumber_2_4", "@BarNumber", sBarNumber)
            If Not (attorney.ID > 0) Then attorney = Nothing
            Return attorney
        End Function
    End Class

End Class
