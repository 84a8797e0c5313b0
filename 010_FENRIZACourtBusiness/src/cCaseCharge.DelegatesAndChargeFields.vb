Imports System
Imports System.Text
Imports System.Windows.Forms
Imports FENRIZA.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports BMDLInterface
Imports SydeRen
Imports BMTagInterface
Imports BMCreditCardInterface
Imports BMJailInterface


Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements IMultiSelectChildren
#Region " Delegates "
    Public Delegate Sub ChargeStatusChanged_ProsecutorEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub CitationAddedEventHandler(ByVal sender As Object, ByVal e As CitationAddedEventArgs)
    Public Delegate Sub CitationNeededEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub CitationRemovedEventHandler(ByVal sender As Object, ByVal Delete As Boolean)
    Public Delegate Sub ValidationErrorEventHandler(ptitle As String, sender As Object, e As String)
#End Region

    '*Circuit work.


#Region "Charge date validation"
    ''' <summary>
    ''' Returns the messages for a proposed change to pfieldName; an empty string means no
    ''' conflict. buttons is set to OK when a date is being set and to YesNo when it is being
    ''' cleared.
    ''' </summary>
    Public Shared Function ChargeDateIsOK(ByVal pfieldName As String,
             ByVal pcharge As cCaseCharge,
             ByVal pvalue As Object,
             ByRef buttons As MessageBoxButtons) As String
        Dim sb As New System.Text.StringBuilder
        ' pfieldName must be a key of ChargeDateSequences, because it is indexed directly.
        ' ChargeDateRequired, by contrast, is checked with ContainsKey first.
        Dim sequence As Integer = ChargeDateSequences(pfieldName)
        Dim dateValue As DateTime = CDateFromObj(pvalue)

        ' A value at or below DateTime.MinValue is treated as clearing the date.
        If dateValue > DateTime.MinValue Then
            'Check if the date is allowed in the future. 
            buttons = MessageBoxButtons.OK

            If ChargeDateDoNotAllowFuture.Contains(pfieldName) = True Then

                If dateValue > pcharge.GlobalClass.Database.GetCurrentDateTime() Then
                    sb.AppendFormat("{0} cannot be a future date.{1}", pfieldName, vbCrLf)
                End If
            End If

            For Each dependantFieldName As String In ChargeDateSequences.Keys

                ' Fields with a lower sequence must not be later than this date, and fields
                ' with a higher sequence must not be earlier. Fields with the same sequence
                ' are not compared.
                If ChargeDateSequences(dependantFieldName) < sequence Then
                    If dateValue < CDateFromObj(pcharge.FieldByName(dependantFieldName)) Then
                        sb.AppendFormat("{0} cannot precede {1}.{2}", pfieldName, dependantFieldName, vbCrLf)
                    End If
                ElseIf ChargeDateSequences(dependantFieldName) > sequence Then
                    ' An empty later date is skipped, so leaving a later step blank never
                    ' blocks an earlier one.
                    If CDateFromObj(pcharge.FieldByName(dependantFieldName)) > DateTime.MinValue Then
                        If dateValue > CDateFromObj(pcharge.FieldByName(dependantFieldName)) Then
                            sb.AppendFormat("{0} cannot be later than {1}.{2}", pfieldName, dependantFieldName, vbCrLf)
                        End If
                    End If
                End If

            Next

            If ChargeDateRequired.ContainsKey(pfieldName) = True Then
                For Each RequiredDependantFieldName As String In ChargeDateRequired(pfieldName)

                    ' Does the dependant field in question need a value.
                    If Not RequiredDependantFieldName.Contains("|") Then
                        ' Yes, the dependant field doesnt not have constraints.
                        If CDateFromObj(pcharge.FieldByName(RequiredDependantFieldName)) <= DateTime.MinValue Then
                            sb.AppendFormat("{0} must be selected prior to selecting {1}.{2}", RequiredDependantFieldName, pfieldName, vbCrLf)
                        End If
                    Else
                        ' No, the dependant field has constraints.
                        Dim s() As String = Split(RequiredDependantFieldName, "|") ' i.e. HearingDate|AppealDisposeDate

                        'The field in question may require either this dependant field or this one or either


                        If CDateFromObj(pcharge.FieldByName(s(0))) <= DateTime.MinValue AndAlso
                            CDateFromObj(pcharge.FieldByName(s(1))) <= DateTime.MinValue Then

                            sb.AppendFormat("{0} or {1} must be selected prior to selecting {2}.{3}", s(0), s(1), pfieldName, vbCrLf)

                        End If

                        Array.Clear(s, 0, s.Length)
                        Array.Resize(s, 0)
                        s = Nothing
                    End If
                Next
            End If


        Else
            ' Is there a dependant field value that depends on the field being cleared

            buttons = MessageBoxButtons.YesNo
            ' When clearing, every field that lists pfieldName as a prerequisite and still
            ' holds a date is reported.
            For Each dependantFieldName2 As String In ChargeDateRequired.Keys
                For Each RequiredDependantFieldName As String In ChargeDateRequired(dependantFieldName2)
                    ' Does the dependant field in question need a value.
                    If Not RequiredDependantFieldName.Contains("|") Then
                        ' Yes, the dependant field doesnt not have constraints.
                        If RequiredDependantFieldName = pfieldName Then
                            If CDateFromObj(pcharge.FieldByName(dependantFieldName2)) > DateTime.MinValue Then
                                sb.AppendFormat("{0} will need to be cleared before {1} can be cleared.{2}", dependantFieldName2, pfieldName, vbCrLf)
                            End If
                        End If
                    Else
                        ' No, the dependant field has constraints.
                        Dim s() As String = Split(RequiredDependantFieldName, "|") ' i.e. HearingDate|AppealDisposeDate

                        If s(0) = pfieldName Then
                            If CDateFromObj(pcharge.FieldByName(dependantFieldName2)) > DateTime.MinValue Then
                                sb.AppendFormat("{0} will need to be cleared before {1} can be cleared.{2}", dependantFieldName2, pfieldName, vbCrLf)
                            End If
                        End If
                        If s(1) = pfieldName Then
                            If CDateFromObj(pcharge.FieldByName(dependantFieldName2)) > DateTime.MinValue Then
                                sb.AppendFormat("{0} will need to be cleared before {1} can be cleared.{2}", dependantFieldName2, pfieldName, vbCrLf)
                            End If
                        End If

                        Array.Clear(s, 0, s.Length)
                        Array.Resize(s, 0)
                        s = Nothing
                    End If
                Next
            Next

            ' The Yes/No prompt is appended only when at least one dependant date would block
            ' the clear.
            If sb.Length > 0 Then
                sb.AppendLine("")
                sb.AppendLine("Click YES to clear these dependant dates. Click NO to cancel the change.")
            End If

        End If
        Return sb.ToString

    End Function

    ''' <summary>
    ''' Clears every date field that requires pfieldName and raises PropertyChanged for each
    ''' one. Returns False if any step throws.
    ''' </summary>
    Public Shared Function ClearDependantDates(ByVal pfieldName As String,
             ByVal pcharge As cCaseCharge,
             ByVal pparentCase As cCase) As Boolean
        Dim result As Boolean = True
        Try
            Dim dependantFields As List(Of String) = New List(Of String)
            ' Sequences are collected from 10 down to 0, so later dates are cleared before
            ' earlier ones. A field whose sequence is outside 0..10 is never collected or
            ' cleared. Example: sequences 3, 1, 2 are visited as 3, 2, 1.
            Dim key As Integer = 10

            ' Prioritize the deletion order to the property descending sequence. Charge Modify Disposition Flag Message changing of charge date here.
            Do Until key < 0
                For Each d As String In ChargeDateSequences.Keys
                    If ChargeDateSequences.Item(d) = key Then
                        dependantFields.Add(d)
                    End If
                Next
                key -= 1
            Loop

            ' Only fields whose ChargeDateRequired entry names pfieldName are cleared. A field
            ' that requires one of those cleared fields is not itself cleared by this pass.
            For Each dependantFieldName As String In dependantFields
                If ChargeDateRequired.ContainsKey(dependantFieldName) Then
                    For Each RequiredDependantFieldName As String In ChargeDateRequired(dependantFieldName)
                        ' Does the dependant field in question need a value.
                        If Not RequiredDependantFieldName.Contains("|") Then
                            ' Yes, the dependant field doesnt not have constraints.
                            If RequiredDependantFieldName = pfieldName Then
                                ' DateTime.MinValue is the value this class treats as an empty
                                ' date.
                                pcharge.FieldByName(dependantFieldName) = DateTime.MinValue
                                ' The event is raised by hand so listeners see each cleared
                                ' dependant.
                                pcharge.RaiseThePropertyChangedEvent(pcharge, New ComponentModel.PropertyChangedEventArgs(dependantFieldName))
                            End If
                        Else
                            ' No, the dependant field has constraints.
                            Dim s() As String = Split(RequiredDependantFieldName, "|") ' i.e. HearingDate|AppealDisposeDate

                            'The field in question may require either this dependant field or this one or either
                            If s(0) = pfieldName OrElse s(1) = pfieldName Then
                                pcharge.FieldByName(dependantFieldName) = DateTime.MinValue
                                pcharge.RaiseThePropertyChangedEvent(pcharge, New ComponentModel.PropertyChangedEventArgs(dependantFieldName))
                            End If
                            Array.Clear(s, 0, s.Length)
                            Array.Resize(s, 0)
                            s = Nothing
                        End If
                    Next
                End If
            Next
        Catch
            result = False
        End Try

        Return result
    End Function

#End Region


    Private Function GetLookupForCourtActionTaken() _
          As FENRIZA.Court.Business.cLookup


        Dim result As cLookup = Nothing

        ' With no court action code this returns Nothing.
        If Not String.IsNullOrEmpty(Me.CourtActionTaken) Then
            ' The court-type group is tried first, then the generic group. Example: court type
            ' code X looks in "CourtActionTakenX" before "CourtActionTaken".
            Dim foundCourtLookup As cLookup =
                Me.GlobalClass.Lookups.GetByCodeLookupGroup(
                    Me.CourtActionTaken, String.Format("CourtActionTaken{0}", Me.ParentCase.CourtTypeCode))
            If foundCourtLookup Is Nothing Then
                foundCourtLookup = Me.GlobalClass.Lookups.GetByCodeLookupGroup(
                    Me.CourtActionTaken, "CourtActionTaken")
            End If
            result = foundCourtLookup
        End If

        Return result

    End Function

    ''' <summary>
    ''' Uses this charge's Court Action Taken's lookup to determine if it is
    ''' enabled for TCATS.
    ''' </summary>
    ''' <returns>Returns true if the Court Action Taken's lookup is enabled for TCATS.</returns>
    Private Function IsLookupForCourtActionTakenForTCATS() _
         As Boolean

        Dim result As Boolean = False

        Dim courtActionTakenLookup As cLookup =
            Me.GetLookupForCourtActionTaken


        ' A lookup counts as enabled only when it exists and its TCATSCode is non-empty.
        result = courtActionTakenLookup IsNot Nothing AndAlso
                 Not String.IsNullOrEmpty(courtActionTakenLookup.TCATSCode)

        Return result

    End Function

    Public Sub TCATSCitationSave()
        '*Circuit work.
        Dim bValidateChargeForTCATS As Boolean = False
        If Citation IsNot Nothing Then
            '*Circuit work.
            bValidateChargeForTCATS = Me._ValidateChargeForTCATS AndAlso
                                      Me.CaseID = Citation.CaseID AndAlso
                                      IsLookupForCourtActionTakenForTCATS()
        End If

        ' The plain And evaluates both sides. This branch needs a disposed charge with a
        ' citation that is either dirty or flagged for TCATS.
        If (IsDirty OrElse _ValidateChargeForTCATS) And (ChargeIsDisposed AndAlso (Not Citation Is Nothing)) Then ' This charge is about to be disposed. Adjust the Parent Citation TCATS Flag if needed.
            ' If the statute has send to TCATS flag active and the citation ValidateCitationForTCATS flag is active then initiate TCATS update.
            If CurrentPhaseStatute Is Nothing OrElse (Not CurrentPhaseStatute.SendToTCATS) Then Exit Sub

            ' ValidateTCATS(True) recalculates the disposition, so it must run before
            ' MyTCATSDisposition is read.
            Citation.ValidateTCATS(True) ' Validate and Recalculate TCATS Disposition 
            Select Case Citation.MyTCATSDisposition
                Case cCitation.eTCATSDiposition.NoAction
                    If Citation.ValidateCitationForTCATS Then
                        ' A nonzero TCATSLastID means the citation was reported before, so it
                        ' is flagged as an update rather than new.
                        If Citation.TCATSLastID <> 0 Then
                            Citation.TCATSFlag = cCitation.enumTCATSFlag.Update 'TCATS Update
                        Else
                            Citation.TCATSFlag = cCitation.enumTCATSFlag.AddNew 'TCATS New
                        End If
                    End If
                    '*Circuit work.
                    If bValidateChargeForTCATS Then Citation.TCATSDisposition = cCitation.eTCATSDiposition.SingleNoAction
                    Exit Select
                ' This Case has no body, so AddNew does nothing here. A VB Case never falls
                ' through into the Sent branch below.
                Case cCitation.eTCATSDiposition.AddNew
                Case cCitation.eTCATSDiposition.Sent
                    '*Circuit work.
                    If bValidateChargeForTCATS Then Citation.TCATSDisposition = cCitation.eTCATSDiposition.SentSingle
                    Exit Select
                ' Update and any other disposition leave the TCATS flags unchanged, but the
                ' citation is still saved after the Select.
                Case cCitation.eTCATSDiposition.Update
                Case Else
            End Select
            Citation.Save()
        ElseIf IsDirty And ((Not ChargeIsDisposed) AndAlso (Not Citation Is Nothing)) Then
            Select Case Citation.MyTCATSDisposition
                Case cCitation.eTCATSDiposition.NoAction
                    ' nothing to do
                Case cCitation.eTCATSDiposition.AddNew
                    '*Circuit work.
                    If bValidateChargeForTCATS Then Citation.TCATSDisposition = cCitation.eTCATSDiposition.SingleAddNew
                Case cCitation.eTCATSDiposition.Sent
                    ' nothing to do.
                Case cCitation.eTCATSDiposition.Update
                    '' mark the citation as update
                    '*Circuit work.
                    If bValidateChargeForTCATS Then Citation.TCATSDisposition = cCitation.eTCATSDiposition.SingleUpdate
                Case Else
            End Select
            Citation.Save()
        End If

    End Sub
