' Evaluates the conditional expression held in the inherited ConditionalCompares against an item
' and its parent case, and returns whether the condition holds. CheckConditionals hands the
' expression to CompareClause. DetermineClauses splits it into terms and the AND/OR words between
' them, and Compare checks each term, recursing into CompareClause for bracketed groups. Compare
' resolves both sides through Parse and ParsePhrase, converts them to the named type, and lets a
' CompareFields overload apply the operator. One lazily created parser is passed through the whole
' evaluation and is disposed when each CheckConditionals call ends.
Imports ElvaRo.Conversion
Imports FENRIZA.SharedRemoting
Imports ElvaRo.StringUtils

<System.ComponentModel.Description("Contains information related to auto generating fees. - Individual Row Class for the tblAutoFeeField Table")> _
Public Class cAutoFeeField
    Inherits cBaseAutoFeeField

    Private _Added As Boolean = False
    ''' <summary>
    ''' Passes the database and global objects to the base class; CheckConditionals and FieldDefault
    ''' both depend on Me.GlobalClass, so instances must be built through this constructor.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The True argument to Obsolete makes any call to this constructor a compile error, so only
    ''' the parameterised constructor above can be used.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Sub New()
    End Sub

    ''' <summary>
    ''' Stays Nothing until Parser is first read, and is reset to Nothing after each
    ''' CheckConditionals call and in Dispose.
    ''' </summary>
    Private _Parser As ElvaRo.FENRIZAParser = Nothing
    Public Property Parser() As ElvaRo.FENRIZAParser
        Get
            ' Created on demand, so every CheckConditionals call after the previous one disposed
            ' the parser gets a fresh instance here.
            If _Parser Is Nothing Then _Parser = New ElvaRo.FENRIZAParser(False, False)
            Return _Parser

        End Get
        Set(ByVal value As ElvaRo.FENRIZAParser)
            ' A parser assigned here is still disposed by CheckConditionals and Dispose, so this
            ' class takes over its lifetime.
            _Parser = value
        End Set
    End Property
    Public ReadOnly Property FieldDefault() As cFieldDefault
        Get
            ' Looked up through GlobalClass on every read, keyed by this row's FieldTableName and
            ' FieldName; the result is not cached.
            Return Me.GlobalClass.FieldDefaults_GetByTableNameFieldName(Me.FieldTableName, Me.FieldName)
        End Get
    End Property

    ''' <summary>
    ''' Plain get/set over _Added; none of the evaluation code in this class reads it.
    ''' </summary>
    Public Property Added() As Boolean
        Get
            Return _Added
        End Get
        Set(ByVal value As Boolean)
            _Added = value
        End Set
    End Property
    ''' <summary>
    ''' Returns True when no conditional expression is stored; otherwise it returns CompareClause's
    ''' result, and any exception is logged as a warning and yields False.
    ''' </summary>
    Public Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
        Dim bReturn As Boolean = True
        Try
            If MyBase.ConditionalCompares.Length > 0 Then
                ' Reading Parser here creates the parser, and that single instance is shared by
                ' every nested Compare, Parse and ParsePhrase call for this evaluation.
                bReturn = CompareClause(MyBase.ConditionalCompares, Item, ParentCase, Me.GlobalClass, Me, Parser)
            Else
                bReturn = True
            End If
        Catch ex As Exception
            Me.GlobalClass.LogMessage("Could not parse conditional fields on autodocketid = " & MyBase.ID.ToString & " using item " & GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
            ' The Finally block still runs after this Return, so the parser is released on failure
            ' as well.
            Return False
        Finally
            ' Disposing and clearing after every evaluation means the next call builds a new
            ' parser through the Parser getter.
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If

        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' Evaluates the terms strictly left to right with no precedence between AND and OR, and stops
    ''' once the result so far decides the outcome. For "A AND B OR C" with A false, the loop ends
    ''' at B with False and C is never checked.
    ''' </summary>
    Public Shared Function CompareClause(ByVal pCompareClause As String, ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem, ByVal pParser As ElvaRo.FENRIZAParser) As Boolean
        Dim bReturn As Boolean = True
        Dim arySnippets() As String = Nothing
        Dim aryConjunctions() As String = Nothing
        ' bReturn comes back False only when brackets are unbalanced; the arrays are then left
        ' Nothing, which is why the function returns before the loop.
        DetermineClauses(pCompareClause, arySnippets, aryConjunctions, bReturn)
        If bReturn = False Then Return bReturn
        For i As Integer = 0 To arySnippets.GetUpperBound(0)
            ' The current term is always evaluated before the conjunction is examined, so an early
            ' exit skips only the terms after it.
            If Compare(arySnippets(i), Item, ParentCase, pGlobalClass, pParentItem, pParser) = False Then
                If i > 0 Then
                    ' Conjunction i is the word between term i-1 and term i, because slot 0 holds
                    ' an empty placeholder. Only "OR" in any case counts as OR, and any other text
                    ' between terms acts as AND.
                    If String.Compare(aryConjunctions(i), "OR", True) = 0 Then
                        If bReturn = True Then
                            Exit For
                        Else
                            bReturn = True
                        End If
                    Else
                        If bReturn = False Then Exit For
                    End If
                End If
                ' Reached for the first term, and for a false term joined to a false prefix by OR
                ' or to a true prefix by AND. In each case the running result becomes False.
                bReturn = False
            Else
                If i > 0 Then

                    If String.Compare(aryConjunctions(i), "OR", True) = 0 Then
                        If bReturn = True Then Exit For
                    Else
                        'if this is an and then previous falses cascade
                        If bReturn = False Then Exit For
                    End If
                End If
                ' A true term joined by OR to a false prefix, or by AND to a true prefix, leaves
                ' the running result True and moves on.
                bReturn = True
            End If
        Next

        Return bReturn
    End Function

    ''' <summary>
    ''' Checks one term of the form "Field1|Type|Operator|Field2", for example
    ''' "{{Amount}}|decimal|&gt;=|100". Both fields are parsed, converted to Type and compared;
    ''' every failure is logged and yields False.
    ''' </summary>
    Public Shared Function Compare(ByVal pCompareString As String, ByVal pItem As FENRIZABaseClassItem, ByVal pCase As cCase, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem, ByVal pParser As ElvaRo.FENRIZAParser) As Boolean
        Try
            Dim bError As Boolean = False
            ' Any "[" means the term is itself a group, so it is evaluated as a full clause with
            ' the same item, case and parser.
            If pCompareString.Contains("[") Then 'Recursive call
                Return CompareClause(pCompareString, pItem, pCase, pGlobalClass, pParentItem, pParser)
            End If
            Try
                ' With fewer than four parts, the indexing below throws and the handler further
                ' down logs it and returns False. Parts after the fourth are ignored, and none are
                ' trimmed.
                Dim parCompareString() As String = pCompareString.Split("|".ToCharArray)
                Dim sField1 As String = parCompareString(0)
                Dim sCompareFieldType As String = parCompareString(1)
                Dim sCompareType As String = parCompareString(2)
                Dim sField2 As String = parCompareString(3)
                Dim sField2Value As String = String.Empty
                Dim sField1Value As String = String.Empty
                Try
                    ' Parse reports failure through the ByRef bError; the partially parsed text is
                    ' included in the log.
                    sField1Value = Parse(sField1, pCase, pItem, bError, pParser)
                    If bError Then
                        pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} ID {2} {3}", sField1, pParentItem.GetTableName, pParentItem.ID.ToString, sField1Value), Nothing, TraceEventType.Warning, False)
                        Return False
                    End If
                Catch ex As Exception
                    pGlobalClass.LogMessage(String.Format("Could not parse Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
                    Return False
                End Try

                Try
                    sField2Value = Parse(sField2, pCase, pItem, bError, pParser)
                    If bError Then
                        pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} {2} {3}", sField2, pParentItem.GetTableName, pParentItem.ID.ToString, sField2Value), Nothing, TraceEventType.Warning, False)
                        Return False
                    End If
                Catch ex As Exception
                    pGlobalClass.LogMessage(String.Format("Could not parse Comparison Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
                    Return False
                End Try
                ' The type name is matched case-insensitively. A name not listed matches no Case,
                ' so the function ends without a Return and yields Boolean's default, False,
                ' without logging.
                Select Case sCompareFieldType.ToLower
                    Case "int16", "integer", "int32", "int"
                        Dim int1 As Integer = 0
                        Dim int2 As Integer = 0
                        ' Both sides must convert; a failure returns False rather than comparing
                        ' against the zero defaults.
                        If Integer.TryParse(sField1Value, int1) = False OrElse Integer.TryParse(sField2Value, int2) = False Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
                            Return False
                        End If
                        Return CompareFields(int1, int2, sCompareType, pGlobalClass, pParentItem)
                    Case "dec", "decimal"

                        Dim dec1 As Decimal = Nothing
                        Dim dec2 As Decimal = Nothing

                        If Decimal.TryParse(sField1Value, dec1) = False OrElse Decimal.TryParse(sField2Value, dec2) = False Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
                            Return False
                        End If
                        Return CompareFields(dec1, dec2, sCompareType, pGlobalClass, pParentItem)
                    Case "date", "datetime"
                        Dim date1 As DateTime = DateTime.MinValue
                        Dim date2 As DateTime = DateTime.MinValue
                        ' The exact text "12:00:00 AM" is accepted without parsing and leaves that
                        ' side at DateTime.MinValue, so it compares as the earliest possible date.
                        If (sField1Value = "12:00:00 AM" OrElse DateTime.TryParse(sField1Value, date1)) = False OrElse _
                           (sField2Value = "12:00:00 AM" OrElse DateTime.TryParse(sField2Value, date2)) = False Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}   date1: '{2}'   date2: '{3}' ", pParentItem.GetTableName, pParentItem.ID.ToString, StringUtils.GetString(date1, ""), StringUtils.GetString(date2, "")), Nothing, TraceEventType.Warning, False)
                            Return False
                        Else
                            Return CompareFields(date1, date2, sCompareType, pGlobalClass, pParentItem)
                        End If
                    Case "boolean"
                        Dim bool1 As Boolean = False
                        Dim bool2 As Boolean = False
                        If Boolean.TryParse(sField1Value, bool1) = False OrElse Boolean.TryParse(sField2Value, bool2) = False Then
                            pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
                            Return False
                        End If
                        Return CompareFields(bool1, bool2, sCompareType, pGlobalClass, pParentItem)
                    Case "string"
                        ' Both sides are lowercased, so "=" and "<>" ignore letter case.
                        Return CompareFields(sField1Value.ToLower, sField2Value.ToLower, sCompareType, pGlobalClass, pParentItem)
                End Select
            Catch ex As Exception
                ' Catches the split indexing errors and anything else raised while converting or
                ' comparing, and logs the whole compare string with the item and case.
                pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string '{2}',  using item {3} on Parent Case {4}: {5} ", _
                    pParentItem.GetTableName, _
                    pParentItem.ID.ToString, _
                    pCompareString, _
                    GetObjectName(pItem), cGlobal.GetCaseString(pCase), _
                    ex.Message), ex, TraceEventType.Warning, False)
                Return False
            End Try
        Catch ex As Exception
            ' The outer handler also covers the recursive CompareClause call and errors raised
            ' while building the inner log messages.
            pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string {2} using item {3}{4} : {5}", pParentItem.GetTableName, pParentItem.ID, pCompareString, GetObjectName(pItem), cGlobal.GetCaseString(pCase), ex.Message), ex, TraceEventType.Warning, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits a clause into terms and conjunctions and works in two modes. If the clause contains
    ''' "[", only top-level bracket groups become terms. Otherwise it splits on whitespace-delimited
    ''' AND/OR outside curly braces, so "a|int|&gt;|1 AND b|int|&lt;|5 OR c|string|=|x" gives three
    ''' terms and the conjunctions "", "AND", "OR".
    ''' </summary>
    Private Shared Sub DetermineClauses(ByVal pClause As String, ByRef paryClause() As String, ByRef paryConjunctions() As String, ByRef bReturn As Boolean)
        Dim bIsNested As Boolean = pClause.Contains("[")
        Dim listSnippets As New List(Of Snippet)
        Dim currentSnippet As Snippet = Nothing
        ' Both counts reset after each balanced group, so any difference left at the end means
        ' unbalanced brackets.
        Dim iOpenCount As Integer = 0
        Dim iEndCount As Integer = 0
        ' In flat mode this marks where the current term starts, beginning at 0.
        Dim iStartBraceIndex As Integer = 0
        Dim bFoundStartBrace As Boolean = False
        ' Text between "{" and "}" is never split on AND/OR, so placeholder contents containing
        ' those words stay in one term.
        Dim bInsideConcatenate As Boolean = False
        Dim iLastIndex As Integer = pClause.Length - 1
        Dim listConjunctions As New List(Of String)
        ' An empty first entry keeps each conjunction at the same index as the term it precedes.
        listConjunctions.Add("")
        For i As Integer = 0 To pClause.Length - 1
            If String.Compare(pClause.Substring(i, 1), "[", True) = 0 Then
                iOpenCount += 1
                If bFoundStartBrace = False Then
                    bFoundStartBrace = True
                    iStartBraceIndex = i
                End If
            End If
            If String.Compare(pClause.Substring(i, 1), "]", True) = 0 Then
                iEndCount += 1
                ' A group closes only when the closing count equals the opening count, so "[[a] OR
                ' [b]]" becomes the single term "[a] OR [b]", which Compare then recurses into.
                If bFoundStartBrace = True AndAlso iEndCount = iOpenCount Then
                    bFoundStartBrace = False
                    currentSnippet = New Snippet
                    With currentSnippet
                        .StartIndex = iStartBraceIndex
                        .EndIndex = i
                        ' The stored text excludes the outer pair of brackets.
                        .Text = pClause.Substring(.StartIndex + 1, .EndIndex - .StartIndex - 1)
                    End With
                    listSnippets.Add(currentSnippet)
                    iOpenCount = 0
                    iEndCount = 0
                End If
            End If
            If String.Compare(pClause.Substring(i, 1), "{", True) = 0 Then
                bInsideConcatenate = True
            End If
            If String.Compare(pClause.Substring(i, 1), "}", True) = 0 Then
                bInsideConcatenate = False
            End If
            If bIsNested = False AndAlso bInsideConcatenate = False Then
                ' The word needs whitespace on both sides, so a value such as "Sand" after "|" is
                ' not split. The match ignores case, so " and " also splits.
                If i > 0 AndAlso iLastIndex >= i + 3 AndAlso Char.IsWhiteSpace(pClause(i - 1)) AndAlso Char.IsWhiteSpace(pClause(i + 3)) AndAlso _
                    String.Compare(pClause.Substring(i, 3), "AND", True) = 0 Then
                    currentSnippet = New Snippet
                    With currentSnippet
                        .StartIndex = iStartBraceIndex
                        .EndIndex = i - 1
                        .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                    End With
                    listSnippets.Add(currentSnippet)
                    ' The next term starts just after the word; its leading space is removed by
                    ' Trim later.
                    iStartBraceIndex = i + 3
                End If
                If bInsideConcatenate = False AndAlso i > 0 AndAlso iLastIndex >= i + 2 AndAlso Char.IsWhiteSpace(pClause(i - 1)) AndAlso Char.IsWhiteSpace(pClause(i + 2)) AndAlso _
                    String.Compare(pClause.Substring(i, 2), "OR", True) = 0 Then
                    currentSnippet = New Snippet
                    With currentSnippet
                        .StartIndex = iStartBraceIndex
                        .EndIndex = i - 1
                        .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
                    End With
                    listSnippets.Add(currentSnippet)
                    ' Same as the AND case, advancing past the two-letter word.
                    iStartBraceIndex = i + 2
                End If
            End If
        Next
        ' The trailing term is added only after at least one split; a clause with no split becomes
        ' a single whole term further down.
        If bIsNested = False AndAlso listSnippets.Count > 0 Then
            currentSnippet = New Snippet
            With currentSnippet
                .StartIndex = iStartBraceIndex
                .EndIndex = iLastIndex
                .Text = pClause.Substring(.StartIndex).Trim
            End With
            listSnippets.Add(currentSnippet)
        End If

        ' On a mismatch the arrays are left unassigned and the caller sees bReturn False.
        If iOpenCount <> iEndCount Then
            bReturn = False
        Else
            If listSnippets.Count = 0 Then
                currentSnippet = New Snippet
                With currentSnippet
                    .StartIndex = 0
                    .EndIndex = pClause.Length - 1
                    .Text = pClause
                End With
                listSnippets.Add(currentSnippet)
            End If
            Dim sConjunction As String = String.Empty
            If listSnippets.Count > 1 Then
                For i As Integer = 0 To listSnippets.Count - 2
                    ' Takes the text between one term's end and the next term's start: exactly the
                    ' word in flat mode, and " AND " trimmed for "[a] AND [b]". In bracket mode
                    ' any other text between groups, such as a bare condition, becomes the
                    ' conjunction and is treated as AND.
                    sConjunction = pClause.Substring(listSnippets(i).EndIndex + 1, listSnippets(i + 1).StartIndex - listSnippets(i).EndIndex - 1)
                    listConjunctions.Add(sConjunction.Trim.ToUpper)
                Next
            End If

            Dim listReturnItems As New List(Of String)
            For i As Integer = 0 To listSnippets.Count - 1
                listReturnItems.Add(listSnippets(i).Text.Trim)
            Next

            paryClause = listReturnItems.ToArray
            paryConjunctions = listConjunctions.ToArray

            listSnippets.Clear()
            listReturnItems.Clear()
            listConjunctions.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Resolves "{{...}}" placeholders one per call, recursing until none remain, then parses the
    ''' remaining text once more. With item field Amount holding 5, "{{Amount}}" becomes "5", and
    ''' the next call runs the parser on "5".
    ''' </summary>
    Public Shared Function Parse(ByVal pTextToParse As String, ByVal pCase As cCase, ByVal pItem As FENRIZABaseClassItem, ByRef bError As Boolean, ByVal pParser As ElvaRo.FENRIZAParser) As String
        bError = False
        Dim iStartBrace As Integer = -1
        Dim iEndBrace As Integer = -1
        Dim sPhraseToParse As String = String.Empty
        Dim sParsedPhrase As String = String.Empty
        For i As Integer = 0 To pTextToParse.Length - 2
            ' iStartBrace keeps the last "{{" seen before the first "}}", so in nested
            ' placeholders the innermost one is resolved first.
            If String.Compare(pTextToParse.Substring(i, 2), "{{") = 0 Then
                iStartBrace = i
            End If
            If String.Compare(pTextToParse.Substring(i, 2), "}}") = 0 Then 'found something in double braces
                iEndBrace = i
                ' The phrase includes both brace pairs, and the parser receives it with them.
                sPhraseToParse = pTextToParse.Substring(iStartBrace, iEndBrace - iStartBrace + 2)
                ' "ParentCase." anywhere in the phrase makes the case the owner object and removes
                ' every occurrence of that prefix; otherwise the item is the owner.
                If sPhraseToParse.Contains("ParentCase.") Then
                    sParsedPhrase = ParsePhrase(sPhraseToParse.Replace("ParentCase.", ""), pCase, bError, pParser)
                Else
                    sParsedPhrase = ParsePhrase(sPhraseToParse, pItem, bError, pParser)
                End If
                ' A parser error stops the scan and returns that phrase's result, which Compare
                ' includes in its log.
                If bError = True Then Return sParsedPhrase
                pTextToParse = pTextToParse.Remove(iStartBrace, iEndBrace - iStartBrace + 2) 'remove it
                If pTextToParse.Length - 1 >= iStartBrace Then
                    pTextToParse = pTextToParse.Insert(iStartBrace, sParsedPhrase)
                Else
                    pTextToParse &= sParsedPhrase
                End If
                ' Scanning restarts from the beginning of the rewritten text, so a resolved value
                ' that itself contains placeholders is parsed again.
                Return Parse(pTextToParse, pCase, pItem, bError, pParser)
            End If
        Next
        ' With no placeholders left, the whole text is run through the parser, choosing the owner
        ' by the same "ParentCase." rule.
        If pTextToParse.Contains("ParentCase.") Then
            Return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, bError, pParser)
        End If
        Return ParsePhrase(pTextToParse, pItem, bError, pParser)
    End Function
    ''' <summary>
    ''' Loads the text and owner into the shared parser, runs it, then clears both, so the parser
    ''' holds no reference to the owner between calls.
    ''' </summary>
    Public Shared Function ParsePhrase(ByVal pPhraseToParse As String, ByVal pObjectToParse As Object, ByRef berror As Boolean, ByVal pParser As ElvaRo.FENRIZAParser) As String
        berror = False
        pParser.Text = pPhraseToParse
        pParser.OwnerObject = pObjectToParse
        Dim sReturn As String = ""
        sReturn = pParser.Run(berror, True)
        pParser.OwnerObject = Nothing
        pParser.Text = String.Empty
        Return sReturn
    End Function

    ''' <summary>
    ''' Operators must match exactly: "&lt;", "&lt;=", "&gt;", "&gt;=", "=", "&lt;&gt;". Because
    ''' Compare does not trim the split parts, " &gt;= " is unknown. "&lt;=" is computed as not
    ''' greater, so 3, 5, "&lt;=" gives True. An unknown operator is logged as an error and returns
    ''' False.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Integer, ByVal int2 As Integer, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<" : If int1 < int2 Then Return True Else Return False
            Case "<=" : If int1 > int2 Then Return False Else Return True
            Case ">" : If int1 > int2 Then Return True Else Return False
            Case ">=" : If int1 < int2 Then Return False Else Return True
            Case "=" : If int1 = int2 Then Return True Else Return False
            Case "<>" : If int1 = int2 Then Return False Else Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Same operator rules as the Integer overload, applied to decimals.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Decimal, ByVal int2 As Decimal, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<" : If int1 < int2 Then Return True Else Return False
            Case "<=" : If int1 > int2 Then Return False Else Return True
            Case ">" : If int1 > int2 Then Return True Else Return False
            Case ">=" : If int1 < int2 Then Return False Else Return True
            Case "=" : If int1 = int2 Then Return True Else Return False
            Case "<>" : If int1 = int2 Then Return False Else Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Compares full DateTime values, time of day included.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Date, ByVal int2 As Date, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<" : If int1 < int2 Then Return True Else Return False
            Case "<=" : If int1 > int2 Then Return False Else Return True
            Case ">" : If int1 > int2 Then Return True Else Return False
            Case ">=" : If int1 < int2 Then Return False Else Return True
            Case "=" : If int1 = int2 Then Return True Else Return False
            Case "<>" : If int1 = int2 Then Return False Else Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Visual Basic orders True below False, so True "&lt;" False returns True here.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As Boolean, ByVal int2 As Boolean, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<" : If int1 < int2 Then Return True Else Return False
            Case "<=" : If int1 > int2 Then Return False Else Return True
            Case ">" : If int1 > int2 Then Return True Else Return False
            Case ">=" : If int1 < int2 Then Return False Else Return True
            Case "=" : If int1 = int2 Then Return True Else Return False
            Case "<>" : If int1 = int2 Then Return False Else Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Compare passes both values already lowercased, so "=" and "&lt;&gt;" ignore case here.
    ''' </summary>
    Public Shared Function CompareFields(ByVal int1 As String, ByVal int2 As String, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean
        Select Case CompareType
            Case "<" : If int1 < int2 Then Return True Else Return False
            Case "<=" : If int1 > int2 Then Return False Else Return True
            Case ">" : If int1 > int2 Then Return True Else Return False
            Case ">=" : If int1 < int2 Then Return False Else Return True
            Case "=" : If int1 = int2 Then Return True Else Return False
            Case "<>" : If int1 = int2 Then Return False Else Return True
            Case Else
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Disposes the parser if one exists, clears the field so a later Parser read would create a
    ''' new one, then disposes the base row.
    ''' </summary>
    Public Overloads Overrides Sub Dispose()

        If _Parser IsNot Nothing Then
            _Parser.Dispose()
        End If
        _Parser = Nothing
        MyBase.Dispose()
    End Sub
End Class
