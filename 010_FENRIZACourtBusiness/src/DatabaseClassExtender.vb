''' <summary>
''' Evaluates a validation rule's condition text against an item and its parent case, and filters
''' auto-email field entries by table and field name. CheckConditionals passes the rule's
''' ConditionalCompares to CompareClause, which uses DetermineClauses to cut the text into clauses
''' and AND/OR joiners and then folds the results of Compare over them from left to right. Compare
''' either recurses for bracketed sub-expressions or splits a clause into four pipe-separated parts,
''' resolves both sides through Parse and ParsePhrase, and hands the typed values to a CompareFields
''' overload. All parsing in one CheckConditionals call runs through the single parser held in
''' _Parser, which is disposed when the call ends. The auto-email collection builds filtered copies
''' of itself and marks some matches through each entry's Added flag.
''' </summary>
<System.ComponentModel.Description("(tblValidationRule table has no MS_Description Extended Property) - Collection of cValidationRule objects for tblValidationRule Table")> _
Public Class cValidationRules
    Inherits cBaseValidationRules

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class

<System.ComponentModel.Description("(tblValidationRule table has no MS_Description Extended Property) - Individual Row Class for the tblValidationRule Table")> _
Public Class cValidationRule
    Inherits cBaseValidationRule

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Backing store for Parser; it stays Nothing until first read and is reset to Nothing by
    ''' CheckConditionals after each evaluation.
    ''' </summary>
    Private _Parser As ElvaRo.FENRIZAParser = Nothing
    Public Property Parser() As ElvaRo.FENRIZAParser
        Get
            ' Lazy creation gives each CheckConditionals call that reaches CompareClause a fresh
            ' parser, because the previous one was disposed in that method's Finally block.
            If _Parser Is Nothing Then
                _Parser = New ElvaRo.FENRIZAParser(False, False)
            End If
            Return _Parser
        End Get
        Set(ByVal value As ElvaRo.FENRIZAParser)
            _Parser = value
        End Set
    End Property
    ''' <summary>
    ''' Returns True when the rule has no condition text or when the whole condition evaluates true.
    ''' Any exception is logged as a warning and gives False. A Nothing ConditionalCompares also
    ''' lands in the Catch through the Length read.
    ''' </summary>
    Public Function CheckConditionals(ByVal Item As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal ParentCase As FENRIZA.Court.Business.cCase) As Boolean
        Dim bReturn As Boolean
        bReturn = True
        Try
            Try
                ' An empty condition means the rule applies unconditionally. Reading the Parser
                ' property here is what creates the parser on demand.
                If ConditionalCompares.Length > 0 Then
                    bReturn = CompareClause(ConditionalCompares, Item, ParentCase, GlobalClass, Me, Parser)
                Else
                    bReturn = True
                End If
            Catch ex As Exception
                GlobalClass.LogMessage("Could not parse conditional fields on validationruleid = " & Me.ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
                ' Returning from inside the inner Try still runs the outer Finally, so the parser
                ' is disposed on the failure path too.
                Return False
            End Try
        Finally
            ' Disposes whichever parser was used, including one assigned through the setter, and
            ' clears the field so the next Parser read builds a new one. A caller that set Parser
            ' before this call loses that instance afterwards.
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Evaluates a compound condition strictly left to right, with no AND-over-OR precedence. After
    ''' the first clause, an OR that follows a true running result stops with True, and an AND that
    ''' follows a false running result stops with False. In every other case the running result
    ''' becomes the current clause's own result. Example "A AND B OR C" with A true, B false, C
    ''' true: after A the result is True, the AND takes B and gives False, and the OR then takes C
    ''' and ends True, which is (A AND B) OR C. Unbalanced brackets give False with no clause
    ''' evaluated.
    ''' </summary>
    Public Shared Function CompareClause(ByVal pCompareClause As String, _
                                         ByVal Item As FENRIZA.SharedRemoting.FENRIZABaseClassItem, _
                                         ByVal ParentCase As FENRIZA.Court.Business.cCase, _
                                         ByVal pGlobalClass As cGlobal, _
                                         ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, _
                                         ByVal pParser As ElvaRo.FENRIZAParser) As Boolean

        Dim bReturn As Boolean = True
        Dim arySingleClauses() As String = Nothing
        Dim aryConjunctions() As String = Nothing

        ' Fills both arrays: aryConjunctions(i) is the joiner before clause i, with an empty entry
        ' at index 0. bReturn is cleared when the brackets don't balance.
        DetermineClauses(pCompareClause, arySingleClauses, aryConjunctions, bReturn)

        If bReturn = False Then Return bReturn

        For i As Integer = 0 To arySingleClauses.GetUpperBound(0)
            If Compare(arySingleClauses(i), Item, ParentCase, pGlobalClass, pParentItem, pParser) = False Then
                If i > 0 Then
                    ' The comparison ignores case, and any joiner other than OR takes the AND
                    ' branch, including unexpected text between bracket groups.
                    If String.Compare(aryConjunctions(i), "OR", True) = 0 Then
                        If bReturn = True Then
                            Exit For
                        End If
                        bReturn = True
                    Else
                        If bReturn = False Then
                            Exit For
                        End If
                    End If
                End If
                ' Reaching here means one of three cases: this is the first clause, it follows an
                ' OR whose running result was False, or it follows an AND whose running result was
                ' True. In each case the running result becomes this clause's False.
                bReturn = False
            Else
                If i > 0 Then
                    If String.Compare(aryConjunctions(i), "OR", True) = 0 Then
                        If bReturn = True Then
                            Exit For
                        End If
                        bReturn = True
                    Else
                        If bReturn = False Then
                            Exit For
                        End If
                    End If
                End If
                ' Same three cases as the false branch above; here the running result becomes this
                ' clause's True.
                bReturn = True
            End If
        Next

        Return bReturn

    End Function
    ''' <summary>
    ''' Evaluates one clause. Text containing "[" goes back to CompareClause as a nested expression.
    ''' Otherwise the text must have four pipe-separated parts: left script, value type, operator
    ''' and right script, such as "{{Amount}}|int|&gt;=|100". Parts are not trimmed, so spaces
    ''' around the pipes leave the type or operator unrecognised. Every parse or conversion failure
    ''' is logged as a warning and returns False rather than throwing.
    ''' </summary>
    Public Shared Function Compare( _
        ByVal pCompareString As String, _
        ByVal pItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, _
        ByVal pCase As FENRIZA.Court.Business.cCase, _
        ByVal pGlobalClass As cGlobal, _
        ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, _
        ByVal pParser As ElvaRo.FENRIZAParser) As Boolean

        Dim bReturn As Boolean
        Dim bError As Boolean = False

        Try

            ' CompareClause strips one level of brackets per pass, so "[[x|int|=|1]]" becomes
            ' "[x|int|=|1]" and then the plain clause "x|int|=|1".
            If pCompareString.Contains("[") Then
                bReturn = CompareClause(pCompareString, pItem, pCase, pGlobalClass, pParentItem, pParser)
                Return bReturn
            End If


            Try
                ' With fewer than four parts the index reads below throw, and the surrounding
                ' Catch logs this and returns False. Parts beyond the fourth are ignored.
                Dim aryCompare As String() = pCompareString.Split("|".ToCharArray)
                Dim ScriptToParse1 As String = aryCompare(0)
                Dim ValueType As String = aryCompare(1)
                Dim ComparisonType As String = aryCompare(2)
                Dim ScriptToParse2 As String = aryCompare(3)

                Dim comparisonfield1value As String = String.Empty
                Dim comparisonfield2value As String = String.Empty

                Try
                    ' Parse sets the ByRef bError. On error, the text it returned is included in
                    ' the log line.
                    comparisonfield1value = Parse(ScriptToParse1, pCase, pItem, bError, pParser)
                    If bError Then
                        pGlobalClass.LogMessage("Could not parse the expression " & ScriptToParse1 & " for " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString & " " & comparisonfield1value, Nothing, TraceEventType.Warning, False)
                        Return False
                    End If
                Catch ex As Exception
                    pGlobalClass.LogMessage("Could not parse Field Value on " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString, Nothing, TraceEventType.Warning, False)
                    Return False
                End Try

                Try
                    comparisonfield2value = Parse(ScriptToParse2, pCase, pItem, bError, pParser)
                    If bError Then
                        pGlobalClass.LogMessage("Could not parse the expression " & ScriptToParse2 & " for " & pParentItem.GetTableName & " " & pParentItem.ID.ToString & " " & comparisonfield2value, Nothing, TraceEventType.Warning, False)
                        Return False
                    End If
                Catch ex As Exception
                    pGlobalClass.LogMessage("Could not parse Comparison Field Value on " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString, Nothing, TraceEventType.Warning, False)
                    Return False
                End Try


                ' Only the listed type names are recognised, ignoring case. Any other name matches
                ' no Case, so bReturn keeps its default False and nothing is logged.
                Select Case ValueType.ToLower
                    Case "int", "int16", "int32", "integer"

                        Dim int1 As Integer = 0
                        Dim int2 As Integer = 0

                        ' Both sides must convert under the current culture, and one bad side
                        ' fails the whole clause; for example "12" against "abc" logs a warning
                        ' and returns False.
                        If Not Integer.TryParse(comparisonfield1value, int1) OrElse Not Integer.TryParse(comparisonfield2value, int2) Then
                            pGlobalClass.LogMessage("Could not parse ComparisonFields for " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString, Nothing, TraceEventType.Warning, False)
                            Return False
                        End If

                        bReturn = CompareFields(int1, int2, ComparisonType, pGlobalClass, pParentItem)

                    Case "dec", "decimal"
                        Dim dec1 As Decimal = 0
                        Dim dec2 As Decimal = 0

                        If Not Decimal.TryParse(comparisonfield1value, dec1) OrElse Not Decimal.TryParse(comparisonfield2value, dec2) Then
                            pGlobalClass.LogMessage("Could not parse ComparisonFields for " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString, Nothing, TraceEventType.Warning, False)
                            Return False
                        End If

                        bReturn = CompareFields(dec1, dec2, ComparisonType, pGlobalClass, pParentItem)

                    Case "date", "datetime"
                        Dim date1 As Date = Nothing
                        Dim date2 As Date = Nothing
                        ' A side whose resolved text is exactly "12:00:00 AM" skips TryParse and
                        ' keeps the default Date value. Any other text must parse as a date under
                        ' the current culture, or the clause fails.
                        If (comparisonfield1value <> "12:00:00 AM" AndAlso Not Date.TryParse(comparisonfield1value, date1)) OrElse _
                            (comparisonfield2value <> "12:00:00 AM" AndAlso Not Date.TryParse(comparisonfield2value, date2)) Then
                            pGlobalClass.LogMessage("Could not parse ComparisonFields for " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString & "   date1: '" & ElvaRo.StringUtils.GetString(date1, "") & "'   date2: '" & ElvaRo.StringUtils.GetString(date2, "") & "' ", Nothing, TraceEventType.Warning, False)

                            Return False
                        End If

                        bReturn = CompareFields(date1, date2, ComparisonType, pGlobalClass, pParentItem)

                    Case "boolean"
                        Dim bool1 As Boolean = False
                        Dim bool2 As Boolean = False

                        ' Boolean.TryParse accepts only "True" or "False" text, ignoring case and
                        ' surrounding white space, so "1", "yes" or an empty result fail the
                        ' clause.
                        If Not Boolean.TryParse(comparisonfield1value, bool1) OrElse Not Boolean.TryParse(comparisonfield2value, bool2) Then
                            pGlobalClass.LogMessage("Could not parse ComparisonFields for " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString, Nothing, TraceEventType.Warning, False)
                            Return False
                        End If

                        bReturn = CompareFields(bool1, bool2, ComparisonType, pGlobalClass, pParentItem)

                    Case "string"

                        ' Both sides are lowered first, so "=" and "<>" ignore case here. The
                        ' ordering operators compare the lowered text.
                        bReturn = CompareFields(comparisonfield1value.ToLower, comparisonfield2value.ToLower, ComparisonType, pGlobalClass, pParentItem)

                End Select


            Catch ex As Exception
                pGlobalClass.LogMessage("Could not parse conditional fields on " & pParentItem.GetTableName & " ID " & pParentItem.ID.ToString & " using compare string '" & pCompareString & "',  using item " & ElvaRo.Conversion.GetObjectName(pItem) & " on Parent Case " & cGlobal.GetCaseString(pCase) & ": " & ex.Message & " ", ex, TraceEventType.Warning, False)
                Return False
            End Try

        Catch ex As Exception
            ' This outer Catch also covers the nested CompareClause call made for bracketed text.
            pGlobalClass.LogMessage("Could not parse conditional fields on " & pParentItem.GetTableName & " ID " & pParentItem.ID & " using compare string " & pCompareString & " using item " & ElvaRo.Conversion.GetObjectName(pItem) & cGlobal.GetCaseString(pCase) & " : " & ex.Message, ex, TraceEventType.Warning, False)
            Return False
        End Try

        Return bReturn

    End Function

    ''' <summary>
    ''' Splits a condition into clause texts and joiner texts, in one of two modes chosen by whether
    ''' "[" appears anywhere. In bracket mode, each top-level [...] group becomes a clause with its
    ''' outer brackets removed, and the text between groups becomes the joiner: "[a] OR [b]" gives
    ''' clauses "a" and "b" and joiners "" and "OR". Otherwise the text is cut at AND or OR words
    ''' that have white space on both sides and lie outside {...} braces. Text with no cut is
    ''' returned whole as one clause.
    ''' </summary>
    Private Shared Sub DetermineClauses(ByVal pClause As String, ByRef paryClause() As String, ByRef paryConjunctions() As String, ByRef bReturn As Boolean)
        Dim bExpressionBuilderExpression As Boolean = pClause.Contains("[")
        Dim lstSnippets As New List(Of Snippet)
        Dim objSnippet As Snippet = Nothing
        Dim iOpenBracketCount As Integer = 0
        Dim iClosedBracketCount As Integer = 0
        Dim iStartIndex As Integer = 0
        Dim bLookingForClosingBracket As Boolean = False
        Dim bLookingForClosingBrace As Boolean = False
        ' Last valid index, used to check that a three- or two-letter joiner still fits before
        ' Substring reads it.
        Dim iClauseLength As Integer = pClause.Length - 1
        Dim lstConjunctions As New List(Of String)
        ' Placeholder so that joiner index i lines up with clause index i; the first clause has no
        ' joiner before it.
        lstConjunctions.Add("")

        For x As Integer = 0 To pClause.Length - 1
            If String.Compare(pClause.Substring(x, 1), "[", True) = 0 Then
                iOpenBracketCount += 1
                ' Only the first "[" of a group marks its start. Nested brackets just raise the
                ' count until the matching "]" brings the two counts level.
                If bLookingForClosingBracket = False Then
                    bLookingForClosingBracket = True
                    iStartIndex = x
                End If
            End If
            If String.Compare(pClause.Substring(x, 1), "]", True) = 0 Then
                iClosedBracketCount += 1

                If bLookingForClosingBracket AndAlso iClosedBracketCount = iOpenBracketCount Then
                    bLookingForClosingBracket = False
                    objSnippet = New Snippet
                    With objSnippet
                        .StartIndex = iStartIndex
                        .EndIndex = x
                        .Text = pClause.Substring(.StartIndex + 1, .EndIndex - .StartIndex - 1)
                    End With
                    lstSnippets.Add(objSnippet)

                    ' Counts restart for each group, so the balance check after the loop only sees
                    ' an unfinished last group. Example: "[a] OR [b" ends with one open and zero
                    ' closed, and fails.
                    iOpenBracketCount = 0
                    iClosedBracketCount = 0
                End If
            End If

            ' Text inside {...} belongs to a placeholder script, so an AND or OR there must not
            ' split the clause. The flag is not a depth count: any "}" clears it.
            If String.Compare(pClause.Substring(x, 1), "{", True) = 0 Then
                bLookingForClosingBrace = True
            End If

            If String.Compare(pClause.Substring(x, 1), "}", True) = 0 Then
                bLookingForClosingBrace = False
            End If

            ' Joiner words are searched for only outside bracket mode; in bracket mode the groups
            ' themselves define the clauses.
            If Not bExpressionBuilderExpression AndAlso Not bLookingForClosingBrace Then
                ' "AND" matches ignoring case and only with white space on both sides, so "a and
                ' b" splits but "BRAND", or "AND" at the very start, does not. The snippet runs
                ' from the last cut to just before the word, and iStartIndex then moves past the
                ' word.
                If iClauseLength >= x + 2 AndAlso String.Compare(pClause.Substring(x, 3), "AND", True) = 0 AndAlso IsWhiteSpaceAt(pClause, x - 1) AndAlso IsWhiteSpaceAt(pClause, x + 3) Then
                    objSnippet = New Snippet
                    With objSnippet
                        .StartIndex = iStartIndex
                        .EndIndex = x - 1
                        .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                    End With
                    lstSnippets.Add(objSnippet)
                    iStartIndex = x + 3
                End If

                ' Same rule for "OR": "x OR y" splits, "FLOOR" does not, and the cut starts again
                ' two characters later.
                If Not bLookingForClosingBrace AndAlso iClauseLength >= x + 1 AndAlso String.Compare(pClause.Substring(x, 2), "OR", True) = 0 AndAlso IsWhiteSpaceAt(pClause, x - 1) AndAlso IsWhiteSpaceAt(pClause, x + 2) Then
                    objSnippet = New Snippet
                    With objSnippet
                        .StartIndex = iStartIndex
                        .EndIndex = x - 1
                        .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                    End With
                    lstSnippets.Add(objSnippet)
                    iStartIndex = x + 2
                End If
            End If
        Next

        ' The text after the last cut becomes the final clause. With no cut at all this step is
        ' skipped, and the whole text is added further down.
        If Not bExpressionBuilderExpression AndAlso lstSnippets.Count > 0 Then
            objSnippet = New Snippet
            With objSnippet
                .StartIndex = iStartIndex
                .EndIndex = pClause.Length - 1
                .Text = pClause.Substring(.StartIndex).Trim
            End With
            lstSnippets.Add(objSnippet)
        End If

        ' A group left open at the end, or a stray "]", sets bReturn False and leaves both ByRef
        ' arrays as the caller passed them. CompareClause therefore returns before it reads them.
        If iOpenBracketCount <> iClosedBracketCount Then
            bReturn = False
            Exit Sub
        End If

        ' Plain text with no joiner is kept whole as the only clause; it is trimmed when copied
        ' out below.
        If lstSnippets.Count = 0 Then
            objSnippet = New Snippet
            With objSnippet
                .StartIndex = 0
                .EndIndex = pClause.Length - 1
                .Text = pClause
            End With
            lstSnippets.Add(objSnippet)
        End If

        Dim sConjunction As String = String.Empty
        If lstSnippets.Count > 1 Then
            For i As Integer = 0 To lstSnippets.Count - 2
                ' The joiner is whatever lies between one snippet's end and the next snippet's
                ' start, trimmed and upper-cased. In plain mode this is exactly the matched AND or
                ' OR word.
                sConjunction = pClause.Substring(lstSnippets(i).EndIndex + 1, lstSnippets(i + 1).StartIndex - lstSnippets(i).EndIndex - 1)
                lstConjunctions.Add(sConjunction.Trim.ToUpper)
            Next
        End If

        Dim lstAsClauses As New List(Of String)
        For i As Integer = 0 To lstSnippets.Count - 1
            lstAsClauses.Add(lstSnippets(i).Text.Trim)
        Next

        ' Results go back through the ByRef arrays; the lists are cleared only after their
        ' contents have been copied.
        paryClause = lstAsClauses.ToArray
        paryConjunctions = lstConjunctions.ToArray
        lstSnippets.Clear()
        lstAsClauses.Clear()
        lstConjunctions.Clear()

    End Sub
    ''' <summary>AND/OR join compares only with white space on both sides, as in the auto-field conditions, so a value such as "OR" or "floor" stays whole.</summary>
    Private Shared Function IsWhiteSpaceAt(ByVal pText As String, ByVal pIndex As Integer) As Boolean
        Return pIndex >= 0 AndAlso pIndex < pText.Length AndAlso Char.IsWhiteSpace(pText(pIndex))
    End Function
    ''' <summary>
    ''' Resolves {{...}} placeholders in a script, then evaluates the remaining text once more. Each
    ''' pass finds the first "}}", pairs it with the nearest "{{" before it, and evaluates that
    ''' span. The span is evaluated against the parent case, with the prefix removed, when it
    ''' contains "ParentCase.", and against the item otherwise. The result is spliced in and the
    ''' method recurses. Example: "{{Amount}} * 2" becomes "150 * 2" if the span yields "150", and
    ''' that text then goes through the parser against the item. The first failing span stops the
    ''' recursion, and its output is returned with bError set.
    ''' </summary>
    Public Shared Function Parse(ByVal pTextToParse As String, ByVal pCase As cCase, ByVal pItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByRef bError As Boolean, ByVal pParser As ElvaRo.FENRIZAParser) As String
        bError = False
        Dim iOpen As Integer = -1
        Dim iClose As Integer = -1
        Dim sWhole As String = String.Empty
        Dim sPhrase As String = String.Empty

        ' The loop stops one character short of the end because each test reads two characters.
        For x As Integer = 0 To pTextToParse.Length - 2
            If String.Compare(pTextToParse.Substring(x, 2), "{{") = 0 Then
                iOpen = x
            End If
            If String.Compare(pTextToParse.Substring(x, 2), "}}") = 0 Then
                iClose = x
                ' iOpen holds the last "{{" seen before this "}}", so nested placeholders resolve
                ' innermost first. In "{{a{{b}}}}", the span "{{b}}" is replaced before the outer
                ' span is reached.
                sWhole = pTextToParse.Substring(iOpen, iClose - iOpen + 2)
                If sWhole.Contains("ParentCase.") Then
                    sPhrase = ParsePhrase(sWhole.Replace("ParentCase.", ""), pCase, bError, pParser)
                Else
                    sPhrase = ParsePhrase(sWhole, pItem, bError, pParser)
                End If

                If bError Then
                    Return sPhrase
                Else
                    ' Removes the whole span, including both brace pairs, so the result can be
                    ' inserted at the same position.
                    pTextToParse = pTextToParse.Remove(iOpen, iClose - iOpen + 2)
                    ' When the span ended the text, removing it leaves iOpen past the end, so the
                    ' result is appended instead.
                    If pTextToParse.Length - 1 >= iOpen Then
                        pTextToParse = pTextToParse.Insert(iOpen, sPhrase)
                    Else
                        pTextToParse += sPhrase
                    End If
                    ' Restarts the scan on the new text, so a placeholder produced by a result is
                    ' also resolved.
                    Return Parse(pTextToParse, pCase, pItem, bError, pParser)
                End If
            End If
        Next

        ' The final pass evaluates the whole remaining text. A "ParentCase." anywhere in it
        ' switches the target to the case, and every occurrence of the prefix is removed.
        If pTextToParse.Contains("ParentCase.") Then
            Return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, bError, pParser)
        Else
            Return ParsePhrase(pTextToParse, pItem, bError, pParser)
        End If

    End Function
    ''' <summary>
    ''' Runs one phrase through the given parser: it sets the parser's text and owner object, runs
    ''' it, and then clears both so the parser keeps no reference to the object between calls.
    ''' Because this state is set on each call, calls that share one parser must not overlap.
    ''' </summary>
    Public Shared Function ParsePhrase(ByVal pPhraseToParse As String, ByVal pObjectToParse As Object, ByRef berror As Boolean, ByVal pParser As ElvaRo.FENRIZAParser) As String
        berror = False
        pParser.Text = pPhraseToParse
        pParser.OwnerObject = pObjectToParse

        '' now attempt to parse the script
        Dim sReturn As String = ""
        sReturn = pParser.Run(berror, True)
        pParser.OwnerObject = Nothing
        pParser.Text = String.Empty
        Return sReturn
    End Function

    ''' <summary>
    ''' Compares two integers with one of six operators: "&lt;", "&lt;=", "&gt;", "&gt;=", "=" or
    ''' "&lt;&gt;", matched exactly with no trimming. A false comparison falls through to the final
    ''' Return False. An unknown operator also returns False but is logged at error level, unlike
    ''' the warning-level messages in Compare. The Decimal, Date, Boolean and String overloads below
    ''' follow the same pattern.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Integer, ByVal int2 As Integer, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean

        Select Case CompareType
            Case "<"
                If int1 < int2 Then Return True
            Case "<="
                If int1 <= int2 Then Return True
            Case ">"
                If int1 > int2 Then Return True
            Case ">="
                If int1 >= int2 Then Return True
            Case "="
                If int1 = int2 Then Return True
            Case "<>"
                If int1 <> int2 Then Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select

        Return False

    End Function
    ''' <summary>
    ''' Decimal overload. Decimal equality ignores trailing zeros, so 2.50 "=" 2.5 is True.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Decimal, ByVal int2 As Decimal, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean

        Select Case CompareType
            Case "<"
                If int1 < int2 Then Return True
            Case "<="
                If int1 <= int2 Then Return True
            Case ">"
                If int1 > int2 Then Return True
            Case ">="
                If int1 >= int2 Then Return True
            Case "="
                If int1 = int2 Then Return True
            Case "<>"
                If int1 <> int2 Then Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select

        Return False

    End Function
    ''' <summary>
    ''' Date overload. It compares full date-and-time values, so two values on the same day with
    ''' different times are not "=".
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Date, ByVal int2 As Date, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean

        Select Case CompareType
            Case "<"
                If int1 < int2 Then Return True
            Case "<="
                If int1 <= int2 Then Return True
            Case ">"
                If int1 > int2 Then Return True
            Case ">="
                If int1 >= int2 Then Return True
            Case "="
                If int1 = int2 Then Return True
            Case "<>"
                If int1 <> int2 Then Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select

        Return False

    End Function
    ''' <summary>
    ''' Boolean overload. In VB, True converts to -1 and orders below False, so "&lt;" holds for
    ''' True against False.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Boolean, ByVal int2 As Boolean, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean

        Select Case CompareType
            Case "<"
                If int1 < int2 Then Return True
            Case "<="
                If int1 <= int2 Then Return True
            Case ">"
                If int1 > int2 Then Return True
            Case ">="
                If int1 >= int2 Then Return True
            Case "="
                If int1 = int2 Then Return True
            Case "<>"
                If int1 <> int2 Then Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select

        Return False

    End Function
    ''' <summary>
    ''' String overload. Compare passes lowered text, and that is the only reason "=" ignores case
    ''' when called from there.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As String, ByVal int2 As String, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean

        Select Case CompareType
            Case "<"
                If int1 < int2 Then Return True
            Case "<="
                If int1 <= int2 Then Return True
            Case ">"
                If int1 > int2 Then Return True
            Case ">="
                If int1 >= int2 Then Return True
            Case "="
                If int1 = int2 Then Return True
            Case "<>"
                If int1 <> int2 Then Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select

        Return False

    End Function

