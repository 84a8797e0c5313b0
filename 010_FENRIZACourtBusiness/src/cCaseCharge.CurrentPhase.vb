' Gives one charge a single "current phase" view over its initial, prosecutor and court statute
' data, and lets it move up or down within its case's charge list. Every phase-dependent member
' switches on ChargePhase ("I", "P" or "C"). An unrecognised phase yields 0, Nothing or "N/A",
' except the default indexer, which falls back to the Initial fields. The owning case is resolved
' through the parent collection first, and by opening it by CaseID otherwise. Moving a charge
' requires attachment to ParentCaseCharges: ResetTempChargeCount runs before any position is read,
' two TempChargeCount values are swapped, and the collection is then reordered.
Imports FENRIZA.Constants
Imports CrystalDecisions.CrystalReports
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class cCaseCharge
    Inherits cBaseCaseCharge
    Implements Business.IMultiSelectChildren


#Region "Properties"

#End Region

    '------------------------------------------------
    'General properties
    '------------------------------------------------

#Region "General Properties"

    Public ReadOnly Property CurrentPhaseStatuteID As Integer
        Get
            ' Any phase other than the three known codes returns 0, meaning no statute.
            Select Case ChargePhase
                Case "I"
                    Return InitialStatuteID
                Case "P"
                    Return ProsecutorStatuteID
                Case "C"
                    Return CourtStatuteID
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    Public ReadOnly Property CurrentPhaseStatute As cStatute
        Get
            Select Case ChargePhase
                Case "I"
                    Return InitialStatute
                Case "P"
                    Return ProsecutorStatute
                Case "C"
                    Return CourtStatute
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Translates the stored level code into its "LEVEL OF OFFENSE" lookup description. Falls back
    ''' to the raw code when no lookup matches or the description is empty, and returns an empty
    ''' string when the field is null or blank.
    ''' </summary>
    Public ReadOnly Property ChargeLevel As String
        Get
            Dim l As Object = Me("ChargeLevel")

            If l IsNot Nothing Then

                ' The anonymous object holds the code as a string so the lambda below can compare
                ' against it.
                Dim lvl As New With {.Levl = l.ToString}
                If lvl.Levl <> String.Empty Then
                    Dim clook As cLookup = GlobalClass.Lookups.FirstOrDefault(Function(lkup) lkup.LookupType = "LEVEL OF OFFENSE" AndAlso lkup.UserDefinedLookup = lvl.Levl)
                    If clook IsNot Nothing AndAlso clook.Description <> String.Empty Then
                        Return clook.Description
                    Else
                        Return lvl.Levl
                    End If

                End If
            End If

            Return String.Empty

        End Get
    End Property

    ''' <summary>
    ''' Builds the field name by prefixing the phase word; for example, phase "P" with FieldName
    ''' "ChargeDegree" reads "ProsecutorChargeDegree". Unlike the other current-phase members, an
    ''' unknown phase reads the Initial field rather than returning "N/A".
    ''' </summary>
    Default Public ReadOnly Property CurrentPhaseFieldByName(ByVal FieldName As String) As Object
        Get
            '----------------------------------------------------------------------
            'This property provides convenience for where statute fields need to be
            'retrieved from the appropriate statue based on the charge phase
            '----------------------------------------------------------------------
            Dim i As String = String.Empty
            Select Case ChargePhase
                Case "I"
                    i = "Initial"
                Case "P"
                    i = "Prosecutor"
                Case "C"
                    i = "Court"
                Case Else
                    i = "Initial"
            End Select

            Return Me.FieldByName(String.Concat(i, FieldName))
        End Get
    End Property


    ''' <summary>
    ''' A non-empty stored StatuteDescription takes precedence. Otherwise the result is the short
    ''' description followed by the number in parentheses, such as "Theft (12-3)", or "N/A" when the
    ''' phase has no statute.
    ''' </summary>
    Public ReadOnly Property CurrentPhaseStatuteDescription As String
        Get
            Dim stem As Object = Me("StatuteDescription")
            If stem IsNot Nothing Then
                Dim ts As String = stem.ToString
                If ts <> String.Empty Then
                    Return ts
                End If
            End If

            Dim tstat As cStatute = Me.CurrentPhaseStatute

            If tstat Is Nothing Then
                Return "N/A"
            Else
                Return String.Concat(tstat.StatuteShortDescription, " (", tstat.StatuteNumber, ")")
            End If


        End Get
    End Property

    Public ReadOnly Property CurrentPhaseStatuteUserDefinedCode As String
        Get
            Dim cs As cStatute = CurrentPhaseStatute
            If cs Is Nothing Then
                Return "N/A"
            Else
                ' Reads CurrentPhaseStatute a second time instead of using cs; both reads go
                ' through the same phase switch on ChargePhase.
                Return Me.CurrentPhaseStatute.UserDefinedCode
            End If
        End Get
    End Property

    ''' <summary>
    ''' The statute only decides whether "N/A" is returned; the degree itself comes from the
    ''' charge's own phase-specific field, not from the statute object.
    ''' </summary>
    Public ReadOnly Property CurrentPhaseStatuteDegree As String
        Get
            Dim cs As cStatute = CurrentPhaseStatute
            If cs Is Nothing Then
                Return "N/A"
            Else
                cs = Nothing
                Select Case ChargePhase
                    Case "I"
                        Return Me.InitialChargeDegree
                    Case "P"
                        Return Me.ProsecutorChargeDegree
                    Case "C"
                        Return Me.CourtChargeDegree
                    Case Else
                        Return "N/A"

                End Select

            End If
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as the degree: statute presence gates the result, and the level comes from the
    ''' charge's phase-specific field.
    ''' </summary>
    Public ReadOnly Property CurrentPhaseStatuteLevel As String
        Get
            Dim cs As cStatute = CurrentPhaseStatute
            If cs Is Nothing Then
                Return "N/A"
            Else
                cs = Nothing

                Select Case ChargePhase
                    Case "I"
                        Return Me.InitialChargeLevel
                    Case "P"
                        Return Me.ProsecutorChargeLevel
                    Case "C"
                        Return Me.CourtChargeLevel
                    Case Else
                        Return "N/A"

                End Select

            End If

        End Get
    End Property

    ''' <summary>
    ''' Same gating on the current statute, returning the charge's phase-specific general offense
    ''' character.
    ''' </summary>
    Public ReadOnly Property CurrentPhaseStatuteGeneralOffenseCharacter As String
        Get
            Dim cs As cStatute = CurrentPhaseStatute
            If cs Is Nothing Then
                Return "N/A"
            Else
                cs = Nothing

                Select Case ChargePhase
                    Case "I"
                        Return Me.InitialGeneralOffenseCharacter
                    Case "P"
                        Return Me.ProsecutorGeneralOffenseCharacter
                    Case "C"
                        Return Me.CourtGeneralOffenseCharacter
                    Case Else
                        Return "N/A"

                End Select

            End If

        End Get
    End Property

    ''' <summary>
    ''' Same gating on the current statute, returning the charge's phase-specific offense activity.
    ''' </summary>
    Public ReadOnly Property CurrentPhaseStatuteOffenseActivity As String
        Get
            Dim cs As cStatute = CurrentPhaseStatute
            If cs Is Nothing Then
                Return "N/A"
            Else
                cs = Nothing

                Select Case ChargePhase
                    Case "I"
                        Return Me.InitialOffenseActivity
                    Case "P"
                        Return Me.ProsecutorOffenseActivity
                    Case "C"
                        Return Me.CourtOffenseActivity
                    Case Else
                        Return "N/A"

                End Select

            End If
        End Get
    End Property


    Public Property BondAmount As Decimal
        Get
            Return _BondAmount

        End Get
        Set(ByVal value As Decimal)
            _BondAmount = value
        End Set
    End Property


    ''' <summary>
    ''' A cCase found as the parent collection's item is returned directly and is not cached.
    ''' Otherwise, when CaseID is positive, the case is opened once and kept in _ParentCase. With
    ''' neither available the result is Nothing.
    ''' </summary>
    Public ReadOnly Property ParentCase As cCase Implements IMultiSelectChildren.ParentCase
        Get

            If _ParentCase Is Nothing AndAlso ParentCollection IsNot Nothing AndAlso ParentCollection.ParentItem IsNot Nothing Then
                If TypeOf ParentCollection.ParentItem Is cCase Then
                    Return DirectCast(ParentCollection.ParentItem, cCase)
                End If
            End If

            If (_ParentCase Is Nothing AndAlso Me.CaseID > 0) Then
                _ParentCase = GlobalClass.OpenGlobalCase(Me.CaseID)
            End If

            Return _ParentCase

        End Get
    End Property

#End Region

    '------------------------------------------------
    'Charge count handling procedure - methods/properties
    '------------------------------------------------

#Region "Charge Count/Position Procedures"

    ''' <summary>
    ''' Moves this charge one place later. Example: at TempChargeCount 2 in a list of 4, Items(2) is
    ''' the charge at position 3; the two swap positions, so this charge becomes 3 and the other
    ''' becomes 2, and then the list is reordered. Returns False when ChargeCount is 0 or the charge
    ''' is already last, that is, when TempChargeCount equals Count.
    ''' </summary>
    Public Function IncreaseChargeCount() As Boolean
        If Me.ParentCaseCharges Is Nothing Then
            Throw New System.ApplicationException(String.Format("You cannot increase charge position when a charge object ID# {0} - {1} is not attached to a parent Charges collection.", Me.ID, Me.ToString))
        End If

        Me.ParentCaseCharges.ResetTempChargeCount()

        ' A charge whose sequence is 0 is treated as unpositioned and is never moved.
        If Me.ChargeCount = 0 Then Return False

        If Me.TempChargeCount < Me.ParentCaseCharges.Count Then
            Dim tmpSeq As Integer = 0
            Dim itm As cCaseCharge = Nothing
            ' After the reset, the item at zero-based index n is expected to hold position n+1, so
            ' indexing by this charge's own position gives its successor.
            itm = Me.ParentCaseCharges.Items(Me.TempChargeCount)
            tmpSeq = itm.TempChargeCount
            itm.TempChargeCount = Me.TempChargeCount
            Me.TempChargeCount = tmpSeq
            Me.ParentCaseCharges.ReorderByTempChargeCount()

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Moves this charge one place earlier. Example: at position 3, Items(1) holds position 2; the
    ''' two swap, so this charge becomes 2 and the other becomes 3. Returns False for position 1 or
    ''' for an unsequenced charge.
    ''' </summary>
    Public Function DecreaseChargeCount() As Boolean
        If Me.ParentCaseCharges Is Nothing Then
            Throw New System.ApplicationException(String.Format("You cannot decrease charge position when a charge object ID# {0} - {1} is not attached to a parent Charges collection.", Me.ID, Me.ToString))
        End If

        Me.ParentCaseCharges.ResetTempChargeCount()

        If Me.ChargeCount = 0 Then Return False

        If Me.TempChargeCount > 1 Then
            Dim tmpSeq As Integer = 0
            Dim itm As cCaseCharge = Nothing
            'Array collection starts at 0 and sequence starts at 1
            itm = Me.ParentCaseCharges.Items(Me.TempChargeCount - 2)
            tmpSeq = itm.TempChargeCount
            itm.TempChargeCount = Me.TempChargeCount
            Me.TempChargeCount = tmpSeq
            Me.ParentCaseCharges.ReorderByTempChargeCount()

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the prosecutor sequence but writes both the prosecutor and the court sequence, so
    ''' setting it keeps the two numbers equal.
    ''' </summary>
    Public Property ChargeCount() As Integer
        Get
            Return Me.ProsecutorSequenceNumber
        End Get
        Set(ByVal value As Integer)
            Me.ProsecutorSequenceNumber = value
            Me.CourtSequenceNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Working position used by the move methods, kept separately from ChargeCount.
    ''' </summary>
    Public Property TempChargeCount() As Integer
        Get
            Return _TempChargeCount
        End Get


        Set(ByVal value As Integer)
            _TempChargeCount = value
        End Set
    End Property

#End Region

#Region "Parent Object Related"

    ''' <summary>
    ''' Each parent-derived value goes through ParentCase, which may open the case from CaseID. When
    ''' no case resolves, these values return an empty string, 0 or False.
    ''' </summary>
    Public ReadOnly Property CaseNumber As String
        Get
            If Me.ParentCase Is Nothing Then Return String.Empty Else Return Me.ParentCase.CaseNumber
        End Get
    End Property

    Public ReadOnly Property FirstDefendantName As String
        Get
            If (Me.ParentCase Is Nothing) Then Return String.Empty Else Return Me.ParentCase.FirstDefendantName
        End Get
    End Property

    Public ReadOnly Property FirstDefendantID As Integer
        Get
            If Me.ParentCase Is Nothing Then Return 0 Else Return Me.ParentCase.FirstDefendantID
        End Get

    End Property

    Public ReadOnly Property ParentCaseICPSelected As Boolean
        Get
            If Me.ParentCase Is Nothing Then Return False Else Return Me.ParentCase.ICPSelected
        End Get
    End Property
#End Region

#Region "Selected, Docket and Petition Related"

    ''' <summary>
    ''' Empty unless CourtActionTaken has text; only then is the sentencing docket text built.
    ''' </summary>
    Public ReadOnly Property DocketText() As String
        Get

            Dim rstr As String = ""
            If Me.CourtActionTaken.Length > 0 Then
                rstr = Me.GetDocketTextForSentencing()
            End If
            Return rstr
        End Get
    End Property


#End Region
End Class
