' Derives follow-up records for a court case from the changed fields of a saved item: tasks,
' compliance entries, alerts, fees, emails and case actions. Each Auto method first climbs from
' the item through ParentCollection and ParentItem links to the owning cCase (the fee method may
' take AlternateParentItem instead). It stops when no writable case is found, then matches each
' changed field name against the configured auto-fields for that kind on the item's table. Matches
' are gathered in a staging collection on the case, keyed in most kinds so a target is staged once
' per run, and a second pass turns what is staged into new saved child records. A cGlobal-level
' flag for each kind is raised during the run and lowered in Finally, which also empties the
' staging collections; failures are rethrown as ApplicationException carrying the item's name and
' ID.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports Aspose.Words
Imports CrystalDecisions.CrystalReports.Engine
Imports FENRIZA.Interfaces
Imports FENRIZA.SharedRemoting
Imports fenriza.WordTemplateService
Imports ElvaRo.FenrizaReportWriter
Imports ElvaRo.Conversion

Partial Public Class cGlobal
    Implements IDisposable

#Region "Methods with Autotasking, AutoActioning"

    ''' <summary>
    ''' Creates CaseTask records on the owning case for task types that are triggered by changed
    ''' fields of pcItem. Matching task types are first staged in the case's TaskTypeCollection, and
    ''' then one task is created for each staged type. The method returns quietly when there are no
    ''' changes, when auto-tasking is disabled or when no writable parent case is found.
    ''' </summary>
    Public Sub AutoTask(ByVal pcItem As FENRIZABaseClassItem,
                        ByVal phtChangeCollection As Collections.Specialized.HybridDictionary)

        'This can be called on two separate Items at the same time, so some of this must be local....

        Dim lcTaskItem As cCaseTask
        Dim lcCourtCase As cCase
        Dim lacCases As New ArrayList
        Dim lnCaseID As Integer = 0
        Dim lcParentCase As FENRIZABaseClassItem
        Dim lcParentCaseCol As IPTGBaseClassCollection
        Dim lanAutoFieldIDs As List(Of Int32)

        Try
            ' Exit Sub inside the Try still runs Finally, which lowers AutoTasking and clears the
            ' still-empty case list.
            If phtChangeCollection Is Nothing Then Exit Sub
            If EnableAutoTasking = False Then Exit Sub

            ' Raised on this shared cGlobal instance for the length of the run; Finally lowers it
            ' on every exit path, exceptions included.
            AutoTasking = True
            lanAutoFieldIDs = New List(Of Int32)
            ' The walk goes from the item to its ParentCollection's ParentItem, then to that
            ' item's ParentCollection, until a cCase is reached. If pcItem is itself a cCase the
            ' loop body never runs. For example, an entry held in a collection whose ParentItem is
            ' the case resolves in one step. A missing collection or parent ends the walk with
            ' Nothing.
            lcParentCase = pcItem
            lcParentCaseCol = pcItem.ParentCollection

            'determine the parent case for this item
            While TypeOf lcParentCase Is cCase = False
                If lcParentCaseCol Is Nothing Then
                    lcParentCase = Nothing
                    Exit While
                End If

                lcParentCase = lcParentCaseCol.ParentItem
                If lcParentCase Is Nothing Then
                    lcParentCaseCol = Nothing
                Else
                    lcParentCaseCol = lcParentCase.ParentCollection
                End If
                If lcParentCase Is Nothing Then Exit While

            End While

            ' Only a case that is not read-only is queued; a read-only or missing case leaves
            ' lacCases empty, and the Count check then ends the method.
            If lcParentCase IsNot Nothing Then
                If TypeOf lcParentCase Is cCase Then
                    If CType(lcParentCase, cCase).IsReadOnly = False Then
                        lacCases.Add(CType(lcParentCase, cCase))
                    End If
                End If
            End If

            If lacCases.Count = 0 Then Exit Sub

            ' Finally calls CloseGlobalCase only for queued cases whose ID differs from this one,
            ' so the originating case stays open for the caller.
            lnCaseID = CType(lcParentCase, cCase).CaseID

            'loop through changecollection and add
            Dim loEnumerator As Collections.IDictionaryEnumerator
            ' Only the keys, which are the changed field names, are used; the values in the change
            ' collection are ignored.
            loEnumerator = phtChangeCollection.GetEnumerator()
            loEnumerator.Reset()
            While loEnumerator.MoveNext
                Dim pcField As System.Collections.DictionaryEntry = loEnumerator.Entry
                lcTaskItem = Nothing
                For Each lcCourtCase In lacCases

                    'Handle Sub Item Autotasking
                    For Each lcField As cAutoTaskField In AutoTaskFields.GetByTableNameFieldName(pcItem.GetTableName, pcField.Key.ToString)

                        ' The filters run in order: the field must apply to this case's court type
                        ' and case type, ShouldAdd must allow it, the task type must not be staged
                        ' yet, and the field's conditionals must hold for the item and the case.
                        If cAutoTaskFields.PertainsToCourtTypeCaseType(lcField, lcCourtCase) Then
                            If cAutoTaskFields.ShouldAdd(lcField, lcCourtCase) Then
                                ' Staging is keyed by the TaskTypeID text, so two changed fields
                                ' that both map to task type 12 stage it once and produce a single
                                ' task. AndAlso skips CheckConditionals when the type is already
                                ' staged.
                                If lcCourtCase.TaskTypeCollection.Contains(lcField.TaskTypeID.ToString) = False AndAlso _
                                        lcField.CheckConditionals(pcItem, lcCourtCase) = True Then
                                    'Now, check to see if this case already has a Task for this Task Type
                                    lcTaskItem = (From ct In lcCourtCase.CaseTasks
                                       Where ct.TaskTypeID = lcField.TaskTypeID).FirstOrDefault()
                                    ' A type is staged only when the case has no existing CaseTask
                                    ' with that TaskTypeID, so an auto-task is not added beside
                                    ' one of the same type.
                                    If lcTaskItem Is Nothing Then
                                        lcCourtCase.TaskTypeCollection.Add(TaskTypes.Item(lcField.TaskTypeID),
                                                                           lcField.TaskTypeID.ToString,
                                                                           Nothing, Nothing)
                                        lanAutoFieldIDs.Add(lcField.AutoTaskFieldID)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' Runs once per case for every changed field, resetting AutoTaskFields'
                    ' added-state before the next pass.
                    AutoTaskFields.ResetAdded()
                Next

            End While

            lcTaskItem = Nothing

            ' Second pass: each staged task type becomes a new task, not complete and not waived,
            ' whose due and start dates the task type computes from both the triggering item and
            ' the case.
            For Each lcCourtCase In lacCases

                For Each loTaskType As cTaskType In lcCourtCase.TaskTypeCollection
                    lcTaskItem = lcCourtCase.CaseTasks.CreateNew()
                    With lcTaskItem

                        .TaskTypeID = loTaskType.TaskTypeID
                        .TaskType = loTaskType.TaskTypeCode
                        .TaskDescription = loTaskType.TaskTypeDescription
                        .DueDate = loTaskType.GetDueDate(pcItem, lcCourtCase)
                        .Complete = False
                        .Waived = False
                        ' Source table and ID link the task back to the item whose change created
                        ' it.
                        .SourceTableName = pcItem.GetTableName
                        .SourceTableID = pcItem.ID
                        .StartDate = loTaskType.GetStartDate(pcItem, lcCourtCase)
                        .Save()

                    End With
                Next

            Next

            AutoTasking = False

        Catch err As Exception
            ' Wraps any failure with the item's object name and ID, and keeps the original
            ' exception as the inner exception.
            Throw New System.ApplicationException("Error During Autotasking for Item " & GetObjectName(pcItem) & " ID# " & pcItem.ID & ": " & err.Message, err)
        Finally
            ' The staging collections belong to the case objects, so they are emptied here on
            ' success and on failure; left filled, their entries would be turned into tasks again
            ' on the next run for the same case.
            For Each loCase As cCase In lacCases
                loCase.TaskTypeCollection.Clear()
                If loCase.CaseID <> lnCaseID Then CloseGlobalCase(loCase, False)
            Next
            lacCases.Clear()
            lacCases = Nothing
            AutoTasking = False

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same two-pass shape as AutoTask, producing CaseCompliance records from
    ''' auto-compliance fields. Compliance types are staged in ComplianceTypeCollection keyed by
    ''' ComplianceTypeID text. No check is made against compliance records the case already holds,
    ''' only against what this run has staged.
    ''' </summary>
    Public Sub AutoCompliance(ByVal pcItem As FENRIZABaseClassItem, ByVal phtChangeCollection As Collections.Specialized.HybridDictionary)

        Dim lcComplianceItem As cCaseCompliance
        Dim lcField As cAutoComplianceField
        Dim lcCourtCase As cCase
        Dim lacCases As New ArrayList
        Dim lnCaseID As Integer = 0
        Dim lcParentCase As FENRIZABaseClassItem
        Dim lcParentCaseCol As IPTGBaseClassCollection
        Dim lanAutoFieldIDs As List(Of Int32)

        Try
            If phtChangeCollection Is Nothing Then Exit Sub
            If EnableAutoCompliancing = False Then Exit Sub

            ' Raised for the length of the run and lowered in Finally on every exit path.
            AutoCompliancing = True
            lanAutoFieldIDs = New List(Of Int32)
            ' Same upward walk as in AutoTask: follow ParentCollection.ParentItem until a cCase is
            ' reached or the chain runs out.
            lcParentCase = pcItem
            lcParentCaseCol = pcItem.ParentCollection

            'determine the parent case for this item
            While TypeOf lcParentCase Is cCase = False
                If lcParentCaseCol Is Nothing Then
                    lcParentCase = Nothing
                    Exit While
                End If

                lcParentCase = lcParentCaseCol.ParentItem
                If lcParentCase Is Nothing Then
                    lcParentCaseCol = Nothing
                Else
                    lcParentCaseCol = lcParentCase.ParentCollection
                End If
                If lcParentCase Is Nothing Then Exit While

            End While

            If lcParentCase IsNot Nothing Then
                If TypeOf lcParentCase Is cCase Then
                    If CType(lcParentCase, cCase).IsReadOnly = False Then
                        lacCases.Add(CType(lcParentCase, cCase))
                    End If
                End If
            End If

            If lacCases.Count = 0 Then Exit Sub

            ' Used in Finally to keep the originating case from being passed to CloseGlobalCase.
            lnCaseID = CType(lcParentCase, cCase).CaseID

            'loop through changecollection and add               
            Dim loEnumerator As Collections.IDictionaryEnumerator
            loEnumerator = phtChangeCollection.GetEnumerator()
            loEnumerator.Reset()
            While loEnumerator.MoveNext
                Dim pcField As System.Collections.DictionaryEntry = loEnumerator.Entry

                For Each lcCourtCase In lacCases
                    For Each lcField In AutoComplianceFields.GetByTableNameFieldName(pcItem.GetTableName, pcField.Key.ToString)

                        If cAutoComplianceFields.PertainsToCourtTypeCaseType(lcField, lcCourtCase) Then
                            If cAutoComplianceFields.ShouldAdd(lcField, lcCourtCase) Then
                                ' Keyed by ComplianceTypeID text, so several changed fields
                                ' mapping to one compliance type stage it once.
                                If lcCourtCase.ComplianceTypeCollection.Contains(lcField.ComplianceTypeID.ToString) = False AndAlso _
                                        lcField.CheckConditionals(pcItem, lcCourtCase) = True Then

                                    lcCourtCase.ComplianceTypeCollection.Add(ComplianceTypes.Item(lcField.ComplianceTypeID),
                                                                             lcField.ComplianceTypeID.ToString,
                                                                             Nothing, Nothing)
                                    lanAutoFieldIDs.Add(lcField.AutoComplianceFieldID)
                                End If
                            End If
                        End If
                    Next
                    ' Resets AutoComplianceFields' added-state after each case for each changed
                    ' field.
                    AutoComplianceFields.ResetAdded()
                Next

            End While

            lcComplianceItem = Nothing

            ' Each staged type becomes an incomplete compliance record whose RequiredBy date the
            ' type computes from the item and the case, tagged with the source table and ID.
            For Each lcCourtCase In lacCases

                For Each loComplianceType As cComplianceType In lcCourtCase.ComplianceTypeCollection
                    lcComplianceItem = lcCourtCase.CaseCompliances.CreateNew()
                    With lcComplianceItem

                        .ComplianceTypeID = loComplianceType.ComplianceTypeID
                        .ComplianceType = loComplianceType.ComplianceTypeCode
                        .RequiredBy = loComplianceType.GetDueDate(pcItem, lcCourtCase)
                        .Complete = False
                        .SourceTableName = pcItem.GetTableName
                        .SourceTableID = pcItem.ID
                        .Save()

                    End With
                Next

            Next

            AutoCompliancing = False
        Catch err As Exception
            ' Failures are rethrown with the item's name and ID, with the original exception as
            ' the inner exception.
            Throw New System.ApplicationException("Error During AutoCompliancing for Item " & GetObjectName(pcItem) & " ID# " & pcItem.ID & ": " & err.Message, err)
        Finally
            ' Empties the per-case staging on every exit so leftover types cannot carry into a
            ' later run.
            For Each loCase As cCase In lacCases
                loCase.ComplianceTypeCollection.Clear()
                If loCase.CaseID <> lnCaseID Then CloseGlobalCase(loCase, False)
            Next
            lacCases.Clear()
            lacCases = Nothing
            AutoCompliancing = False

        End Try

    End Sub

    ''' <summary>
    ''' Creates active CaseAlert records on the owning case. Alerts are staged under a composite key
    ''' of alert type code and activation-date field name, so one alert type tied to two different
    ''' date fields yields two alerts. The guards, the parent walk and the cleanup match the other
    ''' Auto methods.
    ''' </summary>
    Public Sub AutoAlert(ByVal pcItem As FENRIZABaseClassItem, ByVal phtChangeCollection As Collections.Specialized.HybridDictionary)

        Dim lcAlertItem As cCaseAlert
        Dim lcField As cAutoAlertField
        Dim lcCourtCase As cCase
        Dim lacCases As New ArrayList
        Dim lnCaseID As Integer = 0
        Dim lcParentCase As FENRIZABaseClassItem
        Dim lcParentCaseCol As IPTGBaseClassCollection
        Dim lanAutoFieldIDs As List(Of Int32)

        Try
            If phtChangeCollection Is Nothing Then Exit Sub
            If EnableAutoAlerting = False Then Exit Sub

            ' Raised for the run and lowered in Finally on every exit path.
            AutoAlerting = True
            lanAutoFieldIDs = New List(Of Int32)
            lcParentCase = pcItem
            lcParentCaseCol = pcItem.ParentCollection

            'determine the parent case for this item
            While TypeOf lcParentCase Is cCase = False
                If lcParentCaseCol Is Nothing Then
                    lcParentCase = Nothing
                    Exit While
                End If

                lcParentCase = lcParentCaseCol.ParentItem
                If lcParentCase Is Nothing Then
                    lcParentCaseCol = Nothing
                Else
                    lcParentCaseCol = lcParentCase.ParentCollection
                End If
                If lcParentCase Is Nothing Then Exit While

            End While

            If lcParentCase IsNot Nothing Then
                If TypeOf lcParentCase Is cCase Then
                    If CType(lcParentCase, cCase).IsReadOnly = False Then
                        lacCases.Add(CType(lcParentCase, cCase))
                    End If
                End If
            End If

            If lacCases.Count = 0 Then Exit Sub

            ' Lets Finally keep the originating case out of CloseGlobalCase.
            lnCaseID = CType(lcParentCase, cCase).CaseID

            'loop through changecollection and add               
            Dim loEnumerator As Collections.IDictionaryEnumerator
            loEnumerator = phtChangeCollection.GetEnumerator()
            loEnumerator.Reset()
            While loEnumerator.MoveNext
                Dim pcField As System.Collections.DictionaryEntry = loEnumerator.Entry

                For Each lcCourtCase In lacCases
                    For Each lcField In AutoAlertFields.GetByTableNameFieldName(pcItem.GetTableName, pcField.Key.ToString)

                        If cAutoAlertFields.PertainsToCourtTypeCaseType(lcField, lcCourtCase) Then
                            If cAutoAlertFields.ShouldAdd(lcField, lcCourtCase) Then
                                ' Example: code HEAR with field HearingDate gives the key
                                ' "HEAR|HearingDate". The key is also stored as the item, so the
                                ' second pass iterates these strings.
                                If lcCourtCase.AlertTypeCollection.Contains(lcField.AlertTypeCode & "|" & lcField.DefaultActivationDateFieldName) = False AndAlso _
                                        lcField.CheckConditionals(pcItem, lcCourtCase) = True Then

                                    lcCourtCase.AlertTypeCollection.Add(lcField.AlertTypeCode & "|" & lcField.DefaultActivationDateFieldName,
                                                                        lcField.AlertTypeCode & "|" & lcField.DefaultActivationDateFieldName,
                                                                        Nothing, Nothing)
                                    lanAutoFieldIDs.Add(lcField.AutoAlertFieldID)
                                End If
                            End If
                        End If
                    Next
                    ' Resets AutoAlertFields' added-state after each case for each changed field.
                    AutoAlertFields.ResetAdded()
                Next

            End While

            lcAlertItem = Nothing
            Dim lasParts() As String = Nothing
            For Each lcCourtCase In lacCases

                For Each loAlertTypeKey As String In lcCourtCase.AlertTypeCollection
                    ' Split recovers both parts: "HEAR|HearingDate" gives HEAR and HearingDate,
                    ' while "HEAR|" gives HEAR and an empty string.
                    lasParts = Split(loAlertTypeKey, "|")
                    lcAlertItem = lcCourtCase.CaseAlerts.CreateNew()
                    ' The alert is saved once right after creation, then saved again after its
                    ' fields are filled in.
                    lcAlertItem.Save()
                    With lcAlertItem
                        .CaseID = lcCourtCase.CaseID
                        .CaseAlertType = lasParts(0)
                        ' The activation date is read from the named field on the triggering item
                        ' when the name is not blank and the item has that field; otherwise the
                        ' database's current date and time is used.
                        If lasParts(1).Trim.Length > 0 AndAlso pcItem.FieldExists(lasParts(1)) = True Then
                            .ActivationDate = CDateFromObj(pcItem.FieldByName(lasParts(1)))
                        Else
                            .ActivationDate = Database.GetCurrentDateTime()
                        End If
                        .Active = True
                        .Save()
                    End With
                Next

            Next

            AutoAlerting = False
        Catch err As Exception
            Throw New System.ApplicationException("Error During AutoAlerting for Item " & GetObjectName(pcItem) & " ID# " & pcItem.ID & ": " & err.Message, err)
        Finally
            For Each loCase As cCase In lacCases
                ' Clears the alert staging on every exit path.
                loCase.AlertTypeCollection.Clear()
                If loCase.CaseID <> lnCaseID Then CloseGlobalCase(loCase, False)
            Next
            lacCases.Clear()
            lacCases = Nothing
            AutoAlerting = False

        End Try
    End Sub

    ''' <summary>
    ''' Creates CaseFee records on the owning case for fees triggered by changed fields. Fee IDs are
    ''' staged as strings in FeeCollection, and each new fee records the triggering item as a basis
    ''' and as its source.
    ''' </summary>
    Public Sub AutoFee(ByVal pcItem As FENRIZABaseClassItem, ByVal phtChangeCollection As Collections.Specialized.HybridDictionary)

        Dim lcFeeItem As cCaseFee
        Dim lcField As cAutoFeeField
        Dim lcCourtCase As cCase
        Dim lacCases As New ArrayList
        Dim lnCaseID As Integer = 0
        Dim lcParentCase As FENRIZABaseClassItem
        Dim lcParentCaseCol As IPTGBaseClassCollection
        Dim lanAutoFieldIDs As List(Of Int32)

        Try

            If phtChangeCollection Is Nothing Then Exit Sub
            If EnableAutoFeeing = False Then Exit Sub

            ' Raised for the run and lowered in Finally on every exit path.
            AutoFeeing = True
            lanAutoFieldIDs = New List(Of Int32)
            lcParentCase = pcItem
            ' When AlternateParentItem is set it is taken as the parent directly and the
            ' collection walk is skipped; if it is not a writable cCase, nothing is queued and the
            ' method ends.
            If pcItem.AlternateParentItem IsNot Nothing Then
                lcParentCase = pcItem.AlternateParentItem
            Else
                lcParentCaseCol = pcItem.ParentCollection

                'determine the parent case for this item
                While TypeOf lcParentCase Is cCase = False
                    If lcParentCaseCol Is Nothing Then
                        lcParentCase = Nothing
                        Exit While
                    End If

                    lcParentCase = lcParentCaseCol.ParentItem
                    If lcParentCase Is Nothing Then
                        lcParentCaseCol = Nothing
                    Else
                        lcParentCaseCol = lcParentCase.ParentCollection
                    End If
                    If lcParentCase Is Nothing Then Exit While

                End While
            End If

            If lcParentCase IsNot Nothing Then
                If TypeOf lcParentCase Is cCase Then
                    If CType(lcParentCase, cCase).IsReadOnly = False Then
                        lacCases.Add(CType(lcParentCase, cCase))
                    End If
                End If
            End If

            If lacCases.Count = 0 Then Exit Sub

            ' Lets Finally keep the originating case out of CloseGlobalCase.
            lnCaseID = CType(lcParentCase, cCase).CaseID

            'loop through changecollection and add               
            Dim loEnumerator As Collections.IDictionaryEnumerator
            loEnumerator = phtChangeCollection.GetEnumerator()
            loEnumerator.Reset()
            While loEnumerator.MoveNext
                Dim pcField As System.Collections.DictionaryEntry = loEnumerator.Entry

                For Each lcCourtCase In lacCases
                    For Each lcField In AutoFeeFields.GetByTableNameFieldName(pcItem.GetTableName, pcField.Key.ToString)

                        If cAutoFeeFields.PertainsToCourtTypeCaseType(lcField, lcCourtCase) Then
                            If cAutoFeeFields.ShouldAdd(lcField, lcCourtCase) Then
                                ' Keyed by FeeID text, so one fee triggered by several changed
                                ' fields is staged once.
                                If lcCourtCase.FeeCollection.Contains(lcField.FeeID.ToString) = False AndAlso _
                                        lcField.CheckConditionals(pcItem, lcCourtCase) = True Then

                                    lcCourtCase.FeeCollection.Add(lcField.FeeID.ToString,
                                                                        lcField.FeeID.ToString, Nothing, Nothing)
                                    lanAutoFieldIDs.Add(lcField.AutoFeeFieldID)
                                End If
                            End If
                        End If
                    Next
                    ' Resets AutoFeeFields' added-state after each case for each changed field.
                    AutoFeeFields.ResetAdded()
                Next

            End While

            lcFeeItem = Nothing
            Dim lasParts() As String = Nothing
            For Each lcCourtCase In lacCases

                ' Each key is a FeeID string; CInt turns it back into the number, so "45" becomes
                ' fee 45.
                For Each lnFeeKey As String In lcCourtCase.FeeCollection
                    lcFeeItem = lcCourtCase.CaseFees.CreateNew()
                    ' Adds the triggering item to the fee's FeeBasedOnItems before the fee is
                    ' saved.
                    lcFeeItem.FeeBasedOnItems.Add(pcItem)
                    lcFeeItem.FeeID = CInt(lnFeeKey)
                    lcFeeItem.SourceTableName = pcItem.GetTableName
                    lcFeeItem.SourceTableID = pcItem.ID
                    lcFeeItem.Save()
                Next
            Next

            AutoFeeing = False
        Catch err As Exception
            Throw New System.ApplicationException("Error During AutoFeeing for Item " & GetObjectName(pcItem) & " ID# " & pcItem.ID & ": " & err.Message, err)
        Finally
            For Each loCase As cCase In lacCases
                ' Clears the fee staging on every exit path.
                loCase.FeeCollection.Clear()
                If loCase.CaseID <> lnCaseID Then CloseGlobalCase(loCase, False)
            Next
            lacCases.Clear()
            lacCases = Nothing
            AutoFeeing = False

        End Try

    End Sub

    ''' <summary>
    ''' Builds and possibly sends CaseEmail records for auto-email fields triggered by changed
    ''' fields. Matching cAutoEmailField objects are staged in the case's EmailCollection. Each one
    ''' yields an email with service records for the case parties, and the email is then deleted,
    ''' sent, or left for manual sending.
    ''' </summary>
    Public Sub AutoEmail(ByVal pcItem As FENRIZABaseClassItem, ByVal phtChangeCollection As Collections.Specialized.HybridDictionary)

        Dim lcField As cAutoEmailField
        Dim lcCourtCase As cCase
        Dim llCase As cCase
        Dim lacCases As New ArrayList
        Dim lcEmail As cCaseEmail
        Dim lcCaseDocket As cCaseDocket
        Dim lnCaseID As Integer = 0
        Dim lcParentCase As FENRIZABaseClassItem
        Dim lcParentCaseCol As IPTGBaseClassCollection
        Dim lanAutoFieldIDs As List(Of Int32)

        Try

            If phtChangeCollection Is Nothing Then Exit Sub
            If EnableAutoEmailing = False Then Exit Sub

            ' Raised for the run and lowered in Finally on every exit path.
            AutoEmailing = True
            lanAutoFieldIDs = New List(Of Int32)
            lcParentCase = pcItem
            lcParentCaseCol = pcItem.ParentCollection

            'determine the parent case for this item
            While TypeOf lcParentCase Is cCase = False
                If lcParentCaseCol Is Nothing Then
                    lcParentCase = Nothing
                    Exit While
                End If

                lcParentCase = lcParentCaseCol.ParentItem
                If lcParentCase Is Nothing Then
                    lcParentCaseCol = Nothing
                Else
                    lcParentCaseCol = lcParentCase.ParentCollection
                End If
                If lcParentCase Is Nothing Then Exit While

            End While

            If lcParentCase IsNot Nothing Then
                If TypeOf lcParentCase Is cCase Then
                    If CType(lcParentCase, cCase).IsReadOnly = False Then
                        lacCases.Add(CType(lcParentCase, cCase))
                    End If
                End If
            End If

            If lacCases.Count = 0 Then Exit Sub

            ' Lets Finally keep the originating case out of CloseGlobalCase.
            lnCaseID = CType(lcParentCase, cCase).CaseID

            'loop through changecollection and add               
            Dim loEnumerator As Collections.IDictionaryEnumerator
            loEnumerator = phtChangeCollection.GetEnumerator()
            loEnumerator.Reset()
            While loEnumerator.MoveNext
                Dim pcField As System.Collections.DictionaryEntry = loEnumerator.Entry

                For Each lcCourtCase In lacCases
                    For Each lcField In AutoEmailFields.GetByTableNameFieldName(pcItem.GetTableName, pcField.Key.ToString)

                        If cAutoEmailFields.PertainsToCourtTypeCaseType(lcField, lcCourtCase) Then
                            If cAutoEmailFields.ShouldAdd(lcField, lcCourtCase) Then
                                ' Unlike the task, compliance, alert and fee passes, no staging
                                ' key is checked here; the field object itself is added whenever
                                ' the checks above pass for a changed field.
                                If lcField.CheckConditionals(pcItem, lcCourtCase) = True Then

                                    lcCourtCase.EmailCollection.Add(lcField)
                                    lanAutoFieldIDs.Add(lcField.AutoEmailFieldID)

                                End If
                            End If
                        End If
                    Next
                    ' Resets AutoEmailFields' added-state after each case for each changed field.
                    AutoEmailFields.ResetAdded()
                Next

            End While

            For Each llCase In lacCases

                For Each lcField In llCase.EmailCollection

                    ' The email type is looked up from the staged field's EmailTypeID, and its
                    ' templates are parsed against the triggering item.
                    lcEmail = CreateCaseEmail(pcItem, llCase, EmailTypes.GetByID(lcField.EmailTypeID))

                    If lcField.AttachDocument = True Then
                        ' Document records are attached only when the item is a cCaseDocket;
                        ' TryCast yields Nothing for other item kinds, so their emails carry no
                        ' document records.
                        lcCaseDocket = TryCast(pcItem, cCaseDocket)
                        If lcCaseDocket IsNot Nothing Then
                            lcEmail.CreateCaseEmailDocumentRecords(lcCaseDocket)
                        End If
                    End If

                    'Don't assume it was sent.  Put it in the queue in the SendCaseEmailTasks.
                    lcEmail.CreateCaseDocumentServiceRecordsForCaseParties()

                    ' An email whose subject holds the parse-failure text, or for which no service
                    ' records were created, is deleted. The rest are sent at once unless the field
                    ' is marked ManualSend.
                    If lcEmail.Subject.Contains("Could not parse subject text") Then
                        lcEmail.Delete(True)
                    ElseIf lcEmail.CaseDocumentServices.Count() = 0 Then
                        lcEmail.Delete(True)
                    Else
                        If lcField.ManualSend = False Then
                            lcEmail.SendEmail()
                        End If
                    End If

                Next
            Next

            AutoEmailing = False

        Catch err As Exception
            Throw New System.ApplicationException("Error During AutoEmailing for Item " & GetObjectName(pcItem) & " ID# " & pcItem.ID & ": " & err.Message, err)
        Finally
            For Each loCase As cCase In lacCases
                ' Clears the email staging on every exit path.
                loCase.EmailCollection.Clear()
                If loCase.CaseID <> lnCaseID Then CloseGlobalCase(loCase, False)
            Next
            lacCases.Clear()
            lacCases = Nothing
            AutoEmailing = False

        End Try

    End Sub

    ''' <summary>
    ''' Creates an email on the case and saves it while still empty. It then fills the subject,
    ''' footer and body parsed by the email type against the item, sets the sender address and saves
    ''' again.
    ''' </summary>
    Private Function CreateCaseEmail(ByVal pcItem As FENRIZABaseClassItem,
                                     ByVal pCase As cCase, ByVal pEmailType As cEmailType) As cCaseEmail

        Dim lcEmail As cCaseEmail

        lcEmail = pCase.CaseEmails.CreateNew()
        lcEmail.Save()

        lcEmail.EmailTypeID = pEmailType.EmailTypeID
        lcEmail.Subject = pEmailType.ParseSubject(pcItem)
        lcEmail.Footer = pEmailType.ParseFooter(pcItem)
        lcEmail.Body = pEmailType.ParseBody(pcItem)
        lcEmail.FromAddress = pEmailType.FromAddress
        ' Sender fallback order: the email type's own address, then Settings.EmailFromAddress,
        ' then Settings.SmtpFromAddress; if all three are empty the address stays empty.
        If String.IsNullOrEmpty(lcEmail.FromAddress) Then
            If String.IsNullOrEmpty(Settings.EmailFromAddress) = False Then
                lcEmail.FromAddress = Settings.EmailFromAddress
            ElseIf String.IsNullOrEmpty(Settings.SmtpFromAddress) = False Then
                lcEmail.FromAddress = Settings.SmtpFromAddress
            End If
        End If
        lcEmail.Save()

        Return (lcEmail)

    End Function

    ''' <summary>
    ''' Stages and performs case actions triggered by changed fields. It uses the same guards and
    ''' parent walk as the other Auto methods, delegates matching to GetAutoActionsForCases and
    ''' execution to PerformActionsForCasesInList, and hands cleanup to CleanUpAfterAutoAction in
    ''' Finally.
    ''' </summary>
    Public Sub AutoAction(ByVal pcItem As FENRIZABaseClassItem, ByVal phtChangeCollection As Collections.Specialized.HybridDictionary)

        Dim lacCases As New ArrayList
        Dim lnCaseID As Integer = 0

        Try

            'perform validations
            If phtChangeCollection Is Nothing Then Exit Sub
            If EnableAutoActions = False Then Exit Sub

            ' Raised for the run; cleared here on success, while Finally handles cleanup on every
            ' exit path.
            AutoActioning = True

            'declare AutoActionIDs collection
            Dim lanAutoActionIDs = New List(Of Integer)

            'declare Parent case
            Dim loParentCase = pcItem

            'declare Parent case collection
            Dim lcParentCaseCol = pcItem.ParentCollection

            'find Parent case
            While TypeOf loParentCase Is cCase = False

                'get next Parent case collection
                If lcParentCaseCol IsNot Nothing Then
                    ' Steps to the owner of the current collection, then to that owner's
                    ' collection, so each pass climbs one level.
                    loParentCase = lcParentCaseCol.ParentItem
                    If loParentCase Is Nothing Then
                        lcParentCaseCol = Nothing
                    Else
                        lcParentCaseCol = loParentCase.ParentCollection
                    End If

                    'end search for Parent case if the search has reached the root
                Else
                    loParentCase = Nothing
                    Exit While
                End If

                'end search for Parent case if a Parent case was not found
                If loParentCase Is Nothing Then
                    Exit While
                End If
            End While

            'if Parent case is a case and is not read only, add it to list of Parent cases
            If loParentCase IsNot Nothing Then
                If TypeOf loParentCase Is cCase Then
                    If CType(loParentCase, cCase).IsReadOnly = False Then
                        lacCases.Add(CType(loParentCase, cCase))
                    End If
                End If
            End If

            'if list of Parent cases is empty, end method
            If lacCases.Count = 0 Then Exit Sub

            ' Passed to CleanUpAfterAutoAction together with the case list.
            lnCaseID = CType(loParentCase, cCase).CaseID

            'by processing all change collections together, actions will not trigger for multiple Items of the same type
            'for example, if 2 judgements are entered, then only one entry of Enforce Fees and Costs will occur
            'to override this behavior, simply process changes collections individually in a loop

            'declare collection of fields that will trigger an AutoAction
            'for example, a Court Type Field changing from Justice to Municipal Court or a Defendant Birth Date getting set

            'get all AutoAction triggering fields and get all actions that need to be performed as a result of the triggers and save the true ones (because of conditionals)
            GetAutoActionsForCases(pcItem, phtChangeCollection, lacCases, lanAutoActionIDs)

            'perform actions
            PerformActionsForCasesInList(pcItem, lacCases)

            AutoActioning = False
            lanAutoActionIDs.Clear()
            lanAutoActionIDs = Nothing

        Catch loEx As Exception
            ' Wraps the failure with the item's name and ID and keeps the original exception as
            ' the inner exception.
            Throw New System.ApplicationException("Error During AutoActioning for Item " & GetObjectName(pcItem) & " ID# " & pcItem.ID & ": " & loEx.Message, loEx)

        Finally
            ' Runs on success, on failure and on the early exits, with the case list and the
            ' originating case ID.
            CleanUpAfterAutoAction(lacCases, lnCaseID)

        End Try

    End Sub

    ''' <summary>
    ''' For every changed field and queued case, stages the ActionID of each auto-action field whose
    ''' conditionals hold. No court-type or ShouldAdd filter is applied here. The distinct
    ''' AutoActionFieldIDs that fired are also collected into AutoActionIDs.
    ''' </summary>
    Private Sub GetAutoActionsForCases(pcItem As FENRIZABaseClassItem,
                                       ByVal phtChangeCollection As Collections.Specialized.HybridDictionary,
                                       caseList As ArrayList,
                                       ByRef AutoActionIDs As List(Of Integer))

        Dim loEnumerator = phtChangeCollection.GetEnumerator()
        loEnumerator.Reset()
        While loEnumerator.MoveNext
            Dim pcField As DictionaryEntry = loEnumerator.Entry

            For Each loCase As cCase In caseList

                For Each lcField As cAutoActionField In AutoActionFields.GetByTableNameFieldName(pcItem.GetTableName,
                                                                                                 pcField.Key.ToString)

                    ' CheckConditionals is the only filter, evaluated against both the triggering
                    ' item and the case.
                    If lcField.CheckConditionals(pcItem, loCase) = True Then

                        Dim actionIdFound = False
                        ' Linear scan with ordinal String.Equals. For example, ActionID 7 is
                        ' staged as "7", and a second field that also maps to action 7 finds "7"
                        ' and is not added again.
                        For Each existingActionId As String In loCase.ActionCollection
                            If String.Equals(existingActionId, lcField.ActionID.ToString()) Then
                                actionIdFound = True
                                Exit For
                            End If
                        Next

                        If actionIdFound = False Then
                            ' The ActionID text is stored as the item, so later code iterating
                            ' ActionCollection reads these strings.
                            loCase.ActionCollection.Add(lcField.ActionID.ToString,
                                                        Nothing, Nothing, Nothing)
                        End If

                        ' Each AutoActionFieldID is recorded once even when it fires for several
                        ' changed fields.
                        If AutoActionIDs.Contains(lcField.AutoActionFieldID) = False Then
                            AutoActionIDs.Add(lcField.AutoActionFieldID)
                        End If
                    End If
                Next

                ' Resets AutoActionFields' added-state after each case for each changed field.
                AutoActionFields.ResetAdded()

            Next

        End While

    End Sub

#End Region

End Class
