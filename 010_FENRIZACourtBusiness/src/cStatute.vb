' Statute entity built on cBaseStatute, adding lookup-based descriptions, fine calculation and
' lazily loaded related data. GetFineAmount takes a fine from the statute fine group's date and
' speed-overage ranges when that group has entries. Otherwise it uses MinFineAmount or parses the
' delimited ProratedFineString, then applies the construction and school zone multipliers.
' StatuteFineGroup and EssentialFacts are built on first read and cached. EssentialFacts copies
' entries from GlobalClass.EssentialFacts and drops its cache when that global collection raises
' Disposed. DefaultEssentialFact is derived from EssentialFacts and cached separately.
Imports FENRIZA.CRModules.Common
Imports System.Linq
Imports CourtConstants

Public Class cStatute
    Inherits cBaseStatute

    ''' <summary>
    ''' Held only in memory on this object, with a default of 0.
    ''' </summary>
    Private _caseTypeID As Integer = 0
    Private _StatuteFineGroup As cStatuteFineGroup = Nothing
    Private _EssentialFacts As cEssentialFacts = Nothing
    Private _DefaultEssentialFact As cEssentialFact

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Obsolete with error set to True, so any call to this constructor fails to compile.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()

        _HasChildTable = False

    End Sub

    Public Property CaseTypeID() As Integer
        Get
            Return _caseTypeID
        End Get
        Set(ByVal value As Integer)
            _caseTypeID = value
        End Set
    End Property

    Public ReadOnly Property ChargeDegreeDescription() As String
        Get
            Return GlobalClass.Lookups.GetDescriptionForCode(ChargeDegree, "ChargeDegree")
        End Get
    End Property


    Public ReadOnly Property ChargeLevelDescription() As String
        Get
            Return GlobalClass.Lookups.GetDescriptionForCode(ChargeLevel, "ChargeLevel")
        End Get
    End Property


    Public ReadOnly Property DefaultCourtTypeCode() As String
        Get
            Return GlobalClass.CourtTypes.GetCodeByID(DefaultCourtTypeID)
        End Get
    End Property

    Public ReadOnly Property DefaultCourtTypeDescription() As String
        Get
            Return GlobalClass.CourtTypes.GetDescriptionByID(DefaultCourtTypeID)
        End Get
    End Property

    ''' <summary>
    ''' Return object values as strings NOTE: DOESN'T CONTAIN ValidationMessages
    ''' </summary>
    ''' <returns>String containing all items and values in this object</returns>
    Public ReadOnly Property Summary() As String
        Get
            Return ToString()
        End Get
    End Property

    ''' <summary>
    ''' Return a concatenated User Defined Code and Statute Short Description string
    ''' </summary>
    Public ReadOnly Property UserDefinedCodeAndDescription() As String
        Get
            ' Replace applies to the whole result and Trim only to the description. For example,
            ' code "12/3" with description " Speed/Limit " gives "12 3 - Speed Limit".
            Return String.Format("{0} - {1}", UserDefinedCode, StatuteShortDescription.Trim).Replace("/", " ")
        End Get
    End Property

    ''' <summary>
    ''' Return a concatenated User Defined Code and Statute Short Description string
    ''' </summary>
    Public ReadOnly Property UserDefinedCodeAndDescriptionEx() As String
        Get
            ' Forward slashes are already gone at this point, so the only added effect is turning
            ' backslashes into spaces.
            Return UserDefinedCodeAndDescription.Replace("/", " ").Replace("\", " ")
        End Get
    End Property

    ''' <summary>
    ''' Return the Fine Amount for the Statute depending on if the fine amount is
    ''' given a flat amount or prorated based on how much a violation was over the limit
    ''' </summary>
    ''' <param name="AmountToCheck">How fast over the posted speed limit</param>
    Public Function GetFineAmount(ByVal AmountToCheck As Integer, violationDate As DateTime, Optional constructionZone As Boolean = False, Optional schoolZone As Boolean = False) As Decimal

        ' Stays 0 when no date or speed range matches.
        GetFineAmount = 0

        ' A statute that is not prorated ignores AmountToCheck and matches fine group entries by
        ' date only.
        If ProratedFineBasedOn = String.Empty Then
            If (Not StatuteFineGroup Is Nothing) AndAlso StatuteFineGroup.FeeAmountPossibles.Count > 0 Then
                For Each fa As cFeeAmountPossible In StatuteFineGroup.FeeAmountPossibles
                    ' The loop does not exit on a match, so when several entries cover the
                    ' violation date the last one wins.
                    If fa.StartEffectiveDate <= violationDate AndAlso fa.EndEffectiveDate >= violationDate Then
                        GetFineAmount = fa.PossibleMandatoryFine
                    End If
                Next
            Else
                ' Used when there is no fine group or it has no entries.
                GetFineAmount = MinFineAmount
            End If
        Else
            If StatuteFineGroupID > 0 AndAlso (Not StatuteFineGroup Is Nothing) AndAlso StatuteFineGroup.FeeAmountPossibles.Count > 0 Then
                For Each fa As cFeeAmountPossible In StatuteFineGroup.FeeAmountPossibles
                    ' Both ranges are inclusive, and the last matching entry wins.
                    If fa.StartEffectiveDate <= violationDate AndAlso fa.EndEffectiveDate >= violationDate AndAlso fa.StartSpeedOverage <= AmountToCheck AndAlso fa.EndSpeedOverage >= AmountToCheck Then
                        GetFineAmount = fa.PossibleMandatoryFine
                    End If
                Next
            Else
                ' Returns directly, so neither zone modifier is applied in this case.
                If ProratedFineString.Trim.Length = 0 Then Return MinFineAmount
                ' Segments are separated by "|" and each has the form "start-end;amounts". For
                ' "0-10;50|11-20;75" with AmountToCheck 15, the first segment fails because 15 >
                ' 10, and the second gives 75.
                Dim arFines() As String = Split(ProratedFineString, "|")
                Dim sFine As String = String.Empty
                Dim iStart As Integer = 0
                Dim iEnd As Integer = 0
                For i As Integer = 0 To UBound(arFines)
                    sFine = arFines(i)

                    'store start speed
                    iStart = sFine.Substring(0, sFine.IndexOf("-"))
                    'read end speed up to the location of ;
                    iEnd = sFine.Substring(sFine.IndexOf("-") + 1, sFine.IndexOf(";") - sFine.IndexOf("-") - 1)

                    ' Segments are checked in order, and the first whose inclusive range contains
                    ' AmountToCheck is used.
                    If AmountToCheck >= iStart Then

                        If AmountToCheck <= iEnd Then
                            ' Everything after the first ";" is split again on ";". A single piece
                            ' is a plain amount; several pieces are "amount:start~end" entries.
                            Dim arEffective() As String = Split(sFine.Substring(sFine.IndexOf(";") + 1), ";")
                            If arEffective.Length = 1 Then
                                'no effective dates just agency default amount, use it.
                                GetFineAmount = CDec(arEffective(0))
                            Else
                                ' The amount is taken before its dates are tested, so if no entry
                                ' covers the violation date the last entry's amount remains.
                                For x As Integer = 0 To UBound(arEffective)
                                    GetFineAmount = CDec(Split(arEffective(x), ":")(0))
                                    Dim arActualDate As String = Split(Split(arEffective(x), ":")(1), "~")(0)
                                    Dim arTheEndDate As String = Split(Split(arEffective(x), ":")(1), "~")(1)


                                    ' Only the date part of violationDate is compared, so any time
                                    ' of day on the end date still matches.
                                    If violationDate.Date >= CDate(arActualDate) AndAlso violationDate.Date <= CDate(arTheEndDate) Then
                                        'ok got it this is the one
                                        Exit For
                                    End If


                                Next
                            End If
                            ' Stops after the first matching speed segment, even when none of its
                            ' date entries matched.
                            Exit For
                        End If
                    End If

                Next

            End If
        End If

        ' A zero modifier is skipped rather than zeroing the fine. The two modifiers stack: 100 ×
        ' 1.5 × 2 = 300.
        If constructionZone AndAlso (Not ConstructionZoneModifier = Decimal.Zero) Then
            GetFineAmount *= ConstructionZoneModifier
        End If

        If schoolZone AndAlso (Not SchoolZoneModifier = Decimal.Zero) Then
            GetFineAmount *= SchoolZoneModifier
        End If

    End Function

    Public Function IsHighestLevel() As Boolean
        ' Only ChargeLevel "f" scores 300.
        Return LevelValue() = 300
    End Function

    Public Function LevelValue() As Integer
        ' Handles Nothing, surrounding spaces and letter case. "c", "i" and "l" rank equally, and
        ' "n" ranks the same as any unknown code.
        Select Case If(ChargeLevel, "").Trim.ToLower()
            Case "f"
                Return 300
            Case "m"
                Return 200
            Case "c"
                Return 100
            Case "i"
                Return 100
            Case "l"
                Return 100
            Case "n"
                Return -1
            Case Else
                Return -1
        End Select
    End Function

    Public ReadOnly Property StatuteFineGroup() As cStatuteFineGroup
        Get
            ' Loads once when StatuteFineGroupID is positive and returns Nothing when it is 0. A
            ' later change of StatuteFineGroupID does not reload the cached group.
            If Me.StatuteFineGroupID > 0 AndAlso _StatuteFineGroup Is Nothing Then
                _StatuteFineGroup = New cStatuteFineGroup(_DB, GlobalClass)
                _StatuteFineGroup.Load(Me.StatuteFineGroupID)
            End If
            Return _StatuteFineGroup
        End Get
    End Property


    Public ReadOnly Property EssentialFacts() As cEssentialFacts
        Get

            ' Built only when the global list has entries. The handler is removed before it is
            ' added so a rebuild does not subscribe twice.
            If GlobalClass.EssentialFacts.Count > 0 AndAlso _EssentialFacts Is Nothing Then
                _EssentialFacts = New cEssentialFacts(_DB, GlobalClass)
                RemoveHandler GlobalClass.EssentialFacts.Disposed, AddressOf EssentialFactsDisposed
                AddHandler GlobalClass.EssentialFacts.Disposed, AddressOf EssentialFactsDisposed
                Dim nEF As cEssentialFact = Nothing
                For Each se As cStatuteEssentialFact In StatuteEssentialFacts
                    ' Facts already added are skipped, so duplicate StatuteEssentialFact rows for
                    ' one fact keep the first row's default flag.
                    If Not _EssentialFacts.Contains(se.EssentialFactID) Then
                        nEF = _EssentialFacts.Add(GlobalClass.EssentialFacts(se.EssentialFactID))
                        nEF.DefaultEssentialFact = se.DefaultEssentialFact
                    End If
                Next
                If Not nEF Is Nothing Then
                    nEF.Dispose()
                    nEF = Nothing
                End If
            End If

            Return _EssentialFacts

        End Get
    End Property

    Public ReadOnly Property DefaultEssentialFactID() As Integer
        Get
            If DefaultEssentialFact Is Nothing Then
                Return 0
            Else
                Return DefaultEssentialFact.EssentialFactID
            End If
        End Get
    End Property

    Public ReadOnly Property DefaultEssentialFactText() As String
        Get
            If DefaultEssentialFact Is Nothing Then
                Return String.Empty
            Else
                Return DefaultEssentialFact.EssentialFactText
            End If
        End Get
    End Property


    Public ReadOnly Property DefaultEssentialFact() As cEssentialFact
        Get
            ' Computed once: the first fact flagged as default, otherwise the first fact in the
            ' collection.
            If GlobalClass.EssentialFacts.Count > 0 AndAlso _DefaultEssentialFact Is Nothing Then
                ' only if there are essential facts to use
                If EssentialFacts.Count > 0 Then
                    _DefaultEssentialFact = EssentialFacts.Where(Function(x) x.DefaultEssentialFact).FirstOrDefault
                    If _DefaultEssentialFact Is Nothing Then
                        _DefaultEssentialFact = EssentialFacts.Items(0)
                    End If
                End If
            End If
            Return _DefaultEssentialFact
        End Get
    End Property

    Public Overrides Function ToString() As String

        ' Produces text such as "(ABC) Short text"; Summary returns the same string.
        Return "(" & StatuteNumber & ") " & StatuteShortDescription

    End Function

    ''' <summary>
    ''' Clearing the cache makes the next EssentialFacts read rebuild it from the global list;
    ''' _DefaultEssentialFact is not reset here.
    ''' </summary>
    Protected Sub EssentialFactsDisposed(sender As Object, e As EventArgs)
        If Not _EssentialFacts Is Nothing Then
            _EssentialFacts.Clear()
            _EssentialFacts = Nothing
        End If
    End Sub

End Class
