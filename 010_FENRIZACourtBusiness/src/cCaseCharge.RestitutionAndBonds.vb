#Region " Option Statements & Imports "

Option Explicit On

Imports FENRIZA.COMLib
Imports ciCommon = FENRIZA.Interfaces.CommonInterfaces
Imports FENRIZA.CourtConstants
Imports cciConstants = FENRIZA.CourtConstants.cConstants
Imports FENRIZA.CourtConstants.IDGeneratorInterface
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports FENRIZA.SydeRen
Imports FENRIZA.BMDLInterface
Imports System.Linq
Imports System.Collections.Generic
Imports System.Text
Imports FENRIZA.Interfaces
Imports BusinessLayerBuilderInterface

#End Region

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements Business.IMultiSelectChildren

#Region " Class Level Variables "

    ''' <summary>
    ''' Restitution linked to this charge, held in a field declared WithEvents so the ChildChanged,
    ''' PropertyChanged, NewChildSaved and ChildRemoved handlers below fire for whichever instance
    ''' is assigned. The Restitution getter fills it lazily, and the setter clears or replaces it.
    ''' </summary>
    Private Shadows WithEvents _Restitution As cRestitution

#End Region

#Region " Class Properties "


#Region " Docket Text Properties "

    ''' <summary>
    ''' Builds the sentence-provision docket block: up to five SentenceProvision codes and then
    ''' seven SpecialSentenceProvision codes, in that fixed order, one line each. The result is an
    ''' empty string when nothing qualifies. For example, with ChargeCount 7 and one recognised
    ''' provision, it returns "SENTENCE PROVISION - &lt;lookup description&gt; - CHRG 007" followed
    ''' by CRLF.
    ''' </summary>
    Public ReadOnly Property Docket_SentenceProvisions() As String
        Get
            ' {0} takes the lookup description, {1} the zero-padded count and {2} a CRLF, so every
            ' appended entry ends its own line and entries can be concatenated directly.
            Dim sDocketText As String = "SENTENCE PROVISION - {0} - CHRG {1}{2}"
            Dim sTextItem As New StringBuilder
            'First pad the ChargeCounts
            Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))
            'Check for probable fields
            Dim bContinue As Boolean = True
            ' In change-only docket mode, a provision is written only if its own field changed
            ' since load. Otherwise every filled provision is written. Each of the twelve blocks
            ' below resets bContinue and repeats this gate for its own field name.
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SentenceProvision1") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                ' An empty code means the slot is unused and produces no line.
                If SentenceProvision1.Length > 0 Then
                    ' A code that the SentenceProvision lookup does not resolve is skipped without
                    ' error. The lookup runs a second time to fetch the description.
                    If ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision1, "SentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision1, "SentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SentenceProvision2") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SentenceProvision2.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision2, "SentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision2, "SentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SentenceProvision3") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SentenceProvision3.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision3, "SentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision3, "SentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SentenceProvision4") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SentenceProvision4.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision4, "SentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision4, "SentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SentenceProvision5") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SentenceProvision5.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision5, "SentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SentenceProvision5, "SentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            ' Special provisions resolve against the separate "SpecialSentenceProvision" lookup
            ' category but use the same line template as the ordinary provisions.
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SpecialSentenceProvision1") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SpecialSentenceProvision1.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision1, "SpecialSentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision1, "SpecialSentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SpecialSentenceProvision2") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SpecialSentenceProvision2.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision2, "SpecialSentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision2, "SpecialSentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SpecialSentenceProvision3") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SpecialSentenceProvision3.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision3, "SpecialSentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision3, "SpecialSentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SpecialSentenceProvision4") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SpecialSentenceProvision4.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision4, "SpecialSentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision4, "SpecialSentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SpecialSentenceProvision5") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SpecialSentenceProvision5.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision5, "SpecialSentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision5, "SpecialSentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SpecialSentenceProvision6") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SpecialSentenceProvision6.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision6, "SpecialSentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision6, "SpecialSentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            bContinue = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("SpecialSentenceProvision7") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If SpecialSentenceProvision7.Length > 0 Then
                    If ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision7, "SpecialSentenceProvision") IsNot Nothing Then
                        sTextItem.Append(String.Format(sDocketText, ParentCase.GlobalClass.Lookups.GetByCode(SpecialSentenceProvision7, "SpecialSentenceProvision").Description, sChargeCount, vbCrLf))
                    End If
                End If
            End If

            ' Entries come out in field order, not in the order they were changed.
            Return sTextItem.ToString

        End Get
    End Property

    ''' <summary>
    ''' Produces at most one failure-terms line, and only when FailureTermDays is above zero. The
    ''' line is "FAILURE TERMS - {days} DAYS {credit text} - {padded count}" plus CRLF. For example,
    ''' 30 days, 5 credit days and count 2 give "FAILURE TERMS - 30 DAYS WITH 5 DAYS CREDIT TIME
    ''' SERVED - 002". With zero credit days the credit text is empty, leaving two spaces before the
    ''' dash.
    ''' </summary>
    Public ReadOnly Property Docket_FailureTerms() As String
        Get
            ''//** FAILURE TERMS - {3} DAYS {4} - {0} ONLY GENERATED ON FAILURE TERM DAYS IS NOT ZERO PRECISELY
            Dim sTextItem As New StringBuilder

            ''{0}: Charge Count
            Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))

            Dim bContinue As Boolean = True
            ' HasAnyOfFieldChanged takes a comma-separated list, so a change to either the days or
            ' the credit field re-emits the whole line.
            If DocketSentencingChangesOnly AndAlso HasAnyOfFieldChanged("FailureTermDays,FailureTermCreditTimeServed") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If FailureTermDays > 0 Then
                    ''{4}: Credit Time
                    Dim sTempCreditDays As String = String.Empty
                    If Me.FailureTermCreditTimeServed > 0 Then
                        sTempCreditDays = String.Format("WITH {0} DAYS CREDIT TIME SERVED", Me.FailureTermCreditTimeServed)
                    End If
                    ' The actual placeholders are {0} days, {1} credit text, {2} padded count and
                    ' {3} line break. Unlike the provision lines, there is no "CHRG" prefix.
                    sTextItem.Append(String.Format("FAILURE TERMS - {0} DAYS {1} - {2}{3}", Me.FailureTermDays.ToString, sTempCreditDays, sChargeCount, vbCrLf))
                End If
            End If

            Return sTextItem.ToString

        End Get
    End Property

    ''' <summary>
    ''' Emits "GUIDELINES WAIVED - nnn" only when the flag is set and, in change-only mode, the flag
    ''' changed. Switching the flag off yields an empty string rather than a reversal line.
    ''' </summary>
    Public ReadOnly Property Docket_GuidelinesWaived() As String
        Get
            Dim sTextItem As New StringBuilder
            Dim bContinue As Boolean = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("GuidelinesWaived") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                ' The padded count is computed only inside the gate, because it is needed only
                ' when a line may be written.
                Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))
                If GuidelinesWaived Then sTextItem.AppendFormat("GUIDELINES WAIVED - {0}{1}", sChargeCount, vbCrLf)
            End If
            Return sTextItem.ToString
        End Get
    End Property

    ''' <summary>
    ''' Same gate-then-flag pattern as the other boolean docket lines, producing "DL REEXAM REQUIRED
    ''' - nnn".
    ''' </summary>
    Public ReadOnly Property Docket_DLReExam() As String
        Get
            ''Generate the DL REEXAM line only if user requests the information
            Dim sTextItem As New StringBuilder
            Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))
            Dim bContinue As Boolean = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("DLReExam") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If DLReExam Then
                    sTextItem.AppendFormat("DL REEXAM REQUIRED - {0}{1}", sChargeCount, vbCrLf)
                End If
            End If

            Return sTextItem.ToString
        End Get
    End Property

    ''' <summary>
    ''' Produces "DL RECEIVED BY COURT - nnn" when LicenseReceivedByCourt is set. In change-only
    ''' mode it does so only if that field changed.
    ''' </summary>
    Public ReadOnly Property Docket_LicenseReceivedByCourt() As String
        Get
            ''Generate the DL RECEIVED BY COURT line only if user requests the information
            Dim sTextItem As New StringBuilder
            Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))
            Dim bContinue As Boolean = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("LicenseReceivedByCourt") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If LicenseReceivedByCourt Then
                    sTextItem.AppendFormat("DL RECEIVED BY COURT - {0}{1}", sChargeCount, vbCrLf)
                End If
            End If

            Return sTextItem.ToString
        End Get
    End Property

    ''' <summary>
    ''' Produces "JUDICIAL WARNING - nnn" under the same change-only gate. A cleared flag produces
    ''' nothing.
    ''' </summary>
    Public ReadOnly Property Docket_JudicialWarning() As String
        Get
            Dim sTextItem As New StringBuilder
            Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))
            Dim bContinue As Boolean = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("JudicialWarning") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If JudicialWarning Then
                    sTextItem.AppendFormat("JUDICIAL WARNING - {0}{1}", sChargeCount, vbCrLf)
                End If
            End If
            Return sTextItem.ToString
        End Get
    End Property


    ''' <summary>
    ''' Produces "ALTERNATIVE COURT SANCTION - nnn" when the flag is True and passes the change-only
    ''' gate.
    ''' </summary>
    Public ReadOnly Property Docket_AlternativeCourtSanction() As String
        Get
            Dim sTextItem As New StringBuilder
            Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))
            Dim bContinue As Boolean = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("AlternativeCourtSanction") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If AlternativeCourtSanction = True Then
                    sTextItem.AppendFormat("ALTERNATIVE COURT SANCTION - {0}{1}", sChargeCount, vbCrLf)
                End If
            End If
            Return sTextItem.ToString
        End Get
    End Property

    ''' <summary>
    ''' Produces "NON-JUDICIAL - nnn" when the flag is True and passes the change-only gate. Like
    ''' the other docket properties, it returns an empty string rather than Nothing when no line is
    ''' written.
    ''' </summary>
    Public ReadOnly Property Docket_NonJudicial() As String
        Get
            Dim sTextItem As New StringBuilder
            Dim sChargeCount As String = System.Convert.ToString(Me.ChargeCount).PadLeft(3, Convert.ToChar("0"))
            Dim bContinue As Boolean = True
            If DocketSentencingChangesOnly AndAlso HasFieldChanged("NonJudicial") = False Then
                bContinue = False
            End If
            If bContinue = True Then
                If NonJudicial = True Then
                    sTextItem.AppendFormat("NON-JUDICIAL - {0}{1}", sChargeCount, vbCrLf)
                End If
            End If
            Return sTextItem.ToString

        End Get
    End Property

