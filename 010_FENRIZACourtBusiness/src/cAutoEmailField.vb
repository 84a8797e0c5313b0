' Evaluates an auto-email field's conditional expression against an item and its parent case, and
' reports whether the field's conditions pass. CheckConditionals hands the ConditionalCompares
' text to CompareClause. DetermineClauses splits that text into clauses and the conjunctions
' between them, and Compare evaluates each clause. A clause is either a nested bracket group,
' which recurses back into CompareClause, or a "field|type|operator|value" test. In that test both
' sides are expanded by Parse and ParsePhrase through one shared parser, then converted to the
' named type and checked by the matching CompareFields overload. Any parse or conversion failure
' is logged and counts as false.
Imports FENRIZA.SharedRemoting

<Global.System.ComponentModel.Description("(tblAutoEmailField table has no MS_Description Extended Property) - Individual Row Class for the tblAutoEmailField Table")> _
Public Class cAutoEmailField
    Inherits cBaseAutoEmailField

    Private _Added As Boolean = False
    ''' <summary>
    ''' Created lazily by the Parser property and shared by every clause in one CheckConditionals
    ''' call. That method's Finally disposes it and sets it back to Nothing, so the next read builds
    ''' a fresh one.
    ''' </summary>
    Private _Parser As ElvaRo.FENRIZAParser = Nothing

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    Public Property Parser() As ElvaRo.FENRIZAParser
        Get
            ' A parser assigned through the setter is used as is. Once CheckConditionals has
            ' cleared the field, a new parser is built here on the next read.
            If _Parser Is Nothing Then
                _Parser = New ElvaRo.FENRIZAParser(False, False)
            End If
            Return _Parser
        End Get
        Set(ByVal value As ElvaRo.FENRIZAParser)
            _Parser = value
        End Set
    End Property

    Public ReadOnly Property FieldDefault() As cFieldDefault
        Get
            ' The lookup runs on every read and nothing is cached. It is keyed by this row's
            ' FieldTableName and FieldName.
            Return GlobalClass.FieldDefaults_GetByTableNameFieldName(FieldTableName, FieldName)
        End Get
    End Property

    Public Property Added() As Boolean
        Get
            Return _Added
        End Get
        Set(ByVal value As Boolean)
            _Added = value
        End Set
    End Property


    Public Function CheckConditionals(Item As FENRIZABaseClassItem, ParentCase As cCase) As Boolean
        Dim bReturn As Boolean = True 'by default they do not have a conditional set then they pass

        Try
            'does this field have a confiditional
            If ConditionalCompares.Length > 0 Then
                ' Reading the Parser property here creates the parser if none exists. The same
                ' instance is then reused for every clause and every nested group in this
                ' expression.
                bReturn = CompareClause(ConditionalCompares, Item, ParentCase, GlobalClass, Me, Parser)
            Else
                bReturn = True
            End If
        Catch Ex As Exception
            ' A conditional that throws is logged as a warning and fails the check, so the field
            ' is treated as not matching rather than as passing.
            GlobalClass.LogMessage("Could not parse conditional fields on autodocketid = " & ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & Ex.Message, Ex, Diagnostics.TraceEventType.Warning, False)
            Return False
        Finally
            ' Finally also runs after the Return False in the Catch. A parser supplied through the
            ' Parser setter is disposed here too, so a caller must not reuse it after this call.
            If Not _Parser Is Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try

        Return bReturn

    End Function

    Public Shared Function CompareClause(pCompareClause As String, Item As FENRIZABaseClassItem, ParentCase As cCase, pGlobalClass As cGlobal, pParentItem As FENRIZABaseClassItem, pParser As ElvaRo.FENRIZAParser) As Boolean
        ' Clauses are combined left to right with no precedence between AND and OR, and the loop
        ' can stop early. A true running result that meets any OR returns true. A false
        ' running result that meets any AND returns false. For example, [A] OR [B] AND [C] with A
        ' true and B and C false returns true, because the loop exits at B and never reads C.
        Dim bReturn As Boolean = True
        'Get all of the compare clauses from the Conditional compares field by splitting it with a [ being on both sides
        Dim aryCompareClauses() As String = Nothing
        Dim aryConditionalBooleans() As String = Nothing 'will come in as And or Or, start them in sequence and get rid of the characters or the words and or
        ' bReturn goes in as True and DetermineClauses only sets it to False when the brackets are
        ' unbalanced. On success the two arrays come back the same length.
        DetermineClauses(pCompareClause, aryCompareClauses, aryConditionalBooleans, bReturn)

        ' On unbalanced brackets both arrays are still Nothing, so returning here is what keeps
        ' the loop below from indexing them.
        If bReturn = False Then Return bReturn

        'NOW RUN THROUGH AND PARSE THEM TO SEE IF THEY ARE THROUGH COMBINING LOGIC WITH AND OR
        For iCompareClauseIndex = 0 To aryCompareClauses.GetUpperBound(0)

            'Compare the compare clause to see if it is true
            If Not Compare(aryCompareClauses(iCompareClauseIndex), Item, ParentCase, pGlobalClass, pParentItem, pParser) Then
                'we have a false comparison.. determine if this matters
                If iCompareClauseIndex > 0 Then
                    ' Any conjunction other than OR takes the AND branch, matched
                    ' case-insensitively. That includes text such as "AND NOT" or stray words. In
                    ' the DetermineClauses sample, "and NOT" is handled as plain AND and the NOT
                    ' is not applied.
                    If String.Compare(aryConditionalBooleans(iCompareClauseIndex), "OR", True) = 0 Then
                        If bReturn = True Then Exit For 'we have a true statment if this is an OR, so just get out of here and return
                        bReturn = True
                    Else 'this is an and so total all and are combined in the wash by the first false return
                        If bReturn = False Then Exit For 'this is an AND and we have a false statement, get out of here
                    End If
                End If

                bReturn = False

            Else 'we have a true statement.. 
                If iCompareClauseIndex > 0 Then
                    If String.Compare(aryConditionalBooleans(iCompareClauseIndex), "OR", True) = 0 Then
                        If bReturn = True Then Exit For 'we have at least 1 true clause and it is an Or statement
                    Else 'we have a true statement but 
                        ' A true clause joined by AND to a false running result ends the loop with
                        ' false. For [A] AND [B] OR [C] with A false and B true, the result is
                        ' false and C is never evaluated.
                        If bReturn = False Then Exit For
                    End If
                End If

                bReturn = True
            End If

        Next

        Return bReturn
    End Function

    ''' <summary>
    ''' Text containing "[" anywhere is a group of clauses and goes back through CompareClause,
    ''' which allows nesting. Any other text must be a single "field|type|operator|value" test.
    ''' </summary>
    Public Shared Function Compare(pCompareString As String, pItem As FENRIZABaseClassItem, pCase As cCase, pGlobalClass As cGlobal, pParentItem As FENRIZABaseClassItem, pParser As ElvaRo.FENRIZAParser) As Boolean
        Dim blnItemError As Boolean = False
        Try
            If pCompareString.Contains("[") = True Then
                Return CompareClause(pCompareString, pItem, pCase, pGlobalClass, pParentItem, pParser)
            Else
                'OK Find the Parts of the Compars String
                Try
                    ' "CaseCategoryID|int|=|5" gives the expression "CaseCategoryID", the type
                    ' "int", the operator "=" and the comparison value "5". With fewer than four
                    ' parts the indexing throws, and the catch at the end of this block logs and
                    ' returns False. Parts after the fourth are ignored, and a "|" inside an
                    ' expression shifts every later part.
                    Dim aryCompareParts() As String = pCompareString.Split("|".ToCharArray)
                    Dim pFieldInTextDelimited As String = aryCompareParts(0)
                    Dim pCompareFieldType As String = aryCompareParts(1)
                    Dim pCompareType As String = aryCompareParts(2)
                    Dim pCompareField As String = aryCompareParts(3)

                    Dim sComparefield As String = String.Empty
                    Dim sField As String = String.Empty

                    'OK Now Parse both fields
                    Try
                        ' Both sides are expanded the same way, against the same item and case.
                        ' Parse resets blnItemError to False on entry, so reusing the flag for the
                        ' second side is safe.
                        sField = Parse(pFieldInTextDelimited, pCase, pItem, blnItemError, pParser)
                        If blnItemError = True Then
                            pGlobalClass.LogMessage($"Could not parse the expression {pFieldInTextDelimited} for {pParentItem.GetTableName} ID {pParentItem.ID.ToString} {sField}", Nothing, TraceEventType.Warning, False)
                            Return False
                        End If
                    Catch ex As Exception
                        pGlobalClass.LogMessage($"Could not parse Field Value on {pParentItem.GetTableName} ID {pParentItem.ID.ToString}", Nothing, TraceEventType.Warning, False)
                        Return False
                    End Try
                    Try
                        sComparefield = Parse(pCompareField, pCase, pItem, blnItemError, pParser)
                        If blnItemError = True Then
                            pGlobalClass.LogMessage($"Could not parse the expression {pCompareField} for {pParentItem.GetTableName} {pParentItem.ID.ToString} {sComparefield}", Nothing, TraceEventType.Warning, False)
                            Return False
                        End If
                    Catch ex As Exception
                        pGlobalClass.LogMessage($"Could not parse Comparison Field Value on {pParentItem.GetTableName} ID {pParentItem.ID.ToString}", Nothing, TraceEventType.Warning, False)
                        Return False
                    End Try

                    ' Only the type name is lower-cased. The operator is passed on untrimmed, so "
                    ' = " with spaces is an unknown operator in CompareFields.
                    Select Case pCompareFieldType.ToLower
                        Case "int32", "integer", "int", "int16"
                            Dim i1 As Integer = 0
                            Dim i2 As Integer = 0
                            ' Both sides must convert or the test fails. "int16" also goes through
                            ' Integer.TryParse, so values outside the Int16 range are still
                            ' accepted.
                            If Not Integer.TryParse(sField, i1) OrElse Not Integer.TryParse(sComparefield, i2) Then
                                pGlobalClass.LogMessage($"Could not parse ComparisonFields for {pParentItem.GetTableName} ID {pParentItem.ID.ToString}", Nothing, TraceEventType.Warning, False)
                                Return False
                            End If

                            Return CompareFields(i1, i2, pCompareType, pGlobalClass, pParentItem)
                        Case "decimal", "dec"
                            Dim i1 As Decimal = 0.00 'and decimal
                            Dim i2 As Decimal = 0.00 'and decimal
                            If Not Decimal.TryParse(sField, i1) OrElse Not Decimal.TryParse(sComparefield, i2) Then
                                pGlobalClass.LogMessage($"Could not parse ComparisonFields for {pParentItem.GetTableName} ID {pParentItem.ID.ToString}", Nothing, TraceEventType.Warning, False)
                                Return False
                            End If

                            Return CompareFields(i1, i2, pCompareType, pGlobalClass, pParentItem)
                        Case "date", "datetime"
                            Dim i1 As Date = Nothing 'and date 
                            Dim i2 As Date = Nothing 'and date
                            ' Text that is exactly "12:00:00 AM" skips TryParse and leaves the
                            ' value at the Date default (Nothing, which is Date.MinValue). Two
                            ' such sides therefore compare equal under "=".
                            If (sField <> "12:00:00 AM" AndAlso Not Date.TryParse(sField, i1)) OrElse (sComparefield <> "12:00:00 AM" AndAlso Not Date.TryParse(sComparefield, i2)) Then
                                pGlobalClass.LogMessage($"Could not parse ComparisonFields for {pParentItem.GetTableName} ID {pParentItem.ID.ToString}   date1: '{ElvaRo.StringUtils.GetString(i1, "")}'   date2: '{ElvaRo.StringUtils.GetString(i2, "")}' ", Nothing, TraceEventType.Warning, False)
                                Return False
                            End If

                            Return CompareFields(i1, i2, pCompareType, pGlobalClass, pParentItem)
                        Case "boolean"
                            Dim i1 As Boolean = False 'and Boolean 
                            Dim i2 As Boolean = False 'and Boolean 
                            If Not Boolean.TryParse(sField, i1) OrElse Not Boolean.TryParse(sComparefield, i2) Then
                                pGlobalClass.LogMessage($"Could not parse ComparisonFields for {pParentItem.GetTableName} ID {pParentItem.ID.ToString}", Nothing, TraceEventType.Warning, False)
                                Return False
                            End If
                            Return CompareFields(i1, i2, pCompareType, pGlobalClass, pParentItem)
                        Case "string"
                            ' Both sides are lower-cased first, so string equality and ordering
                            ' ignore letter case.
                            Return CompareFields(sField.ToLower, sComparefield.ToLower, pCompareType, pGlobalClass, pParentItem)
                        ' An unknown type name matches nothing and falls out of the Select. The
                        ' Function then ends without a Return, so Visual Basic returns the default
                        ' False and nothing is logged.
                        Case Else
                    End Select
                Catch ex As Exception
                    pGlobalClass.LogMessage($"Could not parse conditional fields on {pParentItem.GetTableName} ID {pParentItem.ID.ToString} using compare string '{pCompareString}',  using item {ElvaRo.Conversion.GetObjectName(pItem)} on Parent Case {cGlobal.GetCaseString(pCase)}: {ex.Message} ", ex, TraceEventType.Warning, False)
                    Return False
                End Try

            End If
        Catch e As Exception
            ' Catches what the inner handlers do not cover, such as an exception thrown while
            ' CompareClause or DetermineClauses handle a nested group.
            pGlobalClass.LogMessage($"Could not parse conditional fields on {pParentItem.GetTableName} ID {pParentItem.ID} using compare string {pCompareString} using item {ElvaRo.Conversion.GetObjectName(pItem)}{cGlobal.GetCaseString(pCase)} : {e.Message}", e, Diagnostics.TraceEventType.Warning, False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Splits a condition into clause texts and their joining conjunctions, and works in one of two
    ''' modes. If the text contains "[" anywhere, each top-level bracket group is one clause, and
    ''' the text between groups is the conjunction. Otherwise the text is split on whole-word AND
    ''' and OR outside "{...}" escapes.
    ''' </summary>
    Private Shared Sub DetermineClauses(pClause As String, ByRef paryClause() As String, ByRef paryConjunctions() As String, ByRef bReturn As Boolean)
        'this object will handle a whole clause set
        'ok the compare field is broken up into multiple checks by having [ or ({)
        'so for instance if I were checking to see if the field contains a case type id = 1 or 2 but does not 
        '    contain a cc number that is empty, I would enter in [CaseCategoryID|int|=|5] or [CaseCategoryID|int|=|4] and NOT [CCNumber|int|=|]

        Dim bContainsParenths As Boolean = pClause.Contains("[")

        ' Each Snippet keeps its start and end index in pClause, because the conjunction pass
        ' below reads the text between neighbouring snippets.
        Dim ObjectList As New List(Of Snippet)
        Const PHRASE_START As String = "["
        Const PHRASE_STOP As String = "]"
        Const ESCAPE_CHAR_START As String = "{"
        Const ESCAPE_CHAR_STOP As String = "}"

        ' Opening and closing bracket counts since the last completed top-level group. Both are
        ' reset when a group closes, so any leftover difference at the end means the brackets are
        ' unbalanced.
        Dim iParenthCount As Integer = 0
        Dim iClosingParenthCount As Integer = 0
        Dim iParenthSegmentStartIndex As Integer = 0
        Dim bInsideParenth As Boolean = False
        Dim bInsideEscape As Boolean = False

        Dim iLastChar As Integer = pClause.Length - 1
        Dim sConjunctionList As New List(Of String)
        ' The empty first entry lines conjunction i up with clause i for CompareClause.
        sConjunctionList.Add("")

        'parse the compare field to make the comparisons
        For iCharCount As Integer = 0 To pClause.Length - 1
            ' Only the outermost "[" sets the segment start. Inner brackets stay inside the clause
            ' text, and Compare later recurses into them. For "[[A] OR [B]] AND [C]" the first
            ' clause is "[A] OR [B]".
            If String.Compare(pClause.Substring(iCharCount, 1), PHRASE_START, True) = 0 Then
                iParenthCount = iParenthCount + 1
                If bInsideParenth = False Then
                    bInsideParenth = True
                    iParenthSegmentStartIndex = iCharCount
                End If
            End If

            If String.Compare(pClause.Substring(iCharCount, 1), PHRASE_STOP, True) = 0 Then
                iClosingParenthCount = iClosingParenthCount + 1

                ' The group closes only when the closing count catches up with the opening count.
                ' For "[[A]]" the first "]" gives 1 of 2, and the second gives 2 of 2 and yields
                ' the text "[A]" without the outer brackets.
                If bInsideParenth = True AndAlso iClosingParenthCount = iParenthCount Then
                    bInsideParenth = False
                    Dim aSnippet As New Snippet
                    With aSnippet
                        .StartIndex = iParenthSegmentStartIndex
                        .EndIndex = iCharCount
                        .Text = pClause.Substring(.StartIndex + 1, .EndIndex - .StartIndex - 1)
                    End With
                    ObjectList.Add(aSnippet)

                    'reset the counting to 0 since we are at an end
                    iParenthCount = 0
                    iClosingParenthCount = 0
                End If
            End If

            ' These flags only matter in keyword mode, where they stop an AND or OR inside "{...}"
            ' from splitting the clause. Because "{{" and "}}" start and end with these
            ' characters, parser tokens are protected as well.
            If String.Compare(pClause.Substring(iCharCount, 1), ESCAPE_CHAR_START, True) = 0 Then
                bInsideEscape = True
            End If

            If String.Compare(pClause.Substring(iCharCount, 1), ESCAPE_CHAR_STOP, True) = 0 Then
                bInsideEscape = False
            End If

            If bContainsParenths = False AndAlso bInsideEscape = False Then
                ' The keyword must have whitespace on both sides, so "BAND" or "ORDER" never split
                ' the text. It must also not be the last characters of the text, so a trailing AND
                ' or OR stays in the final clause. In "x AND y" the split gives "x", then "y" from
                ' the trailing-segment step.
                If iCharCount > 0 AndAlso iLastChar >= iCharCount + 3 AndAlso Char.IsWhiteSpace(pClause(iCharCount - 1)) AndAlso Char.IsWhiteSpace(pClause(iCharCount + 3)) Then
                    If String.Compare(pClause.Substring(iCharCount, 3), "AND", True) = 0 Then

                        Dim aSnippet As New Snippet
                        With aSnippet
                            .StartIndex = iParenthSegmentStartIndex
                            .EndIndex = iCharCount - 1
                            .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                        End With
                        ObjectList.Add(aSnippet)
                        ' The next clause starts right after the keyword, so the text between the
                        ' snippets is exactly the keyword itself.
                        iParenthSegmentStartIndex = iCharCount + 3
                    End If
                End If

                If bInsideEscape = False AndAlso iCharCount > 0 AndAlso iLastChar >= iCharCount + 2 AndAlso Char.IsWhiteSpace(pClause(iCharCount - 1)) AndAlso Char.IsWhiteSpace(pClause(iCharCount + 2)) Then
                    If String.Compare(pClause.Substring(iCharCount, 2), "OR", True) = 0 Then

                        Dim aSnippet As New Snippet
                        With aSnippet
                            .StartIndex = iParenthSegmentStartIndex
                            .EndIndex = iCharCount - 1
                            .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                        End With
                        ObjectList.Add(aSnippet)
                        iParenthSegmentStartIndex = iCharCount + 2
                    End If
                End If
            End If
        Next

        'now we have to make sure that the iParenthCount = iClosingParenth count.. if it does not then we have an error in the compare string
        If iParenthCount <> iClosingParenthCount Then
            bReturn = False
            Exit Sub
        End If

        ' Keyword mode adds the text after the last AND or OR as the final clause. Without this
        ' step, the last clause of "x AND y" would be lost.
        If bContainsParenths = False AndAlso ObjectList.Count > 0 Then
            Dim aLastSnippet As New Snippet
            With aLastSnippet
                .StartIndex = iParenthSegmentStartIndex
                .EndIndex = pClause.Length - 1
                .Text = pClause.Substring(.StartIndex).Trim
            End With
            ObjectList.Add(aLastSnippet)
        End If

        ' With no brackets and no conjunction keywords, the whole text is one clause, for example
        ' "Status|string|=|open".
        If ObjectList.Count = 0 Then
            'nothing was broken out of the string.. so make up a snipit

            Dim aSnippet As New Snippet
            With aSnippet
                .StartIndex = 0
                .EndIndex = pClause.Length - 1
                .Text = pClause

            End With
            ObjectList.Add(aSnippet)
        End If

        'ok we have our objects
        'lets get the conjuctions
        Dim sConjunction As String = String.Empty

        'the first icinjunction is always empty
        If ObjectList.Count > 1 Then
            For iObjectList As Integer = 0 To ObjectList.Count - 2
                ' In bracket mode this is the text between one "]" and the next "[", so "[A] or
                ' [B]" gives "OR". Text before the first "[" or after the last "]" belongs to no
                ' clause and is dropped.
                sConjunction = pClause.Substring(ObjectList(iObjectList).EndIndex + 1, ObjectList(iObjectList + 1).StartIndex - ObjectList(iObjectList).EndIndex - 1)
                sConjunctionList.Add(sConjunction.Trim.ToUpper)
            Next
        End If

        'now get all the compare objects and place them in the out string
        Dim slModifiedObjectList As New List(Of String)
        For i = 0 To ObjectList.Count - 1
            slModifiedObjectList.Add(ObjectList(i).Text.Trim)
        Next

        'Set out parameters
        paryClause = slModifiedObjectList.ToArray
        paryConjunctions = sConjunctionList.ToArray

        'clean deal objects leaving 
        ObjectList.Clear()
        slModifiedObjectList.Clear()
        sConjunctionList.Clear()

    End Sub

    ''' <summary>
    ''' Expands one "{{...}}" token per call and recurses on the result until no "}}" remains. The
    ''' fully substituted text is then passed through ParsePhrase once more. A token or text
    ''' mentioning "ParentCase." is evaluated against pCase with that prefix removed; otherwise it
    ''' is evaluated against pItem.
    ''' </summary>
    Public Shared Function Parse(pTextToParse As String, pCase As cCase, pItem As FENRIZABaseClassItem, ByRef bError As Boolean, pParser As ElvaRo.FENRIZAParser) As String
        bError = False
        Dim iStart As Integer = -1
        Dim iStop As Integer = -1
        Dim sPhrase As String = String.Empty
        Dim sReplacementValue As String = String.Empty

        ' The loop reads two characters at a time, so text shorter than two characters skips
        ' straight to the final ParsePhrase.
        For iCharCount As Integer = 0 To pTextToParse.Length - 2

            ' Each "{{" overwrites iStart, so the last opening before the first "}}" wins. In "{{a
            ' {{b}} c}}", "{{b}}" is expanded first and the outer token on the next pass. A "}}"
            ' with no earlier "{{" leaves iStart at -1, and Substring throws into the caller's
            ' catch.
            If String.Compare(pTextToParse.Substring(iCharCount, 2), "{{") = 0 Then
                iStart = iCharCount
            End If

            If String.Compare(pTextToParse.Substring(iCharCount, 2), "}}") = 0 Then
                iStop = iCharCount
                ' The phrase keeps its braces. For "{{X}}abc", iStart is 0 and iStop is 3, so the
                ' phrase is the five characters "{{X}}".
                sPhrase = pTextToParse.Substring(iStart, iStop - iStart + 2)
                If sPhrase.Contains("ParentCase.") = True Then
                    sReplacementValue = ParsePhrase(sPhrase.Replace("ParentCase.", ""), pCase, bError, pParser)
                Else
                    sReplacementValue = ParsePhrase(sPhrase, pItem, bError, pParser)
                End If

                ' On a parser error, the partial value is returned and the rest is skipped.
                ' Compare includes that value in its log message.
                If bError = True Then Return sReplacementValue

                pTextToParse = pTextToParse.Remove(iStart, iStop - iStart + 2)

                ' When the token was at the very end of the text, iStart now equals the length, so
                ' the value is appended instead of inserted.
                If pTextToParse.Length - 1 >= iStart Then
                    pTextToParse = pTextToParse.Insert(iStart, sReplacementValue)
                Else
                    pTextToParse = pTextToParse & sReplacementValue
                End If


                Return Parse(pTextToParse, pCase, pItem, bError, pParser)
            End If
        Next

        ' This final pass sees the whole text after every token has been replaced. For "{{A}} + 1"
        ' with A giving 5, the text "5 + 1" is evaluated here.
        If pTextToParse.Contains("ParentCase.") Then
            Return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, bError, pParser)
        Else
            Return ParsePhrase(pTextToParse, pItem, bError, pParser)
        End If


    End Function

    ''' <summary>
    ''' Loads the phrase and owner object into the shared parser, runs it, and reports failure
    ''' through berror.
    ''' </summary>
    Public Shared Function ParsePhrase(pPhraseToParse As String, pObjectToParse As Object, ByRef berror As Boolean, pParser As ElvaRo.FENRIZAParser) As String
        berror = False
        pParser.Text = pPhraseToParse
        pParser.OwnerObject = pObjectToParse

        Dim sAns As String = ""
        sAns = pParser.Run(berror, True)
        ' Clearing both after the run means the shared parser holds no reference to the object
        ' between clauses.
        pParser.OwnerObject = Nothing
        pParser.Text = String.Empty

        Return sAns
    End Function

    ''' <summary>
    ''' The five CompareFields overloads share the same six operators, each matched exactly. An
    ''' unknown operator is logged at Error level and returns False instead of throwing.
    ''' </summary>
    Public Shared Function CompareFields(int1 As Integer, int2 As Integer, CompareType As String, pGlobalClass As cGlobal, pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<"
                If int1 < int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<="
                If int1 <= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">"
                If int1 > int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">="
                If int1 >= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "="
                If int1 = int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<>"
                If int1 <> int2 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " + CompareType + " for " + ElvaRo.Conversion.GetObjectName(pParentItem) + " = " + pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Decimal values arrive from Decimal.TryParse in Compare, which reads them with the current
    ''' culture.
    ''' </summary>
    Public Shared Function CompareFields(int1 As Decimal, int2 As Decimal, CompareType As String, pGlobalClass As cGlobal, pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<"
                If int1 < int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<="
                If int1 <= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">"
                If int1 > int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">="
                If int1 >= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "="
                If int1 = int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<>"
                If int1 <> int2 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " + CompareType + " for " + ElvaRo.Conversion.GetObjectName(pParentItem) + " = " + pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' "=" and "&lt;&gt;" compare the full date and time, so two values on the same day at
    ''' different times are not equal.
    ''' </summary>
    Public Shared Function CompareFields(int1 As Date, int2 As Date, CompareType As String, pGlobalClass As cGlobal, pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<"
                If int1 < int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<="
                If int1 <= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">"
                If int1 > int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">="
                If int1 >= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "="
                If int1 = int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<>"
                If int1 <> int2 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " + CompareType + " for " + ElvaRo.Conversion.GetObjectName(pParentItem) + " = " + pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Boolean operands come from Boolean.TryParse in Compare, which accepts only "True" or "False"
    ''' in any letter case.
    ''' </summary>
    Public Shared Function CompareFields(int1 As Boolean, int2 As Boolean, CompareType As String, pGlobalClass As cGlobal, pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<"
                If int1 < int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<="
                If int1 <= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">"
                If int1 > int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">="
                If int1 >= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "="
                If int1 = int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<>"
                If int1 <> int2 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " + CompareType + " for " + ElvaRo.Conversion.GetObjectName(pParentItem) + " = " + pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Compare passes both strings lower-cased, and these operators use Visual Basic string
    ''' comparison, which follows the Option Compare setting.
    ''' </summary>
    Public Shared Function CompareFields(int1 As String, int2 As String, CompareType As String, pGlobalClass As cGlobal, pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<"
                If int1 < int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<="
                If int1 <= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">"
                If int1 > int2 Then
                    Return True
                Else
                    Return False
                End If
            Case ">="
                If int1 >= int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "="
                If int1 = int2 Then
                    Return True
                Else
                    Return False
                End If
            Case "<>"
                If int1 <> int2 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " + CompareType + " for " + ElvaRo.Conversion.GetObjectName(pParentItem) + " = " + pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function

End Class
