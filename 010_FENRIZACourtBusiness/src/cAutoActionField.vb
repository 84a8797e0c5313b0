' Decides whether an auto-action row applies to a given item and its parent case by evaluating the
' row's conditional-compare text. CheckConditionals hands that text to CompareClause, which uses
' DetermineClauses to split it into compares and AND/OR joiners and then folds the results left to
' right. Each compare is either a nested bracketed clause, sent back to CompareClause, or a
' four-part 'expression|type|operator|value' string. Compare resolves that string through Parse
' and ParsePhrase and then tests it with the CompareFields overload for its type. One parser
' instance is threaded through the whole evaluation, and CheckConditionals disposes it when it
' finishes.
Imports FENRIZA.Court.Data
Imports System.Text
Imports System.Web
Imports ElvaRo

''' <summary>
''' Contains information for auto-executing tasks.  - Individual Row Class for the tblAutoActionField Table
''' </summary>
<System.ComponentModel.Description("Contains information for auto-executing tasks.  - Individual Row Class for the tblAutoActionField Table")> _
Public Class cAutoActionField
    Inherits cBaseAutoActionField

    Private _Added As Boolean = False
    ''' <summary>
    ''' Backing store for Parser. It is created on the first read of Parser, and every
    ''' CheckConditionals call disposes it and resets it to Nothing on exit, so each evaluation that
    ''' needs one gets a fresh instance.
    ''' </summary>
    Private _Parser As FENRIZAParser = Nothing

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property Added() As Boolean
        Get
            Return _Added
        End Get
        Set(ByVal value As Boolean)
            _Added = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the parser on demand with both constructor flags False. Any parser assigned here is
    ''' disposed by the next CheckConditionals call, so a caller must not keep using an instance it
    ''' set.
    ''' </summary>
    Public Property Parser() As FENRIZAParser
        Get
            If _Parser Is Nothing Then
                _Parser = New FENRIZAParser(False, False)
            End If
            Return _Parser
        End Get
        Set(ByVal value As FENRIZAParser)
            _Parser = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True when the row has no conditional compares, and otherwise the result of
    ''' CompareClause on them. This row is passed as the parent item named in log messages, and any
    ''' exception while evaluating is logged as a warning and yields False.
    ''' </summary>
    Public Function CheckConditionals(ByVal Item As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
        Dim bCanAdd As Boolean = True
        Try


            Try
                ' An empty compare string means there are no conditions, so the row applies and
                ' the Parser getter is never read, which means no parser is created.
                If MyBase.ConditionalCompares.Length > 0 Then
                    bCanAdd = CompareClause(MyBase.ConditionalCompares, Item, ParentCase, _GlobalClass, Me, Parser)
                Else
                    bCanAdd = True
                End If
            Catch ex As System.Exception
                _GlobalClass.LogMessage("Could not parse conditional fields on autoactionid = " & MyBase.ID.ToString & " using item " & Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning)
                Return False
            End Try
        Finally
            ' Runs on every exit path, including the early Return False, so the parser used for
            ' this evaluation does not outlive the call.
            If Not _Parser Is Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
        Return bCanAdd
    End Function

    ''' <summary>
    ''' Evaluates a clause made of one or more compares joined by AND or OR, and returns False
    ''' without evaluating anything when DetermineClauses rejects the bracket counts. Compare calls
    ''' back here for any compare that itself contains brackets, so nested groups are evaluated
    ''' recursively.
    ''' </summary>
    Public Shared Function CompareClause(ByVal pCompareClause As String, ByVal Item As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal ParentCase As cCase, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal pParser As FENRIZAParser) As Boolean
        Dim bReturn As Boolean = True
        Dim aryCompares() As String = Nothing
        Dim aryConjunctions() As String = Nothing
        ' Fills aryCompares and aryConjunctions so that aryConjunctions(i) is the joiner written
        ' before aryCompares(i). Index 0 holds an empty string because nothing precedes the first
        ' compare.
        DetermineClauses(pCompareClause, aryCompares, aryConjunctions, bReturn)
        If Not bReturn Then
            Return bReturn
        End If

        ' Evaluation runs strictly left to right with no precedence. A True result before an
        ' OR ends the loop with True, and a False result before an AND ends it with False. For
        ' example, with "[A] OR [B] AND [C]" and A True, the loop ends at B and C is never
        ' evaluated.
        Dim lCount As Integer = aryCompares.GetUpperBound(0)
        For i As Integer = 0 To lCount
            ' Compare runs before the joiner is checked, so the compare at which the loop stops is
            ' still evaluated, with its parsing, logging and nested clauses, even though its
            ' result is then ignored.
            If Not Compare(aryCompares(i), Item, ParentCase, pGlobalClass, pParentItem, pParser) Then
                If i > 0 Then
                    ' Any joiner other than OR, compared case-insensitively, is handled as AND.
                    ' For '[A] AND [B] OR [C]' with A True, B False and C True: after A the result
                    ' is True; B under AND does not stop the loop and sets False; C under OR with
                    ' a False result does not stop it either and sets True, so the clause returns
                    ' True.
                    If String.Compare(aryConjunctions(i), "OR", True) = 0 Then
                        If bReturn Then
                            Exit For
                        End If
                        bReturn = True
                    Else
                        If Not bReturn Then
                            Exit For
                        End If
                    End If
                End If
                bReturn = False
            Else
                If i > 0 Then
                    If String.Compare(aryConjunctions(i), "OR", True) = 0 Then
                        If bReturn Then
                            Exit For
                        End If
                    Else
                        If Not bReturn Then
                            Exit For
                        End If
                    End If
                End If
                bReturn = True
            End If
        Next
        Return bReturn

    End Function

    ''' <summary>
    ''' Evaluates one compare. A compare containing '[' is treated as a nested clause; otherwise it
    ''' must have the form 'expression|type|operator|value'. Both the expression and the value are
    ''' run through Parse before being converted to the named type and compared, and parse and
    ''' conversion failures are logged as warnings naming pParentItem and return False.
    ''' </summary>
    Public Shared Function Compare(ByVal pCompareString As String, ByVal pItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal pCase As cCase, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal pParser As FENRIZAParser) As Boolean
        Dim bError As Boolean = False

        Try
            ' For example, '[[a|int|=|1] OR [b|int|=|2]] AND [c|int|=|3]' yields the snippet
            ' '[a|int|=|1] OR [b|int|=|2]', which comes back through CompareClause as its own
            ' clause.
            If pCompareString.Contains("[") Then
                Return CompareClause(pCompareString, pItem, pCase, pGlobalClass, pParentItem, pParser)
            End If

            Try
                ' The parts are not trimmed, so 'x | int | = | 1' yields the type ' int ' and the
                ' operator ' = ', and neither matches below. With fewer than four parts the
                ' indexing throws, and the catch below turns that into a logged warning and False;
                ' parts after the fourth are ignored.
                Dim ary() As String = pCompareString.Split("|".ToCharArray)
                Dim sParseString As String = ary(0)
                Dim sCompareFieldType As String = ary(1)
                Dim sCompareCondition As String = ary(2)
                Dim sCompareValue As String = ary(3)
                Dim sCompareValue2 As String = String.Empty
                Dim sParseString2 As String = String.Empty
                Try
                    ' The left side is resolved against pItem, or against pCase when it contains
                    ' 'ParentCase.'. When the parser reports an error, whatever text it returned
                    ' is added to the log message.
                    sParseString2 = Parse(sParseString, pCase, pItem, bError, pParser)
                    If bError Then
                        pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} ID {2} {3}", sParseString, pParentItem.GetTableName, pParentItem.ID.ToString, sParseString2), Nothing, TraceEventType.Warning)
                        Return False
                    End If
                Catch
                    pGlobalClass.LogMessage(String.Format("Could not parse Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                    Return False
                End Try

                Try
                    ' The comparison value goes through the same parsing as the left side, so it
                    ' may also hold an expression rather than a literal.
                    sCompareValue2 = Parse(sCompareValue, pCase, pItem, bError, pParser)
                    If bError Then
                        pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} {2} {3}", sCompareValue, pParentItem.GetTableName, pParentItem.ID.ToString, sCompareValue2), Nothing, TraceEventType.Warning)
                        Return False
                    End If
                Catch
                    pGlobalClass.LogMessage(String.Format("Could not parse Comparison Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                    Return False
                End Try

                ' The type name is matched case-insensitively but without trimming. A name not
                ' listed here falls out of the Select, and the function ends with the Boolean
                ' default, False, without logging.
                Select Case sCompareFieldType.ToLower
                    ' All four integer names, 'int16' included, are parsed as a 32-bit Integer; a
                    ' value outside the Int32 range fails TryParse, is logged and gives False.
                    Case "int32", "int16", "int", "integer"
                        Dim int1 As Integer = 0
                        Dim int2 As Integer = 0
                        If Not Integer.TryParse(sParseString2, int1) OrElse Not Integer.TryParse(sCompareValue2, int2) Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                            Return False
                        End If
                        Return CompareFields(int1, int2, sCompareCondition, pGlobalClass, pParentItem)
                    Case "decimal", "dec"
                        Dim int1 As Decimal = 0.0@
                        Dim int2 As Decimal = 0.0@
                        ' Decimal.TryParse uses the current culture, so the decimal separator
                        ' expected in both values depends on the thread's culture settings.
                        If Not Decimal.TryParse(sParseString2, int1) OrElse Not Decimal.TryParse(sCompareValue2, int2) Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                            Return False
                        End If
                        Return CompareFields(int1, int2, sCompareCondition, pGlobalClass, pParentItem)
                    Case "date", "datetime"
                        Dim date1 As Date = Date.MinValue
                        Dim date2 As Date = Date.MinValue

                        ' A side whose text is exactly '12:00:00 AM' skips parsing and keeps
                        ' Date.MinValue, because Date.TryParse would turn a bare time into today's
                        ' date at midnight. If both sides resolve to '12:00:00 AM' they are
                        ' therefore equal under '='. Any other text that Date.TryParse rejects on
                        ' either side is logged and gives False.
                        If Not (sParseString2 = "12:00:00 AM" OrElse Date.TryParse(sParseString2, date1)) _
                            OrElse (sCompareValue2 <> "12:00:00 AM" AndAlso Not Date.TryParse(sCompareValue2, date2)) Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}   date1: '{2}'   date2: '{3}' ",
                                            pParentItem.GetTableName,
                                            pParentItem.ID.ToString,
                                            StringUtils.GetString(date1, ""),
                                            StringUtils.GetString(date2, "")
                                        ), Nothing, TraceEventType.Warning)
                            Return False
                        End If
                        Return CompareFields(date1, date2, sCompareCondition, pGlobalClass, pParentItem)
                    Case "boolean"
                        Dim bool1 As Boolean = False
                        Dim bool2 As Boolean = False
                        ' Boolean.TryParse accepts only 'True' or 'False' in any letter case,
                        ' ignoring surrounding white space, so values such as '1' or 'yes' are
                        ' logged and give False.
                        If Not Boolean.TryParse(sParseString2, bool1) OrElse Not Boolean.TryParse(sCompareValue2, bool2) Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                            Return False
                        End If
                        Return CompareFields(bool1, bool2, sCompareCondition, pGlobalClass, pParentItem)
                    Case "string"
                        ' Both sides are lowercased first, so every string operator ignores letter
                        ' case; for example 'ABC' = 'abc' is True.
                        Return CompareFields(sParseString2.ToLower, sCompareValue2.ToLower, sCompareCondition, pGlobalClass, pParentItem)
                End Select
            Catch ex As System.Exception
                pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string '{2}',  using item {3} on Parent Case {4}: {5} ", pParentItem.GetTableName, pParentItem.ID.ToString, pCompareString, Conversion.GetObjectName(pItem), cGlobal.GetCaseString(pCase), ex.Message), ex, TraceEventType.Warning)
                Return False
            End Try

        Catch ex As System.Exception
            pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string {2} using item {3}{4} : {5}", pParentItem.GetTableName, pParentItem.ID, pCompareString, Conversion.GetObjectName(pItem), cGlobal.GetCaseString(pCase), ex.Message), ex, TraceEventType.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits pClause into compare texts and their joiners. If the clause contains any '[', only
    ''' top-level bracketed groups become compares, and the text between two groups becomes the
    ''' joiner. Otherwise the clause is split at white-space-bounded AND or OR words that lie
    ''' outside braces. bReturn is set False only when the bracket counts do not balance, and is
    ''' otherwise left unchanged.
    ''' </summary>
    Private Shared Sub DetermineClauses(ByVal pClause As String, ByRef paryClause() As String, ByRef paryConjunctions() As String, ByRef bReturn As Boolean)
        Dim bHasBrackets As Boolean = pClause.Contains("[")
        Dim pSnippets As New List(Of Snippet)
        Dim pSnippet As Snippet = Nothing
        Dim lOpenBrackets As Integer = 0
        Dim lCloseBrackets As Integer = 0
        Dim lStartIndex As Integer = 0
        Dim bInBracket As Boolean = False
        Dim bInBrace As Boolean = False
        Dim lLen As Integer = pClause.Length - 1
        Dim arylConjunctions As New List(Of String)
        arylConjunctions.Add("")

        For i As Integer = 0 To pClause.Length - 1
            ' lOpenBrackets counts every '[' since the current group opened, nested ones included,
            ' while lStartIndex records only the outermost one.
            If String.Compare(pClause.Substring(i, 1), "[", True) = 0 Then
                lOpenBrackets = lOpenBrackets + 1
                If Not bInBracket Then
                    bInBracket = True
                    lStartIndex = i
                End If
            End If
            If String.Compare(pClause.Substring(i, 1), "]", True) = 0 Then
                lCloseBrackets += 1
                ' A group ends when closes equal opens. In '[[a] OR [b]] AND [c]' the first group
                ' therefore spans '[a] OR [b]', and its Text keeps the inner brackets while
                ' dropping the outer pair.
                If bInBracket AndAlso lCloseBrackets = lOpenBrackets Then
                    bInBracket = False

                    pSnippet = New Snippet
                    With pSnippet
                        .StartIndex = lStartIndex
                        .EndIndex = i
                        .Text = pClause.Substring(.StartIndex + 1, (.EndIndex - .StartIndex) - 1)
                    End With
                    pSnippets.Add(pSnippet)
                    lOpenBrackets = 0
                    lCloseBrackets = 0
                End If
            End If
            ' Braces only matter in bracket-free mode, where ' and ' or ' or ' inside a {{...}}
            ' expression is not taken as a joiner.
            If String.Compare(pClause.Substring(i, 1), "{", True) = 0 Then
                bInBrace = True
            End If
            If String.Compare(pClause.Substring(i, 1), "}", True) = 0 Then
                bInBrace = False
            End If

            If Not bHasBrackets Then
                ' The word needs white space on both sides and at least one character after it, so
                ' 'BRAND' or a trailing 'AND' at the very end is not split. The text from
                ' lStartIndex up to the space before the word becomes a compare, and scanning
                ' resumes after the word.
                If Not bInBrace AndAlso i > 0 AndAlso lLen >= i + 3 AndAlso Char.IsWhiteSpace(pClause(i - 1)) AndAlso Char.IsWhiteSpace(pClause(i + 3)) AndAlso String.Compare(pClause.Substring(i, 3), "AND", True) = 0 Then
                    pSnippet = New Snippet
                    With pSnippet
                        .StartIndex = lStartIndex
                        .EndIndex = i - 1
                        .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                    End With
                    pSnippets.Add(pSnippet)
                    lStartIndex = i + 3
                End If

                ' The same test is applied to the two-letter word OR. For example, 'a|int|=|1 or
                ' b|int|=|2' splits into 'a|int|=|1' and, after the loop, 'b|int|=|2'.
                If Not bInBrace AndAlso i > 0 AndAlso lLen >= i + 2 AndAlso Char.IsWhiteSpace(pClause(i - 1)) AndAlso Char.IsWhiteSpace(pClause(i + 2)) AndAlso String.Compare(pClause.Substring(i, 2), "OR", True) = 0 Then
                    pSnippet = New Snippet
                    With pSnippet
                        .StartIndex = lStartIndex
                        .EndIndex = i - 1
                        .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                    End With
                    pSnippets.Add(pSnippet)
                    lStartIndex = i + 2
                End If
            End If

        Next
        ' When the counts left after the last completed group differ, as in '[a] AND [b', the
        ' clause is rejected and the output arrays are left as passed in.
        If lOpenBrackets <> lCloseBrackets Then
            bReturn = False
            Exit Sub
        End If
        ' The text after the last joining word of a bracket-free clause is its final compare.
        If Not bHasBrackets AndAlso pSnippets.Count > 0 Then
            pSnippet = New Snippet
            With pSnippet
                .StartIndex = lStartIndex
                .EndIndex = pClause.Length - 1
                .Text = pClause.Substring(.StartIndex).Trim
            End With
            pSnippets.Add(pSnippet)
        End If
        ' A clause with no joiner becomes a single compare made of the whole text.
        If pSnippets.Count = 0 Then
            pSnippet = New Snippet
            With pSnippet
                .StartIndex = 0
                .EndIndex = pClause.Length - 1
                .Text = pClause
            End With
            pSnippets.Add(pSnippet)
        End If
        Dim sConjunction As String = String.Empty
        If pSnippets.Count > 1 Then
            For i As Integer = 0 To pSnippets.Count - 2
                ' The joiner is the text strictly between two snippets, trimmed and upper-cased.
                ' In bracket-free mode that is exactly 'AND' or 'OR', because a snippet ends just
                ' before the word and the next one starts right after it. In bracket mode it is
                ' whatever stands between ']' and '[', so '[a] or else [b]' gives 'OR ELSE', which
                ' CompareClause treats as AND.
                sConjunction = pClause.Substring(pSnippets(i).EndIndex + 1, pSnippets(i + 1).StartIndex - pSnippets(i).EndIndex - 1)
                arylConjunctions.Add(sConjunction.Trim.ToUpper)
            Next
        End If
        Dim arylClause As New List(Of String)
        For i As Integer = 0 To pSnippets.Count - 1
            arylClause.Add(pSnippets(i).Text.Trim)
        Next
        paryClause = arylClause.ToArray
        paryConjunctions = arylConjunctions.ToArray

        pSnippets.Clear()
        arylClause.Clear()
        arylConjunctions.Clear()
    End Sub

    ''' <summary>
    ''' Resolves every {{...}} expression in pTextToParse, innermost first, then runs the resulting
    ''' text through the parser once more as a whole and returns that value. bError reports a parser
    ''' failure, and on failure the partial text is returned at once.
    ''' </summary>
    Public Shared Function Parse(ByVal pTextToParse As String, ByVal pCase As cCase, ByVal pItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByRef bError As Boolean, ByVal pParser As FENRIZAParser) As String
        bError = False
        Dim iOpenIndex As Integer = -1
        Dim iCloseIndex As Integer = -1
        Dim sPhrase As String = String.Empty
        Dim sFinal As String = String.Empty
        Dim lLen As Integer = pTextToParse.Length - 2
        For x As Integer = 0 To lLen
            ' iOpenIndex keeps the last '{{' seen before the first '}}', which is what makes the
            ' innermost expression resolve first.
            If String.Compare(pTextToParse.Substring(x, 2), "{{") = 0 Then
                iOpenIndex = x
            End If
            If String.Compare(pTextToParse.Substring(x, 2), "}}") = 0 Then
                iCloseIndex = x
                ' The phrase includes both brace pairs. A '}}' with no earlier '{{' leaves
                ' iOpenIndex at -1, so Substring throws, and Compare catches that and returns
                ' False.
                sPhrase = pTextToParse.Substring(iOpenIndex, (iCloseIndex - iOpenIndex) + 2)
                ' An expression containing 'ParentCase.' is evaluated against pCase with every
                ' occurrence of that prefix removed; any other expression is evaluated against
                ' pItem.
                If sPhrase.Contains("ParentCase.") Then
                    sFinal = ParsePhrase(sPhrase.Replace("ParentCase.", ""), pCase, bError, pParser)
                Else
                    sFinal = ParsePhrase(sPhrase, pItem, bError, pParser)
                End If
                If bError Then
                    Return sFinal
                End If
                ' The evaluated value replaces the phrase in place, or is appended when the phrase
                ' ended the text. For '{{A{{B}}}}' where {{B}} yields 'x', the text becomes
                ' '{{Ax}}' for the next pass.
                pTextToParse = pTextToParse.Remove(iOpenIndex, (iCloseIndex - iOpenIndex) + 2)
                If pTextToParse.Length - 1 >= (iOpenIndex) Then
                    pTextToParse = pTextToParse.Insert(iOpenIndex, sFinal)
                Else
                    pTextToParse = pTextToParse & sFinal
                End If


                ' Restarts the scan on the new text, so each pass resolves one expression and the
                ' recursion depth grows with the number of {{...}} pairs.
                Return Parse(pTextToParse, pCase, pItem, bError, pParser)
            End If
        Next
        ' Reached once no '}}' remains. Plain text with no expressions is still handed to the
        ' parser here, so literals also pass through it.
        If pTextToParse.Contains("ParentCase.") Then
            Return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, bError, pParser)
        Else
            Return ParsePhrase(pTextToParse, pItem, bError, pParser)
        End If
    End Function

    ''' <summary>
    ''' Runs the shared parser on one phrase with pObjectToParse as its owner object. berror is
    ''' reset first and is then set by the parser's Run.
    ''' </summary>
    Public Shared Function ParsePhrase(ByVal pPhraseToParse As String, ByVal pObjectToParse As Object, ByRef berror As Boolean, ByVal pParser As FENRIZAParser) As String
        berror = False
        pParser.Text = pPhraseToParse
        pParser.OwnerObject = pObjectToParse
        Dim s As String = ""
        s = pParser.Run(berror, True)
        ' Clears the owner object and the text so the parser keeps no reference to the item or
        ' case between phrases, since the same instance is reused for every phrase of one
        ' evaluation.
        pParser.OwnerObject = Nothing
        pParser.Text = String.Empty
        Return s
    End Function

    ''' <summary>
    ''' Tests two integers with one of the exact operator strings &lt;, &lt;=, &gt;, &gt;=, = or
    ''' &lt;&gt;. The match is sensitive to spaces, so ' = ' or '==' falls through, is logged at
    ''' Error level and gives False.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Integer, ByVal int2 As Integer, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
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
        End Select

        pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & _
                                Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
        Return False

    End Function

    ''' <summary>
    ''' Uses the same operator table for Decimal values. Trailing zeros do not matter, so 1.0 and
    ''' 1.00 are equal under '='.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As System.Decimal, ByVal int2 As System.Decimal, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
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
        End Select

        pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & _
                                Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
        Return False

    End Function

    ''' <summary>
    ''' Uses the same operator table for dates. Compare passes Date.MinValue for a side written as
    ''' '12:00:00 AM', so such a side is never greater than a parsed date.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As System.DateTime, ByVal int2 As System.DateTime, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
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
        End Select

        pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & _
                                Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
        Return False
    End Function

    ''' <summary>
    ''' Uses the same operator table for Booleans. Visual Basic orders True below False because True
    ''' converts to -1, so '&lt;' holds only for True &lt; False.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Boolean, ByVal int2 As Boolean, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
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
        End Select

        pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & _
                                Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
        Return False


    End Function

    ''' <summary>
    ''' Uses the same operator table for strings, which Compare has already lowercased; '&lt;' and
    ''' '&gt;' order them by Visual Basic string comparison.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As String, ByVal int2 As String, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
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
        End Select

        pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & _
                                Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
        Return False


    End Function

End Class