#End Region

    Public Property Temporary() As Boolean
        Get
            Return _temporary
        End Get
        Set(ByVal value As Boolean)
            ' The assignment happens only when the value differs, so writing the current value
            ' again is a no-op.
            If _temporary <> value Then _temporary = value
        End Set
    End Property

    ''' <summary>
    ''' Short label built from the current-phase statute, e.g. phase "C", statute code X and its
    ''' description give "Phase C (X) description". A charge with no current-phase statute reads
    ''' "(Charge Not Filed)".
    ''' </summary>
    Public ReadOnly Property SummaryText() As String
        Get
            Dim sResult As String = ""
            Dim oStatute As cStatute = CurrentPhaseStatute
            If oStatute Is Nothing = False Then
                sResult = "Phase " & ChargePhase & " (" & oStatute.UserDefinedCode & ") " & CurrentPhaseStatuteDescription
            Else
                sResult = "(Charge Not Filed)"
            End If
            Return sResult
        End Get
    End Property

    ''' <summary>
    ''' Same as SummaryText but without the phase prefix: "(code) description", or "(Charge Not
    ''' Filed)" when there is no current-phase statute.
    ''' </summary>
    Public ReadOnly Property SummaryDescription() As String
        Get
            Dim sResult As String = ""
            Dim oStatute As cStatute = CurrentPhaseStatute
            If oStatute Is Nothing = False Then
                sResult = "(" & oStatute.UserDefinedCode & ") " & CurrentPhaseStatuteDescription
            Else
                sResult = "(Charge Not Filed)"
            End If
            Return sResult
        End Get
    End Property

    ''' <summary>
    ''' Label that includes the count. When the GeneralChargeDescription setting is non-empty, that
    ''' template is evaluated against this charge by the parser. Otherwise, or if the parser throws,
    ''' the fixed format is used.
    ''' </summary>
    Public ReadOnly Property SummaryTextWithCount() As String
        Get
            Dim sResult As String = ""
            Dim oStatute As cStatute = CurrentPhaseStatute
            If oStatute Is Nothing = False Then

                '//*** User might define a format style for the general charge description
                If GlobalClass.Settings.GeneralChargeDescription <> String.Empty Then
                    ' The parser's OwnerObject is this charge, so the template's fields resolve
                    ' against this instance.
                    Dim oParser As New ElvaRo.FENRIZAParser(False, False)
                    Try
                        oParser.OwnerObject = Me
                        oParser.Text = GlobalClass.Settings.GeneralChargeDescription
                        sResult = oParser.Run(False, True)
                    Catch ex As Exception
                        ' Fallback order differs from the argument order: {0} count, {1} phase,
                        ' {4} status, {2} statute code, {3} description. For example, count 1,
                        ' phase "P" and status S give "Count 1: Phase P (S) -- (code)
                        ' description".
                        sResult = String.Format("Count {0}: Phase {1} ({4}) -- ({2}) {3}", ChargeCount, ChargePhase, oStatute.UserDefinedCode, CurrentPhaseStatuteDescription, ChargeStatus)
                    End Try
                    ' Dispose is reached on both paths, because the Catch swallows any parser
                    ' exception.
                    oParser.Dispose()
                Else
                    sResult = String.Format("Count {0}: Phase {1} ({4}) -- ({2}) {3}", ChargeCount, ChargePhase, oStatute.UserDefinedCode, CurrentPhaseStatuteDescription, ChargeStatus)
                End If

            Else
                sResult = "(Charge Not Filed)"
            End If
            Return sResult
        End Get
    End Property

    ''' <summary>
    '''returns the charge status based on the current phase affected by the charge.
    ''' </summary>
    Public ReadOnly Property ChargeStatus() As String
        Get
            ' Picks the status column that matches the derived phase. Because ChargePhase
            ' recomputes itself on every read, the status follows whichever statute ID is set at
            ' the time. An unknown or empty phase gives an empty string.
            Select Case Me.ChargePhase
                Case "I"
                    Return Me.InitialChargeStatus
                Case "P"
                    Return Me.ProsecutorChargeStatus
                Case "C"
                    Return Me.CourtChargeStatus
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The getter derives the phase from the most advanced statute ID present: court beats
    ''' prosecutor, which beats initial. For example, CourtStatuteID 0 with ProsecutorStatuteID 15
    ''' gives "P". It writes the result into the base property before returning it, so a value
    ''' stored through the setter lasts only until the next read.
    ''' </summary>
    Public Overrides Property ChargePhase() As String
        Get
            If Me.CourtStatuteID > 0 Then
                MyBase.ChargePhase = "C"
            ElseIf Me.ProsecutorStatuteID > 0 Then
                MyBase.ChargePhase = "P"
            ElseIf Me.InitialStatuteID > 0 Then
                MyBase.ChargePhase = "I"
            Else
                MyBase.ChargePhase = ""
            End If
            Return MyBase.ChargePhase
        End Get
        Set(ByVal Value As String)
            MyBase.ChargePhase = Value
        End Set
    End Property

    ''' <summary>
    ''' Lazily opens the restitution through GlobalClass when an ID is set and nothing is cached. It
    ''' also makes sure the restitution's ParentCollection points at this charge's collection.
    ''' </summary>
    Public Property Restitution() As cRestitution
        Get
            If _Restitution Is Nothing AndAlso Me.RestitutionID > 0 Then
                Dim bRestitutionReferenced As Boolean = False
                ' The flag is set when GlobalClass reports the ID as not yet referenced. It is
                ' checked before OpenGlobalRestitution, so the first charge to open an
                ' unreferenced restitution records itself as MasterCaseChargeID. Master status
                ' decides which charge fans changes out to other cases.
                If GlobalClass.RestitutionIsReferenced(Me.RestitutionID) = False Then bRestitutionReferenced = True
                _Restitution = GlobalClass.OpenGlobalRestitution(Me.RestitutionID)
                If bRestitutionReferenced Then
                    '//This charge must be 'in' a restitution, otherwise where did it come from?
                    _Restitution.MasterCaseChargeID = Me.CaseChargeID
                End If
            End If
            If _Restitution IsNot Nothing Then
                If _Restitution.ParentCollection Is Nothing Then _Restitution.ParentCollection = Me.ParentCaseCharges
            End If
            Return _Restitution
        End Get
        Set(ByVal value As cRestitution)
            ' Assigning a restitution first deletes the unpaid fees tied to the previous one; the
            ' Me.Restitution check can itself trigger the lazy load. It then stores the new ID and
            ' clears the cache. That way SynchronizeCaseFees reaches the new restitution through
            ' the lazy getter, and the passed instance is cached afterwards.
            If value IsNot Nothing Then
                '//If Master Restitution is to be updated, System will delete CaseFee for existing RestitutionId updated by User
                If Me.Restitution IsNot Nothing Then DeleteCaseFeesIfApplicable()
                '//A  restitution has been set, update the reference ID.
                Me.RestitutionID = value.RestitutionID
                '//To prevent generation of a fee based on restitution amount.
                Me._Restitution = Nothing
                ' Runs while RestitutionID already holds the new ID, so fees are created or
                ' relinked for the new restitution's details.
                SynchronizeCaseFees()
            Else
                'user clicked remove from restitutions
                DeleteCaseFeesIfApplicable()
                '//Only remove the reference of the restitution to this charge
                Me.RestitutionID = 0
            End If
            ' Replaces whatever the lazy load cached during synchronisation with the instance the
            ' caller supplied.
            _Restitution = value
            If _Restitution IsNot Nothing Then
                _Restitution.ParentCollection = Me.ParentCaseCharges
            End If
        End Set
    End Property

    ''' <summary>
    ''' Deletes this case's fees that belong to the current RestitutionID and have AmountPaid of 0.
    ''' Fees with any payment are kept. It returns without doing anything when the charge has no
    ''' parent case or the ID is 0, so callers must run it before clearing RestitutionID.
    ''' </summary>
    Private Sub DeleteCaseFeesIfApplicable()
        If ParentCaseCharges Is Nothing = False AndAlso ParentCaseCharges.ParentCase Is Nothing = False Then
            If Me.RestitutionID = 0 Then Exit Sub '//need to be able to attach this CaseCharge to this Case Fee index
            '//remove any outstanding balances for the ending restitution Id.
            Dim iMaxIndex As Integer = (ParentCaseCharges.ParentCase.CaseFees.Count - 1)
            ' The loop walks from the last index down to 0, e.g. Count 3 visits 2, 1 and 0. If
            ' Delete takes an item out of CaseFees, the indices still to be visited stay valid.
            Dim i As Integer = iMaxIndex
            Do Until i < 0
                If ParentCaseCharges.ParentCase.CaseFees.Items(i).RestitutionID = Me.RestitutionID AndAlso ParentCaseCharges.ParentCase.CaseFees.Items(i).AmountPaid = 0 Then ParentCaseCharges.ParentCase.CaseFees.Items(i).Delete()
                i -= 1
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Makes this case's fees match the restitution's details. An existing fee with the same
    ''' restitution and detail IDs is relinked, and a missing fee is created only when fee creation
    ''' is enabled. If this charge is the restitution's master, the same sync is then run and saved
    ''' in every other responsible case.
    ''' </summary>
    Public Sub SynchronizeCaseFees()

        If ParentCaseCharges Is Nothing = False AndAlso ParentCaseCharges.ParentCase Is Nothing = False Then

            ' Reading Me.Restitution may lazily open the restitution, so this check also loads it.
            If Me.Restitution Is Nothing Then Exit Sub '//need to be able to attach this CaseCharge to this Case Fee index

            Dim bDetailAlreadyAssigned As Boolean = False

            '//Create a new fee for every detail in the Restitution.
            For Each li As cRestitutionDetail In Me.Restitution.RestitutionDetails
                ' The flag is reset for each detail, so each detail is matched independently. At
                ' most one fee per detail is relinked, because the inner loop exits on the first
                ' match.
                bDetailAlreadyAssigned = False
                For Each oCaseFee As cCaseFee In ParentCaseCharges.ParentCase.CaseFees
                    If oCaseFee.RestitutionID = li.RestitutionID AndAlso oCaseFee.RestitutionDetailID = li.RestitutionDetailID Then
                        oCaseFee.Restitution = Me.Restitution
                        bDetailAlreadyAssigned = True
                        Exit For
                    End If
                Next
                If bDetailAlreadyAssigned = False Then
                    ' Fees are created when any one of three switches is on: the global setting,
                    ' this charge's bSynchronizeRestitutionFees flag, or
                    ' RestitutionFeesAreCreated.
                    If GlobalClass.Settings.AutoCreateRestitutionFees OrElse bSynchronizeRestitutionFees OrElse RestitutionFeesAreCreated Then
                        ' The fee code comes from the case's court type. The new fee carries the
                        ' charge, restitution and detail IDs, which is how later lookups match it.
                        With ParentCaseCharges.ParentCase.CaseFees.AddCaseFee(ParentCaseCharges.ParentCase.CourtType.RestitutionFeeID, Nothing)
                            .CaseChargeID = Me.CaseChargeID
                            .RestitutionID = Me.RestitutionID
                            .RestitutionDetailID = li.RestitutionDetailID
                            .Restitution = Me.Restitution
                            .RestitutionDetail = li
                            .BaseFineAmount = li.RestitutionAmount
                            ' BaseFineAmount is set first so TotalFee reflects the detail amount
                            ' before it is copied. Outstanding is total minus paid, e.g. a
                            ' TotalFee of 150 with AmountPaid 0 leaves 150 outstanding.
                            .RestitutionTotalFee = .TotalFee
                            .RestitutionAmountPaid = .AmountPaid
                            .RestitutionAmountOutstanding = .RestitutionTotalFee - .RestitutionAmountPaid
                            .RestitutionPaymentPriority = li.PaymentPriority
                            .Save()
                        End With
                    End If
                End If
            Next

            '//If there are any "child" cases, then synchronize those as well.
            If Me.Restitution.MasterCaseChargeID = Me.CaseChargeID Then
                '//We are the master of this restitution. Any charges that reference it as their
                '//restitution need to be updated
                Dim oCourtCase As cCase = Nothing
                ' Each other responsible case is opened, the charge pointing at this restitution
                ' receives the same sync flag and runs its own SynchronizeCaseFees, and then the
                ' case, its charges and its fees are saved before the case is closed. This
                ' charge's own case is skipped because it was handled above.
                For Each iCaseID As Integer In Me.Restitution.ResponsibleCases
                    If iCaseID <> Me.CaseID Then
                        oCourtCase = Me.GlobalClass.OpenGlobalCase(iCaseID)
                        oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID).bSynchronizeRestitutionFees = Me.bSynchronizeRestitutionFees
                        oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID).SynchronizeCaseFees()
                        oCourtCase.Save()
                        oCourtCase.CaseCharges.Save()
                        oCourtCase.CaseFees.Save()
                        Me.GlobalClass.CloseGlobalCase(oCourtCase, False)
                    End If
                Next
            End If
        End If
    End Sub

    '//Update the CaseFee if the user updates the Restitution
    Public Sub _Restitution_ChildChanged(ByVal sender As Object, ByVal e As SharedRemoting.BaseItemChangedEventArgs) Handles _Restitution.ChildChanged
        ' Only a RestitutionAmount change on a detail matters here. Fees are matched by
        ' RestitutionDetailID alone.
        If TypeOf (e.Item) Is cRestitutionDetail AndAlso e.PropertyName = "RestitutionAmount" Then
            Dim oDetail As cRestitutionDetail = CType(e.Item, cRestitutionDetail)
            If Me.ParentCaseCharges Is Nothing = False AndAlso Me.ParentCaseCharges.ParentCase Is Nothing = False Then
                For Each li As cCaseFee In Me.ParentCaseCharges.ParentCase.CaseFees
                    '//Was the fee matching this detail amount? 
                    If li.RestitutionDetailID = oDetail.RestitutionDetailID Then
                        ' The comparison is taken before BaseFineAmount changes. A fee whose
                        ' restitution total still equalled its TotalFee is treated as untouched
                        ' and gets its totals re-derived, e.g. 100/100 becomes 120/120 when the
                        ' amount rises to 120. A fee whose restitution total had diverged, say 90
                        ' against 100, keeps it, and only BaseFineAmount moves.
                        Dim bFeeMatchedDetailAmount As Boolean = (li.RestitutionTotalFee = li.TotalFee)
                        li.BaseFineAmount = oDetail.RestitutionAmount
                        If bFeeMatchedDetailAmount = True Then
                            li.RestitutionTotalFee = li.TotalFee
                            li.RestitutionAmountOutstanding = li.RestitutionTotalFee - li.RestitutionAmountPaid
                        End If
                    End If
                Next
            End If
            ' As master, the charge replays the same event on the matching charge in every other
            ' responsible case, then saves the case, its charges and its fees. The replayed call
            ' fans out again only where that charge is itself recorded as master.
            If Me.Restitution.MasterCaseChargeID = Me.CaseChargeID Then
                '//We are the master of this restitution. Any charges that reference it as their
                '//restitution need to be updated
                Dim oCourtCase As cCase = Nothing
                For Each iCaseID As Integer In Me.Restitution.ResponsibleCases
                    If iCaseID <> Me.CaseID Then
                        oCourtCase = Me.GlobalClass.OpenGlobalCase(iCaseID)
                        oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID).bSynchronizeRestitutionFees = Me.bSynchronizeRestitutionFees
                        oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID)._Restitution_ChildChanged(sender, e)
                        oCourtCase.Save()
                        oCourtCase.CaseCharges.Save()
                        oCourtCase.CaseFees.Save()
                        Me.GlobalClass.CloseGlobalCase(oCourtCase, False)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The property name is compared case-insensitively. A change to the restitution's total is
    ''' copied into this charge's RestitutionAmount. When this charge is master, the change is
    ''' pushed to the matching charge of each other responsible case, and only that case's charges
    ''' are saved.
    ''' </summary>
    Public Sub _Restitution_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles _Restitution.PropertyChanged
        If String.Compare(e.PropertyName, "TotalRestitutionAmount", True) = 0 Then
            Me.RestitutionAmount = DirectCast(sender, cRestitution).TotalRestitutionAmount
            If Me.Restitution.MasterCaseChargeID = Me.CaseChargeID Then
                '//We are the master of this restitution. Any charges that reference it as their
                '//restitution need to be updated
                Dim oCourtCase As cCase = Nothing
                For Each iCaseID As Integer In Me.Restitution.ResponsibleCases
                    If iCaseID <> Me.CaseID Then
                        oCourtCase = Me.GlobalClass.OpenGlobalCase(iCaseID)
                        oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID)._Restitution_PropertyChanged(sender, e)
                        oCourtCase.CaseCharges.Save()
                        Me.GlobalClass.CloseGlobalCase(oCourtCase, False)
                    End If
                Next
            End If
        End If
    End Sub

    '//Once a RestitutionDetail is Added, Fee will be added from Court setup
    Public Sub RestitutionDetailAdded(ByVal sender As Object, ByVal e As SharedRemoting.ItemAddedEventArgs) Handles _Restitution.NewChildSaved
        If Me.ParentCaseCharges Is Nothing = False AndAlso Me.ParentCaseCharges.ParentCase Is Nothing = False Then
            If TypeOf (e.ItemAdded) Is cRestitutionDetail Then
                Dim oDetail As cRestitutionDetail = CType(e.ItemAdded, cRestitutionDetail)
                If GlobalClass.Settings.AutoCreateRestitutionFees OrElse bSynchronizeRestitutionFees OrElse RestitutionFeesAreCreated Then
                    '//Master Restitution has been updated.Add Fee if does not exist for detail already added to Restitution
                    If Me.ParentCaseCharges.ParentCase.CourtType.RestitutionFeeID > 0 AndAlso GlobalClass.Fees.Contains(Me.ParentCaseCharges.ParentCase.CourtType.RestitutionFeeID) Then
                        ' The lookup by restitution and detail ID prevents a second fee when one
                        ' already exists for this detail. Unlike SynchronizeCaseFees, a new fee
                        ' here gets no RestitutionTotalFee, paid or outstanding values.
                        Dim oCaseFee As cCaseFee = Me.ParentCaseCharges.ParentCase.CaseFees.GetByRestIDandRestDetailID(Me.RestitutionID, oDetail.RestitutionDetailID)
                        If oCaseFee Is Nothing Then
                            '//Create a case fee and tie it to this charge and the detail that has been added
                            With Me.ParentCaseCharges.ParentCase.CaseFees.AddCaseFee(Me.ParentCaseCharges.ParentCase.CourtType.RestitutionFeeID, Nothing)
                                .CaseChargeID = Me.CaseChargeID
                                .RestitutionID = Me.RestitutionID
                                .RestitutionDetailID = oDetail.RestitutionDetailID
                                .Restitution = Me.Restitution
                                .RestitutionDetail = oDetail
                                .BaseFineAmount = oDetail.RestitutionAmount
                                .Save()
                            End With
                        End If
                        oCaseFee = Nothing
                    End If
                End If
                oDetail = Nothing

                If Me.Restitution.MasterCaseChargeID = Me.CaseChargeID Then
                    '//We are the master of this restitution. Any charges that reference it as their
                    '//restitution need to be updated
                    Dim oCourtCase As cCase = Nothing
                    ' Other responsible cases receive the same sync flag and replay the event.
                    ' Here no case-level Save is called; the fee's own Save inside the replayed
                    ' call is what writes it.
                    For Each iCaseID As Integer In Me.Restitution.ResponsibleCases
                        If iCaseID <> Me.CaseID Then
                            oCourtCase = Me.GlobalClass.OpenGlobalCase(iCaseID)
                            oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID).bSynchronizeRestitutionFees = Me.bSynchronizeRestitutionFees
                            oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID).RestitutionDetailAdded(sender, e)
                            Me.GlobalClass.CloseGlobalCase(oCourtCase, False)
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    '//Once a RestitutionDetail is Removed, Fee will be removed 
    Public Sub RestitutionDetailRemoved(ByVal sender As Object, ByVal e As SharedRemoting.ItemRemovedEventArgs) Handles _Restitution.ChildRemoved
        ' Mirrors the add handler: the fee for the removed detail is deleted only if nothing has
        ' been paid on it, so a paid fee stays in place with its detail gone. As master, the
        ' removal is replayed in every other responsible case.
        If Me.ParentCaseCharges Is Nothing = False AndAlso Me.ParentCaseCharges.ParentCase Is Nothing = False Then
            If TypeOf (e.ItemRemoved) Is cRestitutionDetail Then
                Dim oDetail As cRestitutionDetail = CType(e.ItemRemoved, cRestitutionDetail)
                Dim oCaseFee As cCaseFee = Me.ParentCaseCharges.ParentCase.CaseFees.GetByRestIDandRestDetailID(Me.RestitutionID, oDetail.RestitutionDetailID)
                If oCaseFee Is Nothing = False AndAlso oCaseFee.AmountPaid = 0 Then
                    oCaseFee.Delete()
                End If
                oDetail = Nothing
                oCaseFee = Nothing
            End If
            If Me.Restitution.MasterCaseChargeID = Me.CaseChargeID Then
                '//We are the master of this restitution. Any charges that reference it as their
                '//restitution need to be updated
                Dim oCourtCase As cCase = Nothing
                For Each iCaseID As Integer In Me.Restitution.ResponsibleCases
                    If iCaseID <> Me.CaseID Then
                        oCourtCase = Me.GlobalClass.OpenGlobalCase(iCaseID)
                        oCourtCase.CaseCharges.GetByRestitutionID(Me.RestitutionID).RestitutionDetailRemoved(sender, e)
                        ' This fan-out closes cases through the one-argument CloseGlobalCase,
                        ' unlike the other handlers, which pass False.
                        Me.GlobalClass.CloseGlobalCase(oCourtCase)
                    End If
                Next
            End If
        End If
    End Sub