End Class

''' <summary> Custom Event Arguments used by Events used to notify listeners that a <see cref="cCitation"/> has been 
''' added to a <see cref="cCaseDocket"/>. </summary>
Public Class CitationAddedEventArgs
    Inherits System.EventArgs

    ''' <summary> The Citation added. </summary>
    Private _Citation As cCitation = Nothing

    ''' <summary> The Case Docket that the citation was added to. </summary>
    Private _CaseDocket As cCaseDocket = Nothing
    ''' <summary> Creates a new CitationAddedEventArgs. </summary>
    ''' <param name="pcCitation"> The Citation being added to a CaseDocket. </param>
    ''' <param name="pcCaseDocket"> The cCaseDocket that the Citation is being added to. </param>
    Public Sub New(ByVal pcCitation As cCitation, ByVal pcCaseDocket As cCaseDocket)
        _Citation = pcCitation
        _CaseDocket = pcCaseDocket
    End Sub

    Public ReadOnly Property Citation() As cCitation
        Get
            Return _Citation
        End Get
    End Property
    Public ReadOnly Property CaseDocket() As cCaseDocket
        Get
            Return _CaseDocket
        End Get
    End Property
End Class

''' <summary> Maintains state to track each charge data entry field's focus status and initial load. </summary>
Public Class cChargeFields
    Public Sub New()
        _fields = New SortedList(Of String, Boolean)
    End Sub

    Public Property UpdatingChargeFields As Boolean
    Private ReadOnly Property Fields() As SortedList(Of String, Boolean)
        Get
            Return _fields
        End Get
    End Property
    Private _fields As SortedList(Of String, Boolean)

    ''' <summary> Seeds the field tracking collection with valid charge field properties. </summary>
    ''' <param name="chargePhase"> The charge Phase for the fields to be added. </param>
    ''' <remarks> Any fields added to the cCaseCharge object will also need to be added to this list.
    ''' </remarks>
    Public Sub Initialize(chargePhase As String)
        ' Reset runs first so the Add calls below cannot hit a duplicate key, which
        ' SortedList.Add would reject.
        Me.Reset()
        Me.UpdatingChargeFields = True

        Dim bases() As String = {"ChargeLevel", "ChargeDegree", "GeneralOffenseCharacter", "OffenseActivity", "StatuteDescription", "StatuteID"}
        Dim phaseName As String = String.Empty

        ' Any phase code other than I, P or C leaves the prefix empty, so the plain base names
        ' are tracked.
        Select Case chargePhase
            Case "I"
                phaseName = "Initial"
            Case "P"
                phaseName = "Prosecutor"
            Case "C"
                phaseName = "Court"
        End Select
        Dim name As String = String.Empty

        For Each nameBase As String In bases
            ' Example: phase "P" with base "ChargeLevel" gives "ProsecutorChargeLevel", six
            ' names per phase.
            name = String.Format("{0}{1}", phaseName, nameBase)
            Me._fields.Add(name, False)
        Next
    End Sub

    ''' <summary> Resets tracking state and initial load of each charge field. </summary>
    Public Sub Reset()
        Me.Fields.Clear()
        Me.UpdatingChargeFields = False
    End Sub

    ''' <summary> Reports whether a property is one of a charge fields or a used by a charge field. </summary>
    ''' <param name="propertyName"> The case sensitive name of the property  </param>
    ''' <returns> a boolean value indicating whether the property is a charge field or is needed by a charge field.  </returns>
    Function IsChargeField(propertyName As String) As Boolean
        Return Me.Fields.ContainsKey(propertyName)
    End Function

    ''' <summary> Marks the field has updated. </summary>
    ''' <param name="Propertyname"> The field to be updated. </param>
    Public Sub MarkFieldUpdated(Propertyname As String)
        ' Names that are not tracked are ignored rather than added.
        If Me.Fields.ContainsKey(Propertyname) Then Me.Fields(Propertyname) = True
    End Sub

    ''' <summary> Reports whether the specified field has been updated. </summary>
    ''' <param name="propertyName"> The field to check for being updated. </param>
    ''' <returns> True if update; otherwise false. </returns>
    Public Function FieldIsUpDated(propertyName As String) As Boolean
        If Me.Fields.ContainsKey(propertyName) Then
            Return Me.Fields(propertyName)
        Else
            Return False
        End If
    End Function

    ''' <summary> Reports whether all charge fields have been updated. </summary>
    ''' <returns> True if all fields have been marked updated; otherwise false. </returns>
    Public Function AllFieldsAreUpdated() As Boolean
        ' With no tracked fields, such as after Reset or before Initialize, this returns True.
        For Each field As String In Me.Fields.Keys
            If Not Me.Fields(field) Then Return False
        Next

        Return True
    End Function

End Class

''' <summary> Represents lengths of an offense based statute measured in years, months and days. </summary>
Public Class OBTSLengths
    Public Sub New()
        Me.Years = 0
        Me.Months = 0
        Me.Days = 0
    End Sub
    Public Property Years() As Integer
    Public Property Months() As Integer
    Public Property Days() As Integer
End Class
