' Holds the parties of one court case as a collection built on the base case-party collection, and
' adds lookups, counts, default-party creation and deletion on top of it. Load subscribes to each
' loaded party's change events and re-raises them as ChildPartyChanged and
' ChildOfChildPartyChanged, with the collection as the sender; Dispose and the ItemRemoved handler
' take those subscriptions off again. Creating and deleting parties also updates the owning case's
' judge, first-defendant, first-plaintiff and attorney fields. Party types are matched either by
' literal codes such as "PLTF" or by the codes configured on the case's court type. A cached,
' pipe-separated list of display names is cleared whenever an item is added or removed, and a flag
' guards the database load of in-memory display names until Refresh resets it.
Imports System.ComponentModel
Imports System.Text
Imports FENRIZA.SharedRemoting
Imports FENRIZA.CourtConstants
Imports ElvaRo.Conversion

''' <summary>  The function delShowOverrideForm is setup in the POPRCOLS.dll because it references forms.  
''' This is how it gets setup when the MainMDI form is initiallized - 
'''   cApplicationSpecificBusinessGlobals.CaseParties.delShowOverrideForm = AddressOf ShowOverrideForm
''' </summary>
Public Class cCaseParties
  Inherits cBaseCaseParties

  ''' <summary>
  ''' Raised by HandleChildPartyChanged whenever a party in this collection raises PartyChanged, but
  ''' only for parties subscribed in Load.
  ''' </summary>
  Public Event ChildPartyChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
  ''' <summary>
  ''' Raised by HandleChildOfChildPartyChanged when a subscribed party raises ChildOfPartyChanged,
  ''' so listeners on the collection can hear about changes two levels down.
  ''' </summary>
  Public Event ChildOfChildPartyChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)

  ''' <summary>
  ''' Cache for CasePartiesComboList. A value that is empty after trimming means "rebuild on next
  ''' read". The ItemAdded and ItemRemoved handlers clear it, so adding or removing a party forces a
  ''' rebuild.
  ''' </summary>
  Private _casePartiesComboList As String = String.Empty
  Public Property delShowOverrideForm As ShowOverrideForm = Nothing

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' Passing True to Obsolete turns every call to this constructor into a compile error, so only
  ''' the parameterized constructor can be used.
  ''' </summary>
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Removes the handlers added in Load before the base dispose runs, so the parties' events no
  ''' longer hold a reference back to this collection.
  ''' </summary>
  Public Overrides Sub Dispose()
    For Each party As cCaseParty In Me
      RemoveHandler party.PartyChanged, AddressOf HandleChildPartyChanged
      RemoveHandler party.ChildOfPartyChanged, AddressOf HandleChildOfChildPartyChanged
    Next
    MyBase.Dispose()
  End Sub

  ''' <summary>
  ''' The base load fills the collection first. Only the parties present after that load are
  ''' subscribed here; ItemAdded clears the combo cache but does not subscribe.
  ''' </summary>
  Public Overrides Function Load(ByVal pCmd As System.Data.Common.DbCommand) As Integer
    Dim result As Integer = MyBase.Load(pCmd)
    For Each party As cCaseParty In Me
      AddHandler party.PartyChanged, AddressOf HandleChildPartyChanged
      AddHandler party.ChildOfPartyChanged, AddressOf HandleChildOfChildPartyChanged
    Next
    Return result
  End Function

  ''' <summary>
  ''' Sets the party's sequence to the number of parties of that type found in the collection at
  ''' this point, compared case-insensitively. The party is saved right away only when the
  ''' NewCaseStyle setting is 0 or the party already has a CaseID above zero; otherwise it stays
  ''' unsaved for a later save.
  ''' </summary>
  Public Overloads Function CreateNew(ByVal psCasePartyType As String) As cCaseParty
    Dim newParty As cCaseParty = CreateNew()
    With newParty
      .CasePartyType = psCasePartyType
      .PartySequence = CountByPartyType(psCasePartyType)
      If GlobalClass.Settings.NewCaseStyle = 0 OrElse newParty.CaseID > 0 Then .Save()
    End With
    Return newParty
  End Function

  ''' <summary>
  ''' Unlike the one-argument overload, this always saves. It then fills the owning case's JudgeID,
  ''' FirstDefendantID or FirstPlaintiffID with the new party's PartyID when that field is still 0.
  ''' For example, the first "DEF" added to a case whose FirstDefendantID is 0 becomes its first
  ''' defendant, and a second "DEF" leaves that field alone.
  ''' </summary>
  Public Overloads Function CreateNew(ByVal psCasePartyType As String, ByVal piParentCasePartyID As Integer) As cCaseParty
    Dim newParty As cCaseParty = CreateNew()
    With newParty
      .CasePartyType = psCasePartyType
      .PartySequence = CountByPartyType(psCasePartyType)
      .ParentCasePartyID = piParentCasePartyID
      .Save()
      Dim owningCase As cCase = .ParentCaseParties.ParentCase
      ' Matches the literal codes "JDG", "DEF" and "PLTF", not the court type's configured codes,
      ' so other codes never set these case fields.
      Select Case newParty.CasePartyType
        Case "JDG"
          If owningCase.JudgeID = 0 Then owningCase.JudgeID = .PartyID
        Case "DEF"
          If owningCase.FirstDefendantID = 0 Then owningCase.FirstDefendantID = .PartyID
        Case "PLTF"
          If owningCase.FirstPlaintiffID = 0 Then owningCase.FirstPlaintiffID = .PartyID
      End Select
    End With
    Return newParty
  End Function

  ''' <summary>
  ''' Looks up each party's disposition code in the "PartyDisposition" lookup group. Only lookups
  ''' whose LookupKey equals "alert" (any case) contribute their Description, joined with ", ". For
  ''' example, two alerting dispositions give "A, B". The result is an empty string when nothing
  ''' matches.
  ''' </summary>
  Public ReadOnly Property DispositionAlerts As String
    Get
      Dim alerts As New StringBuilder
      Dim lookup As cLookup = Nothing

      For Each item As cCaseParty In Me
        lookup = GlobalClass.Lookups.GetByCodeLookupGroup(item.DispositionCode, "PartyDisposition")
        If lookup IsNot Nothing AndAlso String.Compare(lookup.LookupKey, "alert", True) = 0 Then
          alerts.AppendFormat("{0}{1}", IIf(alerts.Length > 0, ", ", ""), lookup.Description)
        End If
      Next item
      lookup = Nothing

      Return alerts.ToString()
    End Get
  End Property

  ''' <summary>
  ''' Stops at the first party that needs an interpreter. An empty collection gives False.
  ''' </summary>
  Public ReadOnly Property NeedsInterpreter() As Boolean
    Get
      Dim result As Boolean = False

      For Each party As cCaseParty In Me
        If party.NeedsInterpreter Then
          result = True
          Exit For
        End If
      Next party

      Return result
    End Get
  End Property

  ''' <summary>
  ''' Joins the trimmed, non-blank interpreter languages of all parties. For example, Spanish and
  ''' French give "INTERPRETER NEEDED (Spanish, French)". A party with a blank language is skipped
  ''' even if it needs an interpreter, and the result is an empty string when no language is found.
  ''' </summary>
  Public ReadOnly Property NeedsInterpreterText() As String
    Get
      Dim languages As New System.Text.StringBuilder
      Dim languageCount As Integer = 0

      For Each party As cCaseParty In Me
        If party.NeedsInterpreterLanguage.Trim.Length > 0 Then
          languages.AppendFormat("{0}{1}", IIf(languages.Length = 0, "", ", "), party.NeedsInterpreterLanguage.Trim)
          languageCount += 1
        End If
      Next

      If languages.Length > 0 Then
        Return String.Format("INTERPRETER NEEDED ({0})", languages.ToString())
      Else
        Return String.Empty
      End If
    End Get
  End Property

  ''' <summary>
  ''' Default indexer. It returns the "PLTF" party whose PartySequence matches. When none matches,
  ''' it falls back to the first plaintiff in collection order, and it returns Nothing when there
  ''' are no plaintiffs. For example, with plaintiffs at sequences 1 and 2, asking for 5 returns the
  ''' first one enumerated.
  ''' </summary>
  Default Public ReadOnly Property GetPlaintiff(ByVal piPartySequence As Integer) As cCaseParty
    Get
      Dim firstPltf As cCaseParty = Nothing
      For Each loParty As cCaseParty In Me
        If loParty.CasePartyType = "PLTF" Then
          If firstPltf Is Nothing Then firstPltf = loParty
          If loParty.PartySequence = piPartySequence Then
            Return loParty
          End If
        End If
      Next
      Return firstPltf
    End Get
  End Property

  ''' <summary>
  ''' Same lookup as GetPlaintiff, but the defendant code comes from ParentCase.CourtType, so both
  ''' ParentCase and its CourtType must be set.
  ''' </summary>
  Public ReadOnly Property GetDefendant(ByVal piPartySequence As Integer) As cCaseParty
    Get
      Dim firstDef As cCaseParty = Nothing
      For Each loParty As cCaseParty In Me
        If loParty.CasePartyType = ParentCase.CourtType.CasePartyTypeDEF Then
          If firstDef Is Nothing Then firstDef = loParty
          If loParty.PartySequence = piPartySequence Then
            Return loParty
          End If
        End If
      Next
      Return firstDef
    End Get
  End Property

  ''' <summary>
  ''' Same sequence-then-first fallback, matching the literal "WIT" code exactly (case-sensitive).
  ''' </summary>
  Public ReadOnly Property GetWitness(ByVal piPartySequence As Integer) As cCaseParty
    Get
      Dim firstWit As cCaseParty = Nothing
      For Each loParty As cCaseParty In Me
        If loParty.CasePartyType = "WIT" Then
          If firstWit Is Nothing Then firstWit = loParty
          If loParty.PartySequence = piPartySequence Then
            Return loParty
          End If
        End If
      Next
      Return firstWit
    End Get
  End Property

  ''' <summary>
  ''' Same sequence-then-first fallback for the literal "VICT" code.
  ''' </summary>
  Public ReadOnly Property GetVictim(ByVal piPartySequence As Integer) As cCaseParty
    Get
      Dim placeHolder As cCaseParty = Nothing
      For Each loParty As cCaseParty In Me
        If loParty.CasePartyType = "VICT" Then
          If placeHolder Is Nothing Then placeHolder = loParty
          If loParty.PartySequence = piPartySequence Then
            Return loParty
          End If
        End If
      Next
      Return placeHolder
    End Get
  End Property

  ''' <summary>
  ''' Renumbers the other parties of the given type (compared case-insensitively) in collection
  ''' order, starting at 2, and leaves the passed party untouched. For example, with the passed
  ''' party X and two others A and B of the same type, A becomes 2 and B becomes 3.
  ''' </summary>
  Public Sub ResequencePartiesByCasePartyType(ByVal caseParty As cCaseParty, ByVal casePartyType As String)
    Dim pSeq As Integer = 2
    Dim p As cCaseParty

    For ix As Integer = 0 To Count() - 1
      p = Items(ix)
      If p IsNot caseParty AndAlso String.Compare(p.CasePartyType, casePartyType, True) = 0 Then
        p.PartySequence = pSeq
        pSeq += 1
      End If
    Next
  End Sub

  ''' <summary>
  ''' Undoes the subscriptions made in Load for the removed party and invalidates the combo-list
  ''' cache.
  ''' </summary>
  Private Sub cCaseParties_ItemRemoved(sender As Object, e As FENRIZA.SharedRemoting.ItemRemovedEventArgs) Handles MyBase.ItemRemoved
    If e.ItemRemoved IsNot Nothing Then
      RemoveHandler DirectCast(e.ItemRemoved, cCaseParty).PartyChanged, AddressOf HandleChildPartyChanged
      RemoveHandler DirectCast(e.ItemRemoved, cCaseParty).ChildOfPartyChanged, AddressOf HandleChildOfChildPartyChanged
    End If
    _casePartiesComboList = String.Empty
  End Sub

  ''' <summary>
  ''' Rebuilt only when the cache is empty. It takes the display names of parties with no
  ''' DeactivateDate, drops exact duplicates through the Hashtable keys, sorts them and joins them
  ''' with a leading "|". For example, SMITH and JONES give "|JONES|SMITH". With no active parties,
  ''' the cached value is "|", which counts as built.
  ''' </summary>
  Public ReadOnly Property CasePartiesComboList() As String
    Get
      Dim list As New Hashtable
      Dim sortList() As String
      Dim listIndex As Integer

      If _casePartiesComboList.Trim.Length = 0 Then
        For Each party As cCaseParty In Me
          If party.DeactivateDate = Date.MinValue Then
            If Not list.Contains(party.DisplayName) Then
              list.Add(party.DisplayName, party.DisplayName)
            End If
          End If
        Next

        ReDim sortList(list.Count - 1)
        listIndex = 0
        For Each s As String In list.Values
          sortList(listIndex) = s
          listIndex += 1
        Next
        Array.Sort(sortList)
        list.Clear()
        list = Nothing

        _casePartiesComboList = "|" & String.Join("|", sortList)
        Array.Clear(sortList, 0, sortList.Length)
        sortList = Nothing
      End If
      Return _casePartiesComboList
    End Get
  End Property

  ''' <summary>
  ''' Match types: 0 is starts-with, 1 is ends-with, 2 is contains, and 3 is whole-name equality
  ''' ignoring case. Any other value returns False. For types 0 to 2, only the search text is
  ''' upper-cased, so it is compared with display names exactly as they are stored.
  ''' </summary>
  Public ReadOnly Property CasePartyByDisplayNameExists(ByVal displayName As String, ByVal nameMatchType As Short) As Boolean
    Get
      Select Case nameMatchType
        Case 0
          Return (From party As cCaseParty In Me Where party.DisplayName.StartsWith(displayName.ToUpper()) Select party).FirstOrDefault IsNot Nothing
        Case 1
          Return (From party As cCaseParty In Me Where party.DisplayName.EndsWith(displayName.ToUpper()) Select party).FirstOrDefault IsNot Nothing
        Case 2
          Return (From party As cCaseParty In Me Where party.DisplayName.Contains(displayName.ToUpper()) Select party).FirstOrDefault IsNot Nothing
        Case 3
          Return (From party As cCaseParty In Me Where party.DisplayName.ToUpper() = displayName.ToUpper() Select party).FirstOrDefault IsNot Nothing
      End Select
      Return False
    End Get
  End Property

#Region "Child Event Handlers"

  ''' <summary>
  ''' Re-raises the change with this collection as the sender. The DirectCast throws if the sender
  ''' is not a FENRIZABaseClassItem.
  ''' </summary>
  Public Sub HandleChildPartyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
    Dim changeArgs As New BaseItemChangedEventArgs(DirectCast(sender, FENRIZABaseClassItem), e.PropertyName)
    RaiseEvent ChildPartyChanged(Me, changeArgs)
  End Sub

  ' This event will only be raised if the ChildOfPartyChanged is raised
  Public Sub HandleChildOfChildPartyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
    Dim changeArgs As New BaseItemChangedEventArgs(DirectCast(sender, FENRIZABaseClassItem), e.PropertyName)
    RaiseEvent ChildOfChildPartyChanged(Me, changeArgs)
  End Sub

#End Region

  '----------------------------------------------------------------------------------
  ' This function calculates the count of Judges in a case

  Public Function JudgeCount() As Integer
    ' Counts exact, case-sensitive matches of the literal "JDG" code, regardless of the court
    ' type's configuration.
    Dim piTotal As Integer = 0

    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = "JDG" Then
        piTotal += 1
      End If
    Next

    Return piTotal
  End Function

  '----------------------------------------------------------------------------------
  ' This function calculates the count of defendants in a case to prefill a new case.

  Public Function DefendantCount() As Integer
    ' Uses the court type's defendant code when the case has a court type, otherwise "DEF".
    ' ParentCase itself must not be Nothing.
    Dim piTotal As Integer = 0
    Dim codeDEF As String = "DEF"
    If ParentCase.CourtType IsNot Nothing Then codeDEF = ParentCase.CourtType.CasePartyTypeDEF
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = codeDEF Then piTotal += 1
    Next

    Return piTotal
  End Function

  '----------------------------------------------------------------------------------
  ' This function calculates the count of plaintiff in a case to prefill a new case.

  Public Function PlaintiffCount() As Integer
    ' Same pattern as DefendantCount, using the court type's plaintiff code or "PLTF".
    Dim piTotal As Integer = 0
    Dim codePLTF As String = "PLTF"
    If ParentCase.CourtType IsNot Nothing Then codePLTF = ParentCase.CourtType.CasePartyTypePLTF
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = codePLTF Then
        piTotal += 1
      End If
    Next

    Return piTotal
  End Function

  '----------------------------------------------------------------------------------
  ' This function calculates the count of Witnesses in a case

  Public Function WitnessCount() As Integer
    ' Same pattern, using the court type's witness code or "WIT".
    Dim piTotal As Integer = 0
    Dim codeWIT As String = "WIT"
    If ParentCase.CourtType IsNot Nothing Then codeWIT = ParentCase.CourtType.CasePartyTypeWIT
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = codeWIT Then
        piTotal += 1
      End If
    Next

    Return piTotal
  End Function

  '----------------------------------------------------------------------------------
  ' This function calculates the count of Victims in a case

  Public Function VictimCount() As Integer
    ' Same pattern, using the court type's victim code or "VICT".
    Dim piTotal As Integer = 0
    Dim codeVICT As String = "VICT"
    If ParentCase.CourtType IsNot Nothing Then codeVICT = ParentCase.CourtType.CasePartyTypeVICT
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = codeVICT Then
        piTotal += 1
      End If
    Next

    Return piTotal
  End Function

  '----------------------------------------------------------------------------------
  ' This function calculates the count of bond depositors in a case

  Public Function BondDepositorCount() As Integer
    ' Same pattern, using the court type's bond-depositor code or "BD".
    Dim piTotal As Integer = 0
    Dim codeBD As String = "BD"
    If ParentCase.CourtType IsNot Nothing Then codeBD = ParentCase.CourtType.CasePartyTypeBD
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = codeBD Then
        piTotal += 1
      End If
    Next

    Return piTotal
  End Function

  '----------------------------------------------------------------------------------
  ' This function calculates the count of party types in a case
  ' the param is the party type

  Public Function CountByPartyType(ByVal psCasePartyType As String) As Integer
    ' Compares the codes upper-cased, so "def" and "DEF" count alike. A party with a Nothing
    ' CasePartyType would throw here.
    Dim piTotal As Integer = 0
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType.ToUpper() = psCasePartyType.ToUpper() Then
        piTotal += 1
      End If
    Next
    Return piTotal

  End Function

  ''' <summary>used in Param Modification form</summary>
  Public Function CountByPartyType(ByVal code As CasePartyTypeSpecialUseCode, ByVal filing As Boolean, _
                                   ByVal responding As Boolean) As Integer
    ' Counts distinct CasePartyIDs whose type (trimmed, case-insensitive) is in the special-use
    ' list for the case's court type and case type. It also adds the filing-party and
    ' responding-party type lists when those flags are set. The Contains check stops a party whose
    ' type appears in several lists from being counted twice. The result is 0 when there is no
    ' ParentCase.
    Dim res As New List(Of Integer)
    If ParentCase IsNot Nothing Then
      'Get a list of case party types that have the correct specialUseCode
      Dim list As List(Of String) = GlobalClass.CasePartyTypes.CasePartyTypeBy_CourtTypeID_CaseTypeID_CasePartyTypeSpecialUseCode(ParentCase.CourtTypeID, _
                                                                                                                                  ParentCase.CaseTypeID, _
                                                                                                                                  code)
      Dim i As Integer
      'Go through that list. Look for parties with that party type
      For i = 0 To list.Count - 1 Step 1
        For Each cp As cCaseParty In Me
          If String.Compare(cp.CasePartyType.Trim, list(i).Trim, True) = 0 Then
            If Not res.Contains(cp.CasePartyID) Then res.Add(cp.CasePartyID)
          End If
        Next
      Next

      ' Adds parties of the configured filing-party types to the same set of IDs.
      If filing Then
        list = GlobalClass.CasePartyTypes.CasePartyType_For_FilingParty_By_CourtTypeID_CaseTypeID(ParentCase.CourtTypeID, _
                                                                                                  ParentCase.CaseTypeID)

        For i = 0 To list.Count - 1 Step 1
          For Each cp As cCaseParty In Me
            If String.Compare(cp.CasePartyType.Trim, list(i).Trim, True) = 0 Then
              If Not res.Contains(cp.CasePartyID) Then res.Add(cp.CasePartyID)
            End If
          Next
        Next
      End If

      ' Adds parties of the configured responding-party types to the same set of IDs.
      If responding Then
        list = GlobalClass.CasePartyTypes.CasePartyType_For_RespondingParty_By_CourtTypeID_CaseTypeID(ParentCase.CourtTypeID, _
                                                                                                      ParentCase.CaseTypeID)
        For i = 0 To list.Count - 1 Step 1
          For Each cp As cCaseParty In Me
            If String.Compare(cp.CasePartyType.Trim, list(i).Trim, True) = 0 Then
              If Not res.Contains(cp.CasePartyID) Then res.Add(cp.CasePartyID)
            End If
          Next
        Next
      End If
    End If
    Return res.Count
  End Function

  '----------------------------------------------------------------------------------
  ' This function returns a list of parties with Judges removed
  Public Function GetNonJudgeParties() As cCaseParties

    ' The new collection is built with no database and no global object, so it holds references to
    ' the same party objects. Setting ParentCollection after each Add points every party back at
    ' this collection.
    Dim loNonJudgeParties As New cCaseParties(Nothing, Nothing)

    For Each p As cCaseParty In Me
      If Not String.Equals(p.CasePartyType, "JDG", StringComparison.CurrentCultureIgnoreCase) Then
        loNonJudgeParties.Add(p)
        p.ParentCollection = Me
      End If
    Next

    Return loNonJudgeParties
  End Function