#End Region

#Region " Related Case Bond 'Cache' Properties "
    ''' <summary>
    ''' Text to use when charge is bond post
    ''' </summary>
    Public ReadOnly Property BondPostChargeText() As String
        Get
            ' The result is " (Bond# " followed by the bond number, with a leading space and no
            ' closing parenthesis. It is empty when the charge is unsaved (ID of 0 or less), has
            ' no collection, belongs to a collection whose parent is not a case, or has no bond
            ' linked by charge ID.
            Dim sBondPostChargeText As String = String.Empty
            If (Me.CaseChargeID > 0) AndAlso (Not Me.ParentCollection Is Nothing) Then
                If (Not Me.ParentCollection.ParentItem Is Nothing) AndAlso TypeOf Me.ParentCollection.ParentItem Is cCase Then
                    Dim oCaseBond As cCaseBond = Me.ParentCase.CaseBonds.GetByCaseChargeID(Me.CaseChargeID)
                    If (Not oCaseBond Is Nothing) Then
                        sBondPostChargeText = " (Bond# " + oCaseBond.BondNumber
                    End If
                End If
            End If
            Return sBondPostChargeText
        End Get
    End Property

    ''' <summary>
    ''' A Casebond associated w/ this CaseCharge.
    ''' </summary>
    ''' <value>A cCaseBond object or Nothing</value>
    Public ReadOnly Property CaseBond() As cCaseBond
        Get
            ' Takes the first element of CaseBonds. That is the highest CaseBondID linked to this
            ' charge, or, when none is linked, the first bond of the whole case in collection
            ' order. Each read re-runs the queries.
            Return Me.CaseBonds.FirstOrDefault()
        End Get
    End Property

    ''' <summary>
    ''' CaseBonds associated with this charge
    ''' </summary>
    Public ReadOnly Property CaseBonds() As IEnumerable(Of cCaseBond)
        Get
            ' The LINQ queries are deferred, so the returned sequence is evaluated when enumerated
            ' and reflects the case's bonds at that moment. For example, with bonds 5 and 8 on
            ' charge 10 and bond 9 on charge 11, charge 10 gets 8 then 5, while charge 12 gets all
            ' three bonds unsorted.
            If Me.CaseChargeID > 0 AndAlso (Not Me.ParentCollection Is Nothing) AndAlso (Not Me.ParentCollection.ParentItem Is Nothing) AndAlso TypeOf Me.ParentCollection.ParentItem Is cCase Then
                '// Get bonds directly linked to this charge.
                Dim directLinkedCharges As IEnumerable(Of cCaseBond) = From bd In Me.ParentCase.CaseBonds Order By bd.CaseBondID Descending
                Dim relatedLinkedCharges As IEnumerable(Of cCaseBond) = From bd2 In directLinkedCharges Where (bd2.CaseChargeID = Me.CaseChargeID)

                '// If bonds were not found directly linked, get bonds with related charges.
                If relatedLinkedCharges.Count = 0 Then
                    ' With no directly linked bond, the fallback returns every bond on the case,
                    ' regardless of charge.
                    Return From bd3 In Me.ParentCase.CaseBonds
                End If

                Return relatedLinkedCharges
            Else
                Return New List(Of cCaseBond)()
            End If
        End Get
    End Property


    ''' <summary>
    ''' A cCaseBondType.Description used for the 'CaseBond' property
    ''' </summary>
    Public ReadOnly Property CaseBondTypeDescription() As String
        Get
            ' CaseBond is evaluated up to three times here, each time re-running the bond queries.
            ' When there is no bond or bond type, the result is Nothing, whereas
            ' CaseOrRelatedBondTypeDescription returns an empty string.
            If (Not Me.CaseBond Is Nothing) AndAlso (Not Me.CaseBond.BondType Is Nothing) Then
                Return Me.CaseBond.BondType.Description
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Case Bond amount
    ''' </summary>
    Public ReadOnly Property CaseBondAmount() As Decimal
        Get
            If (Me.CaseBond IsNot Nothing) Then
                Return Me.CaseBond.BondAmount
            End If
            Return 0D
        End Get
    End Property

