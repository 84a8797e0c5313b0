' Row class for a charge recommendation; it turns its child provision and condition rows into
' display text, resolves its parent case and moves values between itself and sentence templates.
' Each concatenation property picks a lookup group, using a court-type specific group when one
' exists, and renders each child code through it. ParentCase comes from the owning charge when the
' row sits in a collection; otherwise it loads the charge and opens the case globally, and Dispose
' closes that case. CreateSentenceTemplate and GetUnSavedTemplate copy columns and children into a
' new template, and ApplyTemplate copies template columns back onto this row.
Imports System.Windows.Forms
Imports FENRIZA.SharedRemoting

''' <summary>
''' (tblCaseChargeRecommendation table has no MS_Description Extended Property) - Individual Row Class for the tblCaseChargeRecommendation Table
''' </summary>
<System.ComponentModel.Description("(tblCaseChargeRecommendation table has no MS_Description Extended Property) - Individual Row Class for the tblCaseChargeRecommendation Table")>
Public Class cCaseChargeRecommendation
    Inherits cBaseCaseChargeRecommendation
    Implements IMultiSelectChildren

    ''' <summary>
    ''' Database and global context go to the base class; the child rows and templates built below
    ''' receive the same pair.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()

    End Sub

#Region "Properties"
    ''' <summary>
    ''' Read-only in effect: the setter discards its value. Builds one line per special sentence
    ''' provision in Sequence order. A code found in the lookup group renders as "Code -
    ''' Description" and an unknown code renders as the raw code, so a provision "A1" with
    ''' description "Fine" gives "A1 - Fine". With no children the result is an empty string.
    ''' </summary>
    Public Shadows Property SpecialSentenceProvisions_Concat() As String
        Get
            Dim _returnList As String = ""
            Dim lookupname As String = "SpecialSentenceProvision"

            If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
                ' Lookup groups are compared case-insensitively. With court type "District", group
                ' "SpecialSentenceProvisionDistrict" replaces the generic group only if at least
                ' one lookup in it exists, so court types without their own group fall back to
                ' "SpecialSentenceProvision".
                If GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower = String.Concat(lookupname.ToLower, ParentCase.CourtType.CourtType.ToLower)).Count > 0 Then
                    lookupname = lookupname & ParentCase.CourtType.CourtType
                End If
            End If

            Dim lookups = GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower = lookupname.ToLower).ToList
            Dim lu As cLookup = Nothing
            For Each x In CaseChargeSpecialSentenceProvisions.ToList.OrderBy(Function(y) y.Sequence)
                lu = lookups.Where(Function(z) z.Code.ToLower = x.SpecialSentenceProvision.ToLower).FirstOrDefault
                If lu IsNot Nothing Then
                    ' The newline goes in only once text exists, so entries are separated and
                    ' there is no leading or trailing break.
                    _returnList = _returnList & String.Format("{0}", IIf(_returnList.Length > 0, Environment.NewLine, "")) & lu.Code & " - " & lu.Description
                Else
                    _returnList = _returnList & String.Format("{0}", IIf(_returnList.Length > 0, Environment.NewLine, "")) & x.SpecialSentenceProvision
                End If
            Next
            Return _returnList
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Same rendering as SpecialSentenceProvisions_Concat, applied to sentence provisions ordered
    ''' by Sequence, with "SentenceProvision" as the base lookup group.
    ''' </summary>
    Public Shadows Property SentenceProvisions_Concat() As String
        Get
            Dim _returnList As String = ""
            Dim lookupname As String = "SentenceProvision"

            If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
                If GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower = String.Concat(lookupname.ToLower, ParentCase.CourtType.CourtType.ToLower)).Count > 0 Then
                    lookupname = lookupname & ParentCase.CourtType.CourtType
                End If
            End If

            Dim lookups = GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower = lookupname.ToLower).ToList
            Dim lu As cLookup = Nothing
            For Each x In CaseChargeSentenceProvisions.ToList.OrderBy(Function(y) y.Sequence)
                lu = lookups.Where(Function(z) z.Code.ToLower = x.SentenceProvision.ToLower).FirstOrDefault
                If lu IsNot Nothing Then
                    _returnList = _returnList & String.Format("{0}", IIf(_returnList.Length > 0, Environment.NewLine, "")) & lu.Code & " - " & lu.Description
                Else
                    _returnList = _returnList & String.Format("{0}", IIf(_returnList.Length > 0, Environment.NewLine, "")) & x.SentenceProvision
                End If
            Next
            Return _returnList
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Same rendering as the other concatenations for probation conditions, except that rows keep
    ''' collection order and are not sorted by Sequence.
    ''' </summary>
    Public Shadows Property ProbationConditions_Concat() As String
        Get
            Dim _returnList As String = ""
            Dim lookupname As String = "ProbationCondition"

            If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
                If GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower = String.Concat(lookupname.ToLower, ParentCase.CourtType.CourtType.ToLower)).Count > 0 Then
                    lookupname = lookupname & ParentCase.CourtType.CourtType
                End If
            End If

            Dim lookups = GlobalClass.Lookups.Where(Function(x) x.LookupGroup.ToLower = lookupname.ToLower).ToList
            Dim lu As cLookup = Nothing
            ' Matching on ProbationConditionCode is case-insensitive; codes missing from the group
            ' are written as stored.
            For Each x In CaseChargeProbationConditions.ToList
                lu = lookups.Where(Function(z) z.Code.ToLower = x.ProbationConditionCode.ToLower).FirstOrDefault
                If lu IsNot Nothing Then
                    _returnList = _returnList & String.Format("{0}", IIf(_returnList.Length > 0, Environment.NewLine, "")) & lu.Code & " - " & lu.Description
                Else
                    _returnList = _returnList & String.Format("{0}", IIf(_returnList.Length > 0, Environment.NewLine, "")) & x.ProbationConditionCode
                End If
            Next
            Return _returnList
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' These four overrides return the base collections unchanged so that they also satisfy
    ''' IMultiSelectChildren.
    ''' </summary>
    Public Overrides ReadOnly Property CaseChargeProbationConditions As cCaseChargeProbationConditions Implements IMultiSelectChildren.CaseChargeProbationConditions
        Get
            Return MyBase.CaseChargeProbationConditions
        End Get
    End Property

    Public Overrides ReadOnly Property CaseChargeSentenceProvisions As cCaseChargeSentenceProvisions Implements IMultiSelectChildren.CaseChargeSentenceProvisions
        Get
            Return MyBase.CaseChargeSentenceProvisions
        End Get
    End Property

    Public Overrides ReadOnly Property CaseChargeSpecialSentenceProvisions As cCaseChargeSpecialSentenceProvisions Implements IMultiSelectChildren.CaseChargeSpecialSentenceProvisions
        Get
            Return MyBase.CaseChargeSpecialSentenceProvisions
        End Get
    End Property

    Public Overrides ReadOnly Property CaseChargeSentenceStatuses As cCaseChargeSentenceStatuses Implements IMultiSelectChildren.CaseChargeSentenceStatuses
        Get
            Return MyBase.CaseChargeSentenceStatuses
        End Get
    End Property

    ''' <summary>
    ''' Resolution order: the cached case first, then the owning charge's case through the parent
    ''' collection, then a database load by CaseChargeID. Returns Nothing when none of these
    ''' applies, for example when CaseChargeID is zero or negative.
    ''' </summary>
    Public ReadOnly Property ParentCase As cCase Implements IMultiSelectChildren.ParentCase
        Get
            If _ParentCase Is Nothing Then
                If ParentCollection IsNot Nothing AndAlso ParentCollection.ParentItem IsNot Nothing Then
                    If TypeOf ParentCollection.ParentItem Is cCaseCharge Then
                        ' This case belongs to the owning charge and is not cached, so Dispose
                        ' does not close it.
                        Return DirectCast(ParentCollection.ParentItem, cCaseCharge).ParentCase
                    End If
                End If
            End If

            ' Fallback for a row outside a charge's collection. The case is opened through
            ' GlobalClass and cached, so later reads reuse it and Dispose is responsible for
            ' closing it.
            If _ParentCase Is Nothing AndAlso CaseChargeID > 0 Then
                ' The temporary charge is only needed for its CaseID and is disposed once the case
                ' is opened.
                Using _caseCharge As New cCaseCharge(_DB_, GlobalClass)
                    _caseCharge.Load(CaseChargeID)
                    _ParentCase = GlobalClass.OpenGlobalCase(_caseCharge.CaseID)
                End Using
            End If

            Return _ParentCase
        End Get
    End Property
    Private _ParentCase As cCase = Nothing

#End Region

#Region "Parent Classes"
    ''' <summary>
    ''' Closes the global case only when this row opened it through the CaseChargeID fallback, then
    ''' lets the base class dispose.
    ''' </summary>
    Public Overrides Sub Dispose()
        If _ParentCase IsNot Nothing Then
            GlobalClass.CloseGlobalCase(_ParentCase, True)
        End If

        MyBase.Dispose()
    End Sub
#End Region

#Region "Overrides"

#End Region

#Region "Methodes"

    ''' <summary>
    ''' Prompts for a name and saves a new template holding this row's values and children. Returns
    ''' True once saved and False when the name is blank or the prompt is cancelled. A duplicate
    ''' name either overwrites the existing template or loops back for another name; any other save
    ''' error is rethrown wrapped.
    ''' </summary>
    Public Function CreateSentenceTemplate() As Boolean
        Dim returnVal As Boolean = False
        While True
            Dim templatename As String = InputBox("Please enter a name for this Template:", "Enter Template Name")

            ' InputBox gives an empty string on Cancel, so a cancel and a whitespace-only name
            ' both end the loop with False.
            If templatename Is Nothing OrElse templatename.Trim = String.Empty Then
                returnVal = False
                Exit While
            End If

            ' A fresh template is built on every pass, so a rejected duplicate leaves nothing
            ' carried into the next attempt.
            Dim newTemplate As cSentenceTemplate = GlobalClass.SentenceTemplates.CreateNew
            newTemplate.TemplateName = templatename

            If ParentCaseChargeRecommendations IsNot Nothing AndAlso ParentCaseChargeRecommendations.ParentCaseCharge IsNot Nothing AndAlso ParentCaseChargeRecommendations.ParentCaseCharge.ParentCase IsNot Nothing Then
                newTemplate.CourtTypeID = ParentCaseChargeRecommendations.ParentCaseCharge.ParentCase.CourtTypeID
            End If
            If ParentCaseChargeRecommendations IsNot Nothing AndAlso ParentCaseChargeRecommendations.ParentCaseCharge IsNot Nothing Then
                newTemplate.StatuteID = ParentCaseChargeRecommendations.ParentCaseCharge.CurrentPhaseStatuteID
            End If
            ' Setting entries are compared as split, with no trimming. A column is copied only
            ' when it is absent from this list and also exists on this row.
            Dim ProsecutorRecommendationExcludeFields() As String = GlobalClass.Settings.ProsecutorRecommendationExcludeFields.Split(","c)
            Dim cols As System.Collections.ArrayList = newTemplate.DBColumnProperties
            For Each col As System.ComponentModel.PropertyDescriptor In cols
                If Not ProsecutorRecommendationExcludeFields.Contains(col.Name) Then
                    If FieldExists(col.Name) Then
                        newTemplate.FieldByName(col.Name) = FieldByName(col.Name)
                    End If
                End If
            Next
            cols.Clear()
            cols = Nothing
            ' The copy would otherwise bring this recommendation's date and recommender into the
            ' template; CDate(Nothing) yields the minimum date value.
            newTemplate.RecommendationDate = CDate(Nothing)
            newTemplate.RecommendedByID = 0



            ' Each child is copied into a new object, so the template's child rows are separate
            ' from this row's.
            For Each itm In Me.CaseChargeSentenceProvisions
                Dim child = New cCaseChargeSentenceProvision(_DB_, GlobalClass)
                itm.CopyTo(child, Nothing)
                newTemplate.SentenceProvisions.Add(child)
            Next

            For Each itm In Me.CaseChargeSpecialSentenceProvisions
                Dim child = New cCaseChargeSpecialSentenceProvision(_DB_, GlobalClass)
                itm.CopyTo(child, Nothing)
                newTemplate.SpecialSentenceProvisions.Add(child)
            Next

            For Each itm In Me.CaseChargeProbationConditions
                Dim child = New cCaseChargeProbationCondition(_DB_, GlobalClass)
                itm.CopyTo(child, Nothing)
                newTemplate.CCProbationConditions.Add(child)
            Next

            For Each itm In Me.CaseChargeSentenceStatuses
                Dim child = New cCaseChargeSentenceStatus(_DB_, GlobalClass)
                itm.CopyTo(child, Nothing)
                newTemplate.SentenceStatuses.Add(child)
            Next

            Try
                ' Error display is suppressed during the save so that a duplicate-name failure can
                ' be handled here. Finally restores the flag on every exit, including a rethrow.
                GlobalClass.DontShowError = True
                newTemplate.Save()
                returnVal = True
                Exit While
            Catch ex As Exception
                ' Duplicate names are detected only by the word "duplicate" in the exception
                ' message; other wording falls to the rethrow branch.
                If ex.Message.ToLower.IndexOf("duplicate") > -1 Then
                    ' Yes overwrites the existing template. No leaves the loop running, so the
                    ' user is asked for another name.
                    If MessageBox.Show("Template Name: " & newTemplate.TemplateName & " already exists, Do you want to replace this templates values or create another template with a different name?" & vbCrLf & vbCrLf & "Click 'Yes' to replace the values of the existing template" & vbCrLf & "Click 'No' to choose a different name", "Template Name Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        GlobalClass.DontShowError = False
                        newTemplate.SuppressDirty = True
                        ' Looks up the existing template's ID by name, doubling single quotes so
                        ' names containing apostrophes still match. The ID is assigned with dirty
                        ' tracking suppressed, and the second save is aimed at the row that
                        ' already holds that name.
                        newTemplate.SentenceTemplateID = CInt(GlobalClass.Database.ExecuteScalar("select SentenceTemplateID from  tblSentenceTemplate where templatename= '" & newTemplate.TemplateName.Replace("'", "''") & "'"))
                        newTemplate.Save()
                        newTemplate.SuppressDirty = False
                        returnVal = True
                        Exit While
                    End If
                Else
                    GlobalClass.DontShowError = False

                    ' Reaching here skips Exit While, so the wrapped exception leaves the method
                    ' with the original as its inner exception.
                    Throw New Exception("Failed Creating Template", ex)
                End If
            Finally
                GlobalClass.DontShowError = False
            End Try
        End While
        Return returnVal

    End Function

    ''' <summary>
    ''' Builds the same template as CreateSentenceTemplate without saving it or prompting, under the
    ''' fixed name "unsaved". Unlike CreateSentenceTemplate, it does not clear RecommendationDate or
    ''' RecommendedByID, and the charge's statute goes to CourtStatuteID instead of StatuteID.
    ''' </summary>
    Public Function GetUnSavedTemplate() As cSentenceTemplate
        Dim returnVal As cSentenceTemplate = GlobalClass.SentenceTemplates.CreateNew
        returnVal.TemplateName = "unsaved"

        If ParentCaseChargeRecommendations IsNot Nothing AndAlso ParentCaseChargeRecommendations.ParentCaseCharge IsNot Nothing AndAlso ParentCaseChargeRecommendations.ParentCaseCharge.ParentCase IsNot Nothing Then
            returnVal.CourtTypeID = ParentCaseChargeRecommendations.ParentCaseCharge.ParentCase.CourtTypeID
        End If
        If ParentCaseChargeRecommendations IsNot Nothing AndAlso ParentCaseChargeRecommendations.ParentCaseCharge IsNot Nothing Then
            returnVal.CourtStatuteID = ParentCaseChargeRecommendations.ParentCaseCharge.CurrentPhaseStatuteID
        End If
        Dim ProsecutorRecommendationExcludeFields() As String = GlobalClass.Settings.ProsecutorRecommendationExcludeFields.Split(","c)
        Dim cols As System.Collections.ArrayList = returnVal.DBColumnProperties
        For Each col As System.ComponentModel.PropertyDescriptor In cols
            If Not ProsecutorRecommendationExcludeFields.Contains(col.Name) Then
                If FieldExists(col.Name) Then
                    returnVal.FieldByName(col.Name) = FieldByName(col.Name)
                End If
            End If
        Next
        cols.Clear()
        cols = Nothing

        ' Children are copied into new objects here as well, so changing the returned template
        ' does not alter this row's collections.
        For Each itm In Me.CaseChargeSentenceProvisions
            Dim child = New cCaseChargeSentenceProvision(_DB_, GlobalClass)
            itm.CopyTo(child, Nothing)
            returnVal.SentenceProvisions.Add(child)
        Next

        For Each itm In Me.CaseChargeSpecialSentenceProvisions
            Dim child = New cCaseChargeSpecialSentenceProvision(_DB_, GlobalClass)
            itm.CopyTo(child, Nothing)
            returnVal.SpecialSentenceProvisions.Add(child)
        Next

        For Each itm In Me.CaseChargeProbationConditions
            Dim child = New cCaseChargeProbationCondition(_DB_, GlobalClass)
            itm.CopyTo(child, Nothing)
            returnVal.CCProbationConditions.Add(child)
        Next

        For Each itm In Me.CaseChargeSentenceStatuses
            Dim child = New cCaseChargeSentenceStatus(_DB_, GlobalClass)
            itm.CopyTo(child, Nothing)
            returnVal.SentenceStatuses.Add(child)
        Next
        Return returnVal
    End Function

    ''' <summary>
    ''' Stamps this row with the current time and the logged-in party, then copies every template
    ''' column this row also has, except those in the skip list. Child collections are not copied
    ''' from the template.
    ''' </summary>
    Public Sub ApplyTemplate(ByVal temp As cSentenceTemplate)
        RecommendationDate = Now()
        RecommendedByID = GlobalClass.LoggedInParty.PartyID

        ' The skip list protects the row's keys, parent charge link, statute, active flag, audit
        ' columns and the date and recommender just set above from being overwritten by template
        ' values.
        Dim SkipFieldMove() As String = {"CaseChargeRecommendationID", "CaseChargeID", "CourtStatuteID", "Active", "RecommendationDate", "RecommendedByID", "CreateByUserID", "CreateDate", "ModifyByUserID", "ModifyDate"}
        Dim cols As System.Collections.ArrayList = temp.DBColumnProperties
        For Each col As System.ComponentModel.PropertyDescriptor In cols
            If Not SkipFieldMove.Contains(col.Name) Then
                If FieldExists(col.Name) Then
                    Me.FieldByName(col.Name) = temp.FieldByName(col.Name)
                End If
            End If
        Next
        cols.Clear()
        cols = Nothing

    End Sub
#End Region

End Class