#Region "Get Party Functions"

  ''' <summary>
  ''' Sorts this collection in place by type and sequence before searching, so the match returned is
  ''' the lowest-sorted one. Because the sort reorders this collection, later enumerations, such as
  ''' the first-found fallback in GetPlaintiff, see the new order.
  ''' </summary>
  Public Function GetByCasePartyType(ByVal psCasePartyType As String) As cCaseParty
    Dim sortOrder As String = "CasePartyType,PartySequence"
    Sort(sortOrder)
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType.ToLower() = psCasePartyType.ToLower() Then Return loParty
    Next
    Return Nothing
  End Function

  Public Function GetPartiesByCasePartyType(ByVal psCasePartyType As String) As List(Of cCaseParty)
    Dim list As New List(Of cCaseParty)
    For Each party As cCaseParty In Me
      If String.Compare(party.CasePartyType, psCasePartyType, True) = 0 Then
        list.Add(party)
      End If
    Next
    Return list
  End Function

  ''' <summary>Used to tie new sub parties to parent party of same type if they want
  ''' </summary>
  Public Function GetMostRecentByCasePartyType(ByVal psCasePartyType As String) As cCaseParty
    ' Picks the party with the highest CasePartyID among those of the type, or Nothing when there
    ' are none.
    Dim list As List(Of cCaseParty) = GetPartiesByCasePartyType(psCasePartyType)
    'Choose most recent
    Return (From x As cCaseParty In list Order By x.CasePartyID Descending).FirstOrDefault
  End Function

  ''' <summary>
  ''' PartyID must match, and the type is compared upper-cased.
  ''' </summary>
  Public Function GetByPartyIDCasePartyType(ByVal piPartyID As Integer, ByVal psCasePartyType As String) As cCaseParty
    For Each loParty As cCaseParty In Me
      If loParty.PartyID = piPartyID AndAlso loParty.CasePartyType.ToUpper() = psCasePartyType.ToUpper() Then Return loParty
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Also accepts a party whose OriginalPartyID matches. Here the type comparison is exact and
  ''' case-sensitive.
  ''' </summary>
  Public Function GetByPartyIDOrOriginalPartyIDAndCasePartyType(ByVal piPartyID As Integer, ByVal psCasePartyType As String) As cCaseParty
    For Each loParty As cCaseParty In Me
      If (loParty.PartyID = piPartyID OrElse loParty.OriginalPartyID = piPartyID) AndAlso loParty.CasePartyType = psCasePartyType Then Return loParty
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Matches the literal "BD" code. Any exception during enumeration is rethrown as an
  ''' ApplicationException with the same message, keeping the original as the inner exception.
  ''' </summary>
  Public Function BondDepositors() As List(Of cCaseParty)
    Dim list As New List(Of cCaseParty)
    Try
      For Each loParty As cCaseParty In Me
        If loParty.CasePartyType = "BD" Then
          list.Add(loParty)
        End If
      Next
    Catch ex As Exception
      Throw New ApplicationException(ex.Message, ex)
    End Try
    Return list
  End Function