#End Region

#Region " CaseORRelatedBond properties "

    ''' <summary>
    ''' Are there related casebonds
    ''' </summary>
    Public ReadOnly Property HasRelatedCaseBonds() As Boolean
        Get
            ' Builds a fresh filtered list just to test the count.
            Return (Me.RelatedCaseBonds.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Related casebonds associated with this charge.
    ''' </summary>
    Public ReadOnly Property RelatedCaseBonds() As List(Of cRelatedCaseBond)
        Get
            ' Filters the parent case's related bonds by this charge's ID into a new list on each
            ' read. The list is empty for an unsaved charge or one with no parent case.
            Dim oReturnValue As New List(Of cRelatedCaseBond)

            '// Charge has casebond information.
            If (Me.CaseChargeID > 0) AndAlso (Not Me.ParentCase Is Nothing) Then
                oReturnValue = (From bd In Me.ParentCase.RelatedCaseBonds Where bd.CaseChargeID = Me.CaseChargeID).ToList()
            End If

            Return oReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Most current cRelatedCasebond 
    ''' </summary>
    Public ReadOnly Property FirstRelatedCaseBond() As cRelatedCaseBond
        Get
            ' Takes the first match in the parent case's RelatedCaseBonds order, without sorting
            ' by ID.
            Return Me.RelatedCaseBonds.FirstOrDefault
        End Get
    End Property


    ''' <summary>
    ''' Most current related bond, or associated casebond
    ''' </summary>
    Public ReadOnly Property CaseOrRelatedBond() As cCaseBond
        Get
            ' The charge's own bond wins over a related bond. Because CaseBond falls back to any
            ' bond on the case, the related-bond branch is reached only when CaseBond yields
            ' nothing, for example when the case has no bonds or the charge's parent is not a
            ' case.
            Dim oReturnValue As cCaseBond = Nothing

            If (Me.CaseBond IsNot Nothing) Then
                oReturnValue = CaseBond
            ElseIf (Me.FirstRelatedCaseBond IsNot Nothing) Then
                oReturnValue = Me.FirstRelatedCaseBond.CaseBond
            End If

            Return oReturnValue
        End Get
    End Property


    ''' <summary>
    ''' Get bond amount or related bond amount
    ''' </summary>
    Public ReadOnly Property CaseOrRelatedBondAmount() As Decimal
        Get
            Dim oBond As cCaseBond = Me.CaseOrRelatedBond
            ' A charge with neither kind of bond reports 0 rather than Nothing.
            Return If(oBond IsNot Nothing, oBond.BondAmount, 0D)
        End Get
    End Property

    ''' <summary>
    ''' Get bond type description or related bond description
    ''' </summary>
    Public ReadOnly Property CaseOrRelatedBondTypeDescription() As String
        Get
            Dim sReturnValue As String = String.Empty

            If Me.CaseOrRelatedBond IsNot Nothing Then
                ' This reads the bond's own BondTypeDescription rather than BondType.Description,
                ' which CaseBondTypeDescription uses.
                sReturnValue = Me.CaseOrRelatedBond.BondTypeDescription
            End If

            Return sReturnValue
        End Get
    End Property

