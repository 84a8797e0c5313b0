' cGlobal.GetStatute, the statute lookup of the citation data reader (050): the agency's statute codes first,
' then every agency's codes, then the court's active statutes, from the most exact key to the loosest.
Partial Public Class cGlobal

    ''' <summary>Trimmed, lower case, without "(", ")", "." and spaces: " 46.2-862(A) " gives "462-862a".</summary>
    Private Shared Function StatuteKey(ByVal value As String) As String
        Return If(value, "").Trim.Replace("(", "").Replace(")", "").Replace(".", "").Replace(" ", "").Trim.ToLower
    End Function

    ''' <summary>
    ''' The match of a pass over the items: Nothing when the key is empty or when a third match is seen; with
    ''' one or two matches the last one found.
    ''' </summary>
    Private Shared Function PickStatuteMatch(Of T As Class)(ByVal items As IEnumerable(Of T), ByVal isMatch As Func(Of T, Boolean), ByRef count As Integer) As T
        Dim result As T = Nothing
        For Each item As T In items
            If isMatch(item) Then
                If count > 1 Then Return Nothing
                result = item
                count += 1
            End If
        Next
        Return result
    End Function

    ''' <summary>The active statute that the match picks (see PickStatuteMatch).</summary>
    Private Function PickActiveStatute(ByVal isMatch As Func(Of cStatute, Boolean)) As cStatute
        Dim count As Integer = 0
        Return PickStatuteMatch(Of cStatute)(Statutes, Function(s) s.Active AndAlso isMatch(s), count)
    End Function

    ''' <summary>The statute of an agency statute row (Nothing when the row has no statute).</summary>
    Private Function StatuteOfAgencyStatute(ByVal sa As cAgencyStatute) As cStatute
        If sa Is Nothing OrElse sa.StatuteID <= 0 Then Return Nothing
        Return Statutes.GetByID(sa.StatuteID)
    End Function

    ''' <summary>
    ''' The agency's statute code (as given, then compared as a key) with, when a violation code is given, the
    ''' violation code; see PickStatuteMatch.
    ''' </summary>
    Private Function AgencyStatuteByCode(ByVal agencyID As Integer, ByVal statuteNumber As String, ByVal violationCode As String) As cStatute
        Dim number As String = If(statuteNumber, "").Trim.ToLower
        Dim vc As String = If(violationCode, "").Trim.ToLower
        Dim count As Integer = 0
        Dim sa As cAgencyStatute = PickStatuteMatch(Of cAgencyStatute)(AgencyStatutes, Function(a) a.AgencyID = agencyID AndAlso a.AgencyStatuteCode = number AndAlso (violationCode Is Nothing OrElse StatuteKey(a.ViolationCode) = vc), count)
        If count = 0 Then
            sa = PickStatuteMatch(Of cAgencyStatute)(AgencyStatutes, Function(a) a.AgencyID = agencyID AndAlso StatuteKey(a.AgencyStatuteCode) = number AndAlso (violationCode Is Nothing OrElse StatuteKey(a.ViolationCode) = vc), count)
        End If
        Return StatuteOfAgencyStatute(sa)
    End Function

    ''' <summary>The statute of the newest agency statute row (highest AgencyStatuteID) that matches.</summary>
    Private Function NewestAgencyStatute(ByVal isMatch As Func(Of cAgencyStatute, Boolean)) As cStatute
        Return StatuteOfAgencyStatute(AgencyStatutes.OrderByDescending(Function(a) a.AgencyStatuteID).FirstOrDefault(isMatch))
    End Function

    ''' <summary>
    ''' Finds the statute of a charge. Tried in order, stopping at the first hit: the agency's statute code as
    ''' given and as a key, each with the violation code and then alone; the agency's violation code; the
    ''' agency's description; any agency's code (as given, then as a key) with the violation code; any agency's
    ''' code; any agency's description; then the active statutes by number and violation code, by number as
    ''' given, by number as a key, by state code, by user defined code and by short description. statuteRule
    ''' names the rule that matched ("NoMatch" when none did; the result is then Nothing).
    ''' </summary>
    Public Function GetStatute(ByVal statuteNumber As String, ByVal description As String, ByVal stateCode As String, ByVal violationCode As String, ByVal agencyID As Integer, ByRef statuteRule As String) As cStatute
        statuteRule = "NoMatch"
        Dim numberNoReplace As String = If(statuteNumber, "")
        Dim number As String = StatuteKey(statuteNumber)
        Dim state As String = StatuteKey(stateCode)
        Dim vc As String = StatuteKey(violationCode)
        Dim desc As String = If(description, "").Trim.ToLower
        Dim hasNumber As Boolean = number.Length > 0
        Dim hasVc As Boolean = vc.Length > 0
        Dim hasDesc As Boolean = desc.Length > 0

        Dim rules As New List(Of KeyValuePair(Of String, Func(Of cStatute)))
        Dim add = Sub(name As String, lookup As Func(Of cStatute)) rules.Add(New KeyValuePair(Of String, Func(Of cStatute))(name, lookup))

        ' the agency's own statute codes
        add("GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumberNoReplaceAndViolationCode", Function() If(numberNoReplace.Trim.Length > 0 AndAlso hasVc, AgencyStatuteByCode(agencyID, numberNoReplace, vc), Nothing))
        add("GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumberAndViolationCode", Function() If(hasNumber AndAlso hasVc, AgencyStatuteByCode(agencyID, number, vc), Nothing))
        add("GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumberNoReplace", Function() If(numberNoReplace.Trim.Length > 0, AgencyStatuteByCode(agencyID, numberNoReplace, Nothing), Nothing))
        add("GetStatuteFromAgencyStatuteTableByAgencyIDAndStatuteNumber", Function() If(hasNumber, AgencyStatuteByCode(agencyID, number, Nothing), Nothing))
        add("GetStatuteFromAgencyStatuteTableByAgencyIDAndViolationCode", Function() If(hasVc, NewestAgencyStatute(Function(a) a.AgencyID = agencyID AndAlso StatuteKey(a.ViolationCode) = vc), Nothing))
        add("GetStatuteFromAgencyStatuteTableByAgencyIDAndDescription", Function() If(hasDesc, NewestAgencyStatute(Function(a) a.AgencyID = agencyID AndAlso If(a.AgencyStatuteDescription, "").Trim.ToLower = desc), Nothing))
        ' every agency's statute codes
        add("GetStatuteFromAgencyStatuteTableByStatuteNumberNoReplaceAndViolationCode", Function() If(numberNoReplace.Trim.Length > 0 AndAlso hasVc, NewestAgencyStatute(Function(a) StatuteKey(a.AgencyStatuteCode) = numberNoReplace.Trim.ToLower AndAlso StatuteKey(a.ViolationCode) = vc), Nothing))
        add("GetStatuteFromAgencyStatuteTableByStatuteNumberAndViolationCode", Function() If(hasNumber AndAlso hasVc, NewestAgencyStatute(Function(a) StatuteKey(a.AgencyStatuteCode) = number AndAlso StatuteKey(a.ViolationCode) = vc), Nothing))
        add("GetStatuteFromAgencyStatuteTableByStatuteNumber", Function() If(hasNumber, NewestAgencyStatute(Function(a) StatuteKey(a.AgencyStatuteCode) = number), Nothing))
        add("GetStatuteFromAgencyStatuteTableByDescription", Function() If(hasDesc, NewestAgencyStatute(Function(a) If(a.AgencyStatuteDescription, "").Trim.ToLower = desc), Nothing))
        ' the court's active statutes
        add("GetStatuteByActiveStatuteNumberAndViolationCode", Function() If(hasNumber AndAlso hasVc, PickActiveStatute(Function(s) StatuteKey(s.StatuteNumber) = number AndAlso StatuteKey(s.ViolationCode) = vc), Nothing))
        add("GetStatuteByActiveStatuteNumberNoReplace", Function()
                                                             If numberNoReplace.Trim.Length = 0 Then Return Nothing
                                                             Dim given As String = numberNoReplace.Trim.ToLower
                                                             Dim count As Integer = 0
                                                             Dim found As cStatute = PickStatuteMatch(Of cStatute)(Statutes, Function(s) s.Active AndAlso If(s.StatuteNumber, "").Trim.ToLower = given, count)
                                                             If count = 0 Then found = PickStatuteMatch(Of cStatute)(Statutes, Function(s) s.Active AndAlso If(s.StatuteNumber, "").Replace(".", "").Trim.ToLower = given, count)
                                                             Return found
                                                         End Function)
        add("GetStatuteByActiveStatuteNumber", Function() If(hasNumber, PickActiveStatute(Function(s) StatuteKey(s.StatuteNumber) = number), Nothing))
        add("GetStatuteByActiveStateStatuteCode", Function() If(state.Length > 0, PickActiveStatute(Function(s) StatuteKey(s.StateCode) = state), Nothing))
        add("GetStatuteByActiveUserDefinedCode", Function() If(hasNumber, PickActiveStatute(Function(s) StatuteKey(s.UserDefinedCode) = number), Nothing))
        add("GetStatuteByActiveDescription", Function() If(hasDesc, PickActiveStatute(Function(s) If(s.StatuteShortDescription, "").Trim.ToLower = desc), Nothing))

        For Each rule In rules
            Dim found As cStatute = rule.Value.Invoke()
            If found IsNot Nothing Then
                statuteRule = rule.Key
                Return found
            End If
        Next
        Return Nothing
    End Function

End Class