End Class


''' <summary>
''' Collection of auto-email field rows that can produce copies of itself filtered by table and
''' field name.
''' </summary>
<System.ComponentModel.Description("(tblAutoEmailField table has no MS_Description Extended Property) - Collection of cAutoEmailField objects for tblAutoEmailField Table")>
Public Class cAutoEmailFields
    Inherits cBaseAutoEmailFields

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns a new collection, built with this one's database and global objects. It holds the
    ''' entries whose FieldTableName equals psFieldTableName and whose FieldName equals psFieldName
    ''' or lists it in a comma-separated list, all ignoring case. Example: FieldName "Status, Judge"
    ''' matches "judge" once each item is trimmed. Apart from Added flags, the source collection is
    ''' not changed.
    ''' </summary>
    Public Function GetByTableNameFieldName(ByVal psFieldTableName As String, ByVal psFieldName As String) As cAutoEmailFields
        Dim clsColl As New cAutoEmailFields(_DB_, _GlobalClass)
        Dim aryFieldsInCommaList() As String

        For Each objEntry As cAutoEmailField In Me
            With objEntry
                ' The Contains check keeps an entry from being added twice when it appears more
                ' than once in this collection.
                If String.Compare(.FieldTableName, psFieldTableName, True) = 0 AndAlso Not clsColl.Contains(objEntry) Then
                    ' Only the items of a comma list are trimmed before matching. A single
                    ' FieldName is compared as stored, so surrounding spaces keep it from
                    ' matching.
                    If .FieldName.Contains(",") Then
                        aryFieldsInCommaList = Split(.FieldName, ",")
                        For Each sValue As String In aryFieldsInCommaList
                            If String.Compare(sValue.Trim, psFieldName, True) = 0 Then
                                clsColl.Add(objEntry)
                                ' Added is set only for matches found through a comma list, not
                                ' for single-name matches. Exit For stops at the first matching
                                ' item, so an entry is added only once.
                                objEntry.Added = True
                                Exit For
                            End If
                        Next
                        ' Clears and drops the split array before the next entry is checked.
                        Array.Clear(aryFieldsInCommaList, 0, aryFieldsInCommaList.Length)
                        Array.Resize(aryFieldsInCommaList, 0)
                        aryFieldsInCommaList = Nothing
                    Else
                        If String.Compare(.FieldName, psFieldName, True) = 0 Then
                            clsColl.Add(objEntry)
                        End If
                    End If
                End If
            End With
        Next

        Return clsColl

    End Function

    ''' <summary>
    ''' Clears Added on every entry, undoing the marks left by GetByTableNameFieldName.
    ''' </summary>
    Public Sub ResetAdded()
        For Each objEntry As cAutoEmailField In Me
            objEntry.Added = False
        Next
    End Sub
    ''' <summary>
    ''' Returns True for any field and case; neither argument is read.
    ''' </summary>
    Public Shared Function PertainsToCourtTypeCaseType(ByVal autoEmailField As cAutoEmailField, ByVal thisCase As cCase) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Like PertainsToCourtTypeCaseType, accepts every field and case without reading its
    ''' arguments.
    ''' </summary>
    Public Shared Function ShouldAdd(ByVal autoEmailField As cAutoEmailField, ByVal thisCase As cCase) As Boolean
        Return True
    End Function

End Class