#End Region

#Region "Contains Functions"

  ''' <summary>
  ''' True if any party has this PartyID, whatever its type.
  ''' </summary>
  Public Function ContainsPartyID(ByVal piPartyID As Integer) As Boolean
    For Each loParty As cCaseParty In Me
      If loParty.PartyID = piPartyID Then Return True
    Next
    Return False
  End Function

  ''' <summary>
  ''' Type comparison here is exact and case-sensitive.
  ''' </summary>
  Public Function ContainsPartyIDCasePartyType(ByVal piPartyID As Integer, ByVal psCasePartyType As String) As Boolean
    For Each loParty As cCaseParty In Me
      If loParty.PartyID = piPartyID AndAlso loParty.CasePartyType = psCasePartyType Then Return True
    Next
    Return False
  End Function

  ''' <summary>
  ''' Exact, case-sensitive type match. CreateDefaultParties uses it to decide which required types
  ''' are missing.
  ''' </summary>
  Public Function ContainsCasePartyType(ByVal psCasePartyType As String) As Boolean
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = psCasePartyType Then Return True
    Next
    Return False
  End Function

#End Region

#Region "DisplayName Functions"

  ''' <summary>
  ''' Returns psNoNameText, "N/A" by default, when the base GetByPartyID finds nothing.
  ''' </summary>
  Public Function DisplayNameFromPartyID(ByVal piPartyID As Integer, Optional ByVal psNoNameText As String = "N/A") As String
    Dim loCaseParty As cCaseParty = GetByPartyID(piPartyID)
    If loCaseParty IsNot Nothing Then Return loCaseParty.DisplayName Else Return psNoNameText
  End Function

  Public Function DisplayNameFromCasePartyID(ByVal piCasePartyID As Integer, Optional ByVal psNoNameText As String = "N/A") As String
    ' The base indexer is keyed by CasePartyID, the same key PopulateMemoryDisplayNames uses with
    ' Contains.
    Dim loCaseParty As cCaseParty = MyBase.Item(piCasePartyID)
    If loCaseParty IsNot Nothing Then Return loCaseParty.DisplayName Else Return psNoNameText
  End Function

#End Region

  ''' <summary>
  ''' The decision is made on the first party enumerated. If it has a primary e-mail or any
  ''' PartyEMails, the result is True. Otherwise, when a case is attached, the result of the
  ''' database function fnCaseHasEmails for that case is returned. An empty collection gives False.
  ''' </summary>
  Public Function HasEMailAddresses() As Boolean
    For Each loParty In Me
      If loParty.Party IsNot Nothing AndAlso (loParty.Party.EMailAddress <> String.Empty OrElse loParty.Party.PartyEMails.Count() > 0) Then
        Return True
      ElseIf ParentCase IsNot Nothing Then
        Dim sSQLstatement As String = "SELECT [dbo].fnCaseHasEmails({0})"
        Return CBoolFromObj(GlobalClass.Database.ExecuteScalar(String.Format(sSQLstatement, ParentCase.CaseID.ToString())))
      End If
    Next loParty
    Return False
  End Function

  '----------------------------------------------------------------------------------
  ' Similar to the DefaulTransanctionOnBehalfOfParty

  Public ReadOnly Property DefaultTransactionParty() As cCaseParty
    Get
      ' Uses the case type's party-type list when it has entries, otherwise the court type's list.
      ' Every type whose setting is not None overwrites cp, so the result comes from the last such
      ' type in list order, and that result can be Nothing.
      If ParentCase Is Nothing Then Return Nothing

      Dim cp As cCaseParty = Nothing
      Dim types As cCasePartyTypes = Nothing
      If ParentCase.CaseTypeID > 0 Then
        If GlobalClass.CaseTypes(ParentCase.CaseTypeID).CasePartyTypes.Count() > 0 Then
          types = GlobalClass.CaseTypes(ParentCase.CaseTypeID).CasePartyTypes
        End If
      End If
      If types Is Nothing Then
        types = GlobalClass.CourtTypes(ParentCase.CourtTypeID).CasePartyTypes
      End If

      For ix As Integer = 0 To types.Count() - 1
        Dim partyType As String = types.Items(ix).CasePartyType
        Select Case types.Items(ix).DefaultTransactionParty
          Case cCasePartyType.TransactionParty.None
            Continue For
          Case cCasePartyType.TransactionParty.PartyType
            cp = GetByCasePartyType(partyType)
          ' Prefers the first child (by ParentCasePartyID) of the first party of this type, and
          ' falls back to that party itself when it has no child.
          Case cCasePartyType.TransactionParty.QueueOwnerFirstChildOfParent
            If GetByCasePartyType(partyType) IsNot Nothing AndAlso GetByParentCasePartyID(GetByCasePartyType(partyType).CasePartyID) IsNot Nothing Then
              cp = GetByParentCasePartyID(GetByCasePartyType(partyType).CasePartyID)
            Else
              cp = GetByCasePartyType(partyType)
            End If
          Case Else
            ' Any other setting falls back to the literal "DEF" code.
            cp = GetByCasePartyType("DEF")
        End Select
      Next
      types = Nothing

      Return cp
    End Get
  End Property

  '----------------------------------------------------------------------------------

  Public ReadOnly Property DefaulTransanctionOnBehalfOfParty() As cCaseParty
    Get
      ' Same selection as DefaultTransactionParty, but driven by each type's
      ' DefaultTransactionOnBehalfOfParty setting.
      If ParentCase Is Nothing Then Return Nothing

      Dim cp As cCaseParty = Nothing
      Dim types As cCasePartyTypes = Nothing
      If ParentCase.CaseTypeID > 0 Then
        If GlobalClass.CaseTypes(ParentCase.CaseTypeID).CasePartyTypes.Count() > 0 Then
          types = GlobalClass.CaseTypes(ParentCase.CaseTypeID).CasePartyTypes
        End If
      End If
      If types Is Nothing Then
        types = GlobalClass.CourtTypes(ParentCase.CourtTypeID).CasePartyTypes
      End If

      For ix As Integer = 0 To types.Count() - 1
        Dim partyType As String = types.Items(ix).CasePartyType
        Select Case types.Items(ix).DefaultTransactionOnBehalfOfParty
          Case cCasePartyType.TransactionParty.None
            Continue For
          Case cCasePartyType.TransactionParty.PartyType
            cp = GetByCasePartyType(partyType)
          Case cCasePartyType.TransactionParty.QueueOwnerFirstChildOfParent
            If GetByCasePartyType(partyType) IsNot Nothing AndAlso GetByParentCasePartyID(GetByCasePartyType(partyType).CasePartyID) IsNot Nothing Then
              cp = GetByParentCasePartyID(GetByCasePartyType(partyType).CasePartyID)
            Else
              cp = GetByCasePartyType(partyType)
            End If
          Case Else
            cp = GetByCasePartyType("DEF")
        End Select
      Next
      types = Nothing

      Return cp
    End Get
  End Property

  '----------------------------------------------------------------------------------

  Public Function NextPrimaryFilingParty(ByVal pCourtType As cCourtType) As cCaseParty
    ' Returns the first party in collection order with the court type's plaintiff code and no
    ' DispositionDate, or Nothing.
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = pCourtType.CasePartyTypePLTF AndAlso loParty.DispositionDate = Date.MinValue Then
        Return loParty
      End If
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Same as NextPrimaryFilingParty, using the court type's defendant code.
  ''' </summary>
  Public Function NextPrimaryRespondingParty(ByVal pCourtType As cCourtType) As cCaseParty
    For Each loParty As cCaseParty In Me
      If loParty.CasePartyType = pCourtType.CasePartyTypeDEF AndAlso loParty.DispositionDate = Date.MinValue Then
        Return loParty
      End If
    Next
    Return Nothing
  End Function

  '----------------------------------------------------------------------------------

  Public Sub CreateDefaultParties(Optional ByVal skipDefendants As Boolean = False)
    ' Does nothing when the case's court type is not in the global list. ParentCase must be set,
    ' because it is read before any check.
    Dim courtType As cCourtType = Nothing
    If GlobalClass.CourtTypes.Contains(ParentCase.CourtTypeID) Then
      courtType = GlobalClass.CourtTypes(ParentCase.CourtTypeID)
    End If

    If courtType IsNot Nothing Then
      'create all blank parties necessary for this case type
      Dim pci As Integer = PlaintiffCount()
      ' Tops plaintiffs up to the court type's default count. For example, a default of 2 with 1
      ' existing plaintiff creates one more, and an existing count at or above the default creates
      ' none.
      For i As Integer = pci + 1 To courtType.DefaultPlaintiffCount()
        With CreateNew(ParentCase.CourtType.CasePartyTypePLTF)
          ' A configured default plaintiff PartyID wins. Otherwise, when UseAgencyAsPlaintiff is
          ' set and the case has an AgencyID above zero, that agency becomes the plaintiff. These
          ' PartyIDs are assigned after CreateNew has run its own save step.
          If courtType.DefaultPlaintiffPartyID <> 0 Then
            .PartyID = courtType.DefaultPlaintiffPartyID
          ElseIf courtType.UseAgencyAsPlaintiff Then
            'when filling out the 2nd lien - the petitioner is the holder of the 1st lien
            If ParentCase IsNot Nothing Then
              If ParentCase.AgencyID > 0 Then
                .PartyID = ParentCase.AgencyID
              End If
            End If
          End If
        End With
      Next

      If Not skipDefendants Then
        Dim DefCount As Integer = DefendantCount()
        ' Tops defendants up to DefaultDefendantCount in the same way, unless skipDefendants is
        ' set.
        For i As Integer = DefCount + 1 To courtType.DefaultDefendantCount
          CreateNew(ParentCase.CourtType.CasePartyTypeDEF)
        Next
      End If

      'now, create any parties you need other than plaintiffs and defendants if necessary
      Dim newCPList As cCasePartyTypes = GlobalClass.CasePartyTypes.LoadByCourtTypeID(ParentCase.CourtType.CourtTypeID)

      ' one you have the list from above, use LINQ to get party types that are required and in this court type but not already loaded for this case
      'use includecasetype to know if your code needs to know the casetypeID
      Dim includeCaseType As Boolean = ParentCase.CaseTypeID <> 0 AndAlso newCPList.Any(Function(t) t.CaseTypeID = ParentCase.CaseTypeID)
      ' If any of the court type's party types is tied to the case's own case type, only those are
      ' considered. Otherwise all the court type's required types apply. They are taken in
      ' PresentationOrder, and one blank party is created for each required type the case does not
      ' yet have.
      Dim requiredTypes = From x As cCasePartyType In newCPList
                                    Where x.Required AndAlso (Not includeCaseType OrElse ParentCase.CaseTypeID = x.CaseTypeID)
                                    Order By x.PresentationOrder
                                    Select x

      ' loop through the list and add a party for each required type
      For Each reqPartyType As cCasePartyType In requiredTypes
        If Not ParentCase.CaseParties.ContainsCasePartyType(reqPartyType.CasePartyType) Then
          CreateNew(reqPartyType.CasePartyType)
        End If
      Next
    End If
  End Sub

#Region "6/11/2010 New way to check is a case has a confidential mailing address for mailings."

  ''' <summary>
  ''' Works out which case-level field points at this party by PartyID, deletes the party and its
  ''' child parties, then writes replacement values into that field. Select Case takes the first
  ''' match in the order judge, first defendant, first plaintiff, defendant attorney, plaintiff
  ''' attorney. The replacement values stay 0 unless another party is found below.
  ''' </summary>
  Public Sub DeleteCasePartyAndAttorneys(ByVal pCaseParty As cCaseParty)
    If pCaseParty Is Nothing Then Exit Sub

    Dim partyType As String = pCaseParty.CasePartyType
    Dim partyID As Integer = pCaseParty.PartyID
    Dim casePartyProperty As String = String.Empty
    Dim partyProperty As String = String.Empty
    Dim casePartyInt As Integer = 0
    Dim partyKey As Integer = 0

    If ParentCase IsNot Nothing Then
      Dim courtTypeID As Int32 = ParentCase.CourtTypeID
      Dim caseTypeID As Int32 = ParentCase.CaseTypeID
      Dim codesOfCasePartiesMustKeep As New List(Of String)

      Select Case partyID
        Case ParentCase.JudgeID
          casePartyProperty = "JudgeID"
        Case ParentCase.FirstDefendantID
          casePartyProperty = "FirstDefendantID"
          partyProperty = "DefendantAttorneyID"
          ' A replacement is sought only when more than one defendant-type or responding party is
          ' counted. Otherwise FirstDefendantID and DefendantAttorneyID are both written as 0.
          If ParentCase.CaseParties.CountByPartyType(CasePartyTypeSpecialUseCode.Defendant, False, True) > 1 Then
            'Want to get the next defendant
            'Use party type with Defendant special use code. Use filing and resp party types. Use second (not first) if next in list
            codesOfCasePartiesMustKeep = GlobalClass.CasePartyTypes.CasePartyTypeBy_CourtTypeID_CaseTypeID_CasePartyTypeSpecialUseCode(courtTypeID, _
                                                                                                                                     caseTypeID, _
                                                                                                                                     CasePartyTypeSpecialUseCode.Defendant)
            ' The replacement is the remaining party with the lowest PartySequence whose type is
            ' in the Defendant special-use list. Its PartyID becomes the new first defendant, and
            ' the PartyID of its first attorney becomes the new defendant attorney.
            Dim firstList = From x As cCaseParty In Me Where codesOfCasePartiesMustKeep.Contains(x.CasePartyType) AndAlso x.CasePartyID <> pCaseParty.CasePartyID
                            Order By x.PartySequence Select x

            Dim secondList As List(Of cCaseParty) = firstList.ToList
            If secondList.Count() = 0 Then
              'If none left of the defendant special use code - we'll look for responding party
              codesOfCasePartiesMustKeep = GlobalClass.CasePartyTypes.CasePartyType_For_RespondingParty_By_CourtTypeID_CaseTypeID(courtTypeID, _
                                                                                                                                   caseTypeID)
              firstList = From x As cCaseParty In Me Where codesOfCasePartiesMustKeep.Contains(x.CasePartyType) AndAlso x.CasePartyID <> pCaseParty.CasePartyID
                          Order By x.PartySequence Select x
              secondList = firstList.ToList
            End If
            If secondList.Count() > 0 Then
              casePartyInt = secondList.Item(0).PartyID
              If secondList.Item(0).Attorneys.Count > 0 Then
                partyKey = secondList.Item(0).Attorneys.Item(0).PartyID
              End If
            End If
          End If

        Case ParentCase.FirstPlaintiffID
          casePartyProperty = "FirstPlaintiffID"
          partyProperty = "PlaintiffAttorneyID"
          ' Mirrors the defendant branch, using the Plaintiff special-use list and then the
          ' filing-party types.
          If ParentCase.CaseParties.CountByPartyType(CasePartyTypeSpecialUseCode.Plaintiff, True, False) > 1 Then
            'Want to get the next plaintiff
            codesOfCasePartiesMustKeep = GlobalClass.CasePartyTypes.CasePartyTypeBy_CourtTypeID_CaseTypeID_CasePartyTypeSpecialUseCode(courtTypeID, _
                                                                                                                                         caseTypeID, _
                                                                                                                                         CasePartyTypeSpecialUseCode.Plaintiff)
            Dim firstList = From x As cCaseParty In Me Where codesOfCasePartiesMustKeep.Contains(x.CasePartyType) AndAlso x.CasePartyID <> pCaseParty.CasePartyID
                            Order By x.PartySequence Select x
            Dim secondList As List(Of cCaseParty) = firstList.ToList
            If secondList.Count() = 0 Then
              'If none left of the plaintiff special use code - we'll look for filing party
              codesOfCasePartiesMustKeep = GlobalClass.CasePartyTypes.CasePartyType_For_FilingParty_By_CourtTypeID_CaseTypeID(courtTypeID, _
                                                                                                                              caseTypeID)
              firstList = From x As cCaseParty In Me Where codesOfCasePartiesMustKeep.Contains(x.CasePartyType) AndAlso x.CasePartyID <> pCaseParty.CasePartyID
                          Order By x.PartySequence Select x
              secondList = firstList.ToList
            End If
            If secondList.Count() > 0 Then
              casePartyInt = secondList.Item(0).PartyID
              If secondList.Item(0).Attorneys.Count > 0 Then
                partyKey = secondList.Item(0).Attorneys.Item(0).PartyID
              End If
            End If
          End If

        Case ParentCase.DefendantAttorneyID
          casePartyProperty = "DefendantAttorneyID"

        Case ParentCase.PlaintiffAttorneyID
          casePartyProperty = "PlaintiffAttorneyID"
      End Select
    End If


    ' Child parties (ParentCasePartyID pointing at the deleted party) are collected before the
    ' delete. They are then deleted too, which removes the party's attorneys with it.
    Dim attorneys = (From casePartyAttorney As cCaseParty In Me Where casePartyAttorney.ParentCasePartyID = pCaseParty.CasePartyID Select casePartyAttorney).ToList()

    pCaseParty.Delete(False)
    For Each casePartyAttorney In attorneys
      casePartyAttorney.Delete(False)
    Next

    ' use casePartyInt
    If ParentCase IsNot Nothing Then
      If casePartyProperty.Length > 0 Then
        ParentCase.FieldByName(casePartyProperty) = casePartyInt
      End If

      If partyProperty.Length > 0 Then
        ParentCase.FieldByName(partyProperty) = partyKey
      End If
      ParentCase.Save()
    Else
      Me.Save()
    End If

  End Sub

  ''' <summary>
  ''' Shared, so it needs no instance. It asks the stored procedure for a count for the case and
  ''' returns True when that count is above 0.
  ''' </summary>
  Public Shared Function HasConfidentialAddress(ByVal pcaseID As Integer) As Boolean
    Dim lcaseCount As Integer = CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_CaseHasConfidentialAddress_2_4", "@CaseID", pcaseID))
    Return lcaseCount > 0
  End Function

#End Region

#Region "Display Names"

  ''' <summary>
  ''' Guards PopulateMemoryDisplayNames against reloading. Refresh resets it to False.
  ''' </summary>
  Public Property MemoryDisplayNamesPopulated() As Boolean = False

  ''' <summary>
  ''' First loads a display name for every case party of the given case. It uses the chosen
  ''' DisplayPartyNameID when one is set, otherwise the party's default name. Only parties already
  ''' in this collection are updated.
  ''' </summary>
  Public Sub PopulateMemoryDisplayNames(ByVal caseid As Integer)
    If MemoryDisplayNamesPopulated Then Exit Sub

    'We probably don't want to populate for a case that is scratch pad, closer to the data grid when showing cases in queues from the if statement
    'that checks case id not equal zero maybe
    If ParentCase Is Nothing Then Exit Sub

    Dim namesSql As New System.Text.StringBuilder
    namesSql.AppendLine("SELECT")
    namesSql.AppendLine("	CasePartyID ")
    namesSql.AppendLine(",CASE")
    namesSql.AppendLine("	WHEN  ISNULL(DisplayPartyNameID, 0) = 0 THEN dbo.fnGetDisplayNameByPartyID(PartyID)")
    namesSql.AppendLine("	ELSE dbo.fnGetDisplayNameByPartyNameID(DisplayPartyNameID)")
    namesSql.AppendLine("END AS DisplayName")
    namesSql.AppendLine("FROM tblCaseParty WITH (NOLOCK)")
    namesSql.AppendLine("WHERE ")
    namesSql.AppendFormat("	CaseID = {0}", caseid)

    'Load non-anonomous party display names
    Using cpDS As DataTable = _DB.GetDataSet(namesSql.ToString(), False).Tables(0)
      Dim pid As Integer = 0
      Dim newDisplayName As String = String.Empty
      For i As Integer = 0 To cpDS.Rows.Count() - 1
        pid = CIntFromObj(cpDS.Rows(i)("CasePartyID"))
        newDisplayName = CStrFromObj(cpDS.Rows(i)("DisplayName"))
        If Me.Contains(pid) Then
          MyBase.Item(pid).MemoryDisplayName = newDisplayName
        End If
      Next
    End Using

    'Load anonymouse party display names
    Dim isSealed As Boolean = False
    Dim isExpunged As Boolean = False
    Dim isConfidential As Boolean = False
    '   Load parties matching our security permissions
    'Seems more like a bug than a feature - if the case is sealed and the user has sealed rights but the party is not sealed - 
    'they might see sealed party when the case shows non-sealed parties
    If _DB.CurrentUser.Rights.OnlyCanAccess("AllowViewSealedParty") Then
      ' SealedParty -- use party type
      If ParentCase.CaseSecurity <> CaseSecurity.Sealed Then
        isSealed = (From x As cCaseParty In Me Where x.PartySecurity = CaseSecurity.Sealed Select x).FirstOrDefault IsNot Nothing
      Else
        isSealed = True
      End If
    Else
      isSealed = False
    End If
    If isSealed Then isSealed = True
    If _DB.CurrentUser.Rights.OnlyCanAccess("AllowViewExpungedParty") Then
      If ParentCase.CaseSecurity <> CaseSecurity.Expunged Then
        isExpunged = (From x As cCaseParty In Me Where x.PartySecurity = CaseSecurity.Expunged Select x).FirstOrDefault IsNot Nothing
      Else
        isExpunged = True
      End If
    Else
      isExpunged = False
    End If
    If isExpunged Then isExpunged = True
    If _DB.CurrentUser.Rights.OnlyCanAccess("AllowViewConfidentialParty") Then
      If ParentCase.CaseSecurity <> CaseSecurity.Confidential Then
        isConfidential = (From x As cCaseParty In Me Where x.PartySecurity = CaseSecurity.Confidential Select x).FirstOrDefault IsNot Nothing
      Else
        isConfidential = True
      End If
    Else
      isConfidential = False
    End If
    If isConfidential Then isConfidential = True

    ' When any flag is set, a second query fetches original display names for parties with
    ' PartySecurity above 0 or type "DEF". These overwrite the in-memory names of
    ' matching-security parties, and of "DEF" parties whose PartyID is the shared sealed, expunged
    ' or confidential placeholder party.
    If isSealed OrElse isExpunged OrElse isConfidential Then
      namesSql.Length = 0
      namesSql.AppendLine("SELECT")
      namesSql.AppendLine("	CasePartyID ")
      namesSql.AppendLine("	,dbo.fnGetOriginalDisplayNameByCasePartyID(CasePartyID) as DisplayName")
      namesSql.AppendLine("FROM tblCaseParty WITH (NOLOCK)")
      namesSql.AppendLine("WHERE ")
      namesSql.AppendFormat("	  CaseID = {0}{1}", caseid, vbCrLf)
      namesSql.AppendLine("	AND (PartySecurity > 0 OR CasePartyType = 'DEF') ")

      Dim sealedPartyID As Integer = cParty.GetSealedParty(GlobalClass).ID
      Dim expungedPartyID As Integer = cParty.GetExpungedParty(GlobalClass).ID
      Dim confidentialPartyID As Integer = cParty.GetConfidentialParty(GlobalClass).ID
      Using cpDS As DataTable = _DB.GetDataSet(namesSql.ToString(), False).Tables(0)
        Dim pid As Integer = 0
        Dim newDisplayName As String = String.Empty
        Dim caseParty As cCaseParty = Nothing
        For i As Integer = 0 To cpDS.Rows.Count() - 1
          pid = CIntFromObj(cpDS.Rows(i)("CasePartyID"))
          newDisplayName = CStrFromObj(cpDS.Rows(i)("DisplayName"))
          ' Rows for case parties not loaded in this collection are skipped.
          If Me.Contains(pid) Then caseParty = MyBase.Item(pid) Else Continue For
          If isSealed AndAlso (caseParty.PartySecurity = CaseSecurity.Sealed OrElse (caseParty.PartyID = sealedPartyID AndAlso caseParty.CasePartyType = "DEF")) Then
            caseParty.MemoryDisplayName = newDisplayName
          End If
          If isExpunged AndAlso (caseParty.PartySecurity = CaseSecurity.Expunged OrElse (caseParty.PartyID = expungedPartyID AndAlso caseParty.CasePartyType = "DEF")) Then
            caseParty.MemoryDisplayName = newDisplayName
          End If
          If isConfidential AndAlso (caseParty.PartySecurity = CaseSecurity.Confidential OrElse (caseParty.PartyID = confidentialPartyID AndAlso caseParty.CasePartyType = "DEF")) Then
            caseParty.MemoryDisplayName = newDisplayName
          End If
        Next
      End Using
    End If

  End Sub

#End Region

  ''' <summary>
  ''' Clears the display-name flag after the base refresh, so the next PopulateMemoryDisplayNames
  ''' call queries the database again.
  ''' </summary>
  Public Overrides Sub Refresh()
    MyBase.Refresh()
    MemoryDisplayNamesPopulated = False
  End Sub

  ''' <summary>
  ''' Any added party invalidates the cached combo list, so the next read rebuilds it.
  ''' </summary>
  Private Sub cCaseParties_ItemAdded(sender As Object, e As FENRIZA.SharedRemoting.ItemAddedEventArgs) Handles Me.ItemAdded
    _casePartiesComboList = String.Empty
  End Sub

End Class