#End Region

#Region " Citation object references from CaseCharge "

    ''' <summary>
    ''' Related cCitation object for this charge
    ''' </summary>
    Public ReadOnly Property Citation() As cCitation
        Get
            '// case charge doesn't have a citationID, get out.
            If (CitationID <= 0) AndAlso (_Citation Is Nothing) Then
                ' Without an ID or a cached object there is nothing to load, and the property
                ' returns Nothing.
                Return Nothing
            End If

            ' Check if case charge in the caseCitations has the given CitationID .
            If (Not _Citation Is Nothing) AndAlso (_Citation.CitationID <> CitationID) Then
                ' The cached citation belongs to a different ID, so it is swapped for the case's
                ' instance when the case holds it. Otherwise it is disposed and cleared, which
                ' forces a fresh load below.
                If Me.ParentCase IsNot Nothing Then
                    If (Me.ParentCase.Citations.Contains(CitationID)) Then '//Case has been modified
                        _Citation = Me.ParentCase.Citations.Item(CitationID)
                    Else '//Object is in the past.
                        If (_Citation IsNot Nothing) Then _Citation.Dispose()
                        _Citation = Nothing
                    End If
                Else
                    If (_Citation IsNot Nothing) Then _Citation.Dispose()
                    _Citation = Nothing
                End If
            End If

            '//Citation Object variable is nothing; instantiate it
            If _Citation Is Nothing Then
                ' Reading this property can write to the database. If Load leaves CitationID at 0,
                ' a new citation is saved for this case with the initial statute, and its new ID
                ' is stored on the charge so later reads reuse it.
                _Citation = New cCitation(Me._DB_, Me._GlobalClass)
                _Citation.Load(CitationID)

                If _Citation.CitationID = 0 Then
                    ' The parent case's ID is preferred, and the charge's own CaseID is used when
                    ' the charge is detached.
                    _Citation.CaseID = If(Me.ParentCase IsNot Nothing, Me.ParentCase.CaseID, Me.CaseID)
                    _Citation.StatuteID = Me.InitialStatuteID
                    _Citation.Save()

                    CitationID = _Citation.CitationID
                End If

                ' Registering the citation with the parent case lets later reads, including other
                ' charges with the same CitationID, find this instance in the case collection.
                If Me.ParentCase Is Nothing = False AndAlso Me.ParentCase.Citations.Contains(CitationID) = False Then
                    Me.ParentCase.Citations.Add(_Citation)
                End If
            Else
                '//else set instance to the citation correct citation object from parent
                If Me.ParentCase Is Nothing = False _
                        AndAlso
                        ' When the case holds a citation with this ID, the charge adopts that
                        ' instance, so the charge and the case share one object and changes made
                        ' through either are seen by both.
                        Me.ParentCase.Citations.Contains(CitationID) Then _
                    _Citation = Me.ParentCase.Citations.Item(CitationID)
            End If

            Return _Citation
        End Get
    End Property

#End Region

End Class
