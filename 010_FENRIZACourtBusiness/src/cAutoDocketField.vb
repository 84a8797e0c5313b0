''' <summary>
''' Row class for tblAutoDocketField. Its ConditionalCompares string decides whether the automatic
''' docket entry applies to a given item and case.
''' </summary>
<System.ComponentModel.Description("Collection of cAutoDocketField objects for tblAutoDocketField Table - Individual Row Class for the tblAutoDocketField Table")> _
Public Class cAutoDocketField
    Inherits cBaseAutoDocketField

#Region "New/Dispose"
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Passing True to Obsolete makes any call to this constructor a compile error, not just a
    ''' warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub


#End Region

#Region "Public Properties"

    Private _Parser As ElvaRo.FENRIZAParser = Nothing
    ''' <summary>
    ''' One parser is reused by every evaluation on this row. The parser keeps Text and OwnerObject
    ''' between steps, so two evaluations must not share it at the same time.
    ''' </summary>
    Public Property Parser() As ElvaRo.FENRIZAParser
        Get
            ' Created lazily because CheckConditionals disposes it and sets it to Nothing after
            ' every call. The next read builds a fresh one.
            If _Parser Is Nothing Then _Parser = New ElvaRo.FENRIZAParser(False, False)
            Return _Parser
        End Get
        Set(ByVal value As ElvaRo.FENRIZAParser)
            _Parser = value
        End Set
    End Property

    ''' <summary>
    ''' Looked up through GlobalClass on every read. Nothing is cached here.
    ''' </summary>
    Public ReadOnly Property FieldDefault() As cFieldDefault
        Get
            Return GlobalClass.FieldDefaults_GetByTableNameFieldName(Me.FieldTableName, Me.FieldName)
        End Get
    End Property

    Private _Added As Boolean = False
    Public Property Added() As Boolean
        Get
            Return _Added
        End Get
        Set(ByVal value As Boolean)
            _Added = value
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Returns True when ConditionalCompares is empty. If it is Nothing, reading Length throws,
    ''' which is caught, logged and returns False. Any other exception during evaluation is also
    ''' logged and returns False.
    ''' </summary>
    Public Function CheckConditionals(ByVal Item As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
        Dim retbool As Boolean = True
        Try
            If ConditionalCompares.Length > 0 Then
                retbool = CompareClause(Me.ConditionalCompares, Item, ParentCase, Me.GlobalClass, Me, Me.Parser)
            Else
                retbool = True
            End If
        Catch ex As Exception
            GlobalClass.LogMessage("Could not parse conditional fields on autodocketid = " & Me.ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & FENRIZA.Court.Business.cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning)
            Return False
        Finally
            ' Runs on success and on failure, and also disposes a parser that was assigned through
            ' the Parser setter. A caller that injects a parser must not reuse it after this call.
            If _Parser IsNot Nothing Then
                _Parser.Dispose()
                _Parser = Nothing
            End If
        End Try
        Return retbool
    End Function

    ''' <summary>
    ''' Parses pCompareClause, which should be a string including data and comparison operators to find a full boolean for the full clause.
    ''' PCompareClause should have a string like:
    ''' [id = 22|int32|&lt;&gt;|0] and [lastname = 'smith|string|=|Smith]
    ''' </summary>
    ''' <param name="pCompareClause"></param>
    ''' <param name="Item"></param>
    ''' <param name="ParentCase"></param>
    ''' <param name="pGlobalClass"></param>
    ''' <param name="pParentItem"></param>
    ''' <param name="pParser"></param>
    ''' <returns></returns>

    Public Shared Function CompareClause(ByVal pCompareClause As String, ByVal Item As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByVal ParentCase As cCase,
                                         pGlobalClass As cGlobal, ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, pParser As ElvaRo.FENRIZAParser) As Boolean
        ' Clauses are evaluated left to right with no AND-before-OR precedence. Unbalanced
        ' brackets return False before any clause is evaluated.
        Dim retbool As Boolean = True
        Dim clauses() As String = Nothing
        Dim conjunctions() As String = Nothing
        DetermineClauses(pCompareClause, clauses, conjunctions, retbool)
        'conjunctions must be the same length as clauses and will include a blank item in the first position since there's no clause prior to the first one
        If retbool = False Then Return retbool
        ' When DetermineClauses succeeds there is always at least one clause. With no brackets and
        ' no AND/OR, the whole string is the single clause.
        Dim aryLen As Integer = clauses.GetUpperBound(0)

        ' Two conditions stop the loop early. An OR reached while the result so far is True
        ' stops and returns True. An AND reached while the result so far is False
        ' stops and returns False. Example: "[1|int|=|1] or [1|int|=|2] and [1|int|=|2]" stops at
        ' the second clause and returns True, so the third clause is never evaluated.
        For iClause = 0 To aryLen
            ' Compare runs before the conjunction is looked at, so every clause reached is fully
            ' evaluated and may log.
            If Not Compare(clauses(iClause), Item, ParentCase, pGlobalClass, pParentItem, pParser) Then
                'We have a failing condition
                If iClause > 0 Then
                    ' Any conjunction other than OR is treated as AND, in any letter case. That
                    ' includes stray text left between two brackets.
                    If String.Compare(conjunctions(iClause), "OR", True) = 0 Then
                        'Conditional is OR
                        'Skip to next condition, or if there are no more conditions, the done with the loop.
                        If retbool = True Then Exit For
                        retbool = True
                    Else
                        'Conditional is AND
                        'We already have a bad condition, so we're done
                        If retbool = False Then Exit For
                    End If
                End If
                ' Reached by every failing clause that does not exit. So an OR after a False
                ' result still ends False.
                retbool = False
            Else
                'We have a passing condition
                If iClause > 0 Then
                    If String.Compare(conjunctions(iClause), "OR", True) = 0 Then
                        'Conditional is OR
                        'We already have a good condition, so we're done
                        If retbool = True Then Exit For
                    Else
                        'Conditional is AND
                        'We already have a bad condition, so we're done
                        If retbool = False Then Exit For
                    End If
                End If
                retbool = True
            End If
        Next
        Return retbool
    End Function

    ''' <summary>
    ''' Evaluates one clause of the form "field1|type|operator|field2". Every failure is logged as a
    ''' warning and gives False; nothing is thrown to the caller.
    ''' </summary>
    Public Shared Function Compare(ByVal pCompareString As String, pItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, pCase As cCase, pGlobalClass As cGlobal, pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, pParser As ElvaRo.FENRIZAParser) As Boolean
        Dim bReturn As Boolean
        Dim bError As Boolean = False
        Try
            ' The text of a bracket group keeps any inner brackets, so a nested group is evaluated
            ' again as a full clause.
            If pCompareString.Contains("[") Then
                'Try to parse it as a new clause
                bReturn = CompareClause(pCompareString, pItem, pCase, pGlobalClass, pParentItem, pParser)
            Else
                'Parse it as a simple clause
                Try
                    ' Needs at least four parts; fewer throws IndexOutOfRange, which the catch
                    ' below turns into False. Parts after the fourth are ignored. A "|" inside a
                    ' field splits that field apart.
                    Dim ParsedItems() As String = pCompareString.Split("|".ToCharArray)
                    Dim sCompareField1 As String = ParsedItems(0)
                    Dim sDataType As String = ParsedItems(1)
                    Dim sCompareOperator As String = ParsedItems(2)
                    Dim sCompareField2 As String = ParsedItems(3)
                    Dim sCompareValue1 As String = String.Empty
                    Dim sCompareValue2 As String = String.Empty

                    Try
                        ' The variable names are crossed: field1 lands in sCompareValue2 but is
                        ' passed as the left operand below. So "[a|int32|<|b]" tests a < b.
                        sCompareValue2 = Parse(sCompareField1, pCase, pItem, bError, pParser)
                        If bError Then
                            'Could not parse the expression
                            pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} ID {2} {3}", sCompareField1, pParentItem.GetTableName, pParentItem.ID.ToString, sCompareValue2), Nothing, TraceEventType.Warning)
                            bReturn = False
                            GoTo FinishThis
                        End If
                    Catch ex As Exception
                        pGlobalClass.LogMessage(String.Format("Could not parse Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                        bReturn = False
                        GoTo FinishThis
                    End Try
                    Try
                        sCompareValue1 = Parse(sCompareField2, pCase, pItem, bError, pParser)
                        If bError Then
                            'Could not parse the expression
                            pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} {2} {3}", sCompareField2, pParentItem.GetTableName, pParentItem.ID.ToString, sCompareValue1), Nothing, TraceEventType.Warning)
                            bReturn = False
                            GoTo FinishThis
                        End If
                    Catch ex As Exception
                        pGlobalClass.LogMessage(String.Format("Could not parse Comparison Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                        bReturn = False
                        GoTo FinishThis
                    End Try

                    ' The data type is matched without regard to case.
                    Select Case sDataType.ToLower
                        ' All four names, int16 included, are parsed as a 32-bit Integer. A value
                        ' outside the Int32 range fails TryParse and gives False.
                        Case "int32", "integer", "int", "int16"

                            Dim iCompareValue1 As Integer = 0
                            Dim iCompareValue2 As Integer = 0
                            ' Both sides must parse. An empty field value fails here and gives
                            ' False.
                            If Not Integer.TryParse(sCompareValue2, iCompareValue1) OrElse Not Integer.TryParse(sCompareValue1, iCompareValue2) Then
                                pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                                bReturn = False
                                GoTo FinishThis
                            Else
                                bReturn = CompareFields(iCompareValue1, iCompareValue2, sCompareOperator, pGlobalClass, pParentItem)
                            End If
                        Case "decimal", "dec"

                            Dim dCompareValue1 As Decimal = 0D
                            Dim dCompareValue2 As Decimal = 0D
                            ' Decimal.TryParse uses the current culture, so the decimal separator
                            ' depends on the thread's culture.
                            If Not Decimal.TryParse(sCompareValue2, dCompareValue1) OrElse Not Decimal.TryParse(sCompareValue1, dCompareValue2) Then
                                pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                                bReturn = False
                                GoTo FinishThis
                            Else
                                bReturn = CompareFields(dCompareValue1, dCompareValue2, sCompareOperator, pGlobalClass, pParentItem)
                            End If
                        Case "date", "datetime"

                            Dim dtCompareValue1 As Date = Date.MinValue
                            Dim dtCompareValue2 As Date = Date.MinValue

                            ' The literal "12:00:00 AM" is left as Date.MinValue. Date.TryParse
                            ' would read a time-only string as today's date at midnight.
                            If (sCompareValue2 = "12:00:00 AM" OrElse Date.TryParse(sCompareValue2, dtCompareValue1)) AndAlso (sCompareValue1 = "12:00:00 AM" OrElse Date.TryParse(sCompareValue1, dtCompareValue2)) Then
                                bReturn = CompareFields(dtCompareValue1, dtCompareValue2, sCompareOperator, pGlobalClass, pParentItem)
                            Else
                                pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}   date1: '{2}'   date2: '{3}' ", pParentItem.GetTableName, pParentItem.ID.ToString, ElvaRo.StringUtils.GetString(dtCompareValue1, ""), ElvaRo.StringUtils.GetString(dtCompareValue2, "")), Nothing, TraceEventType.Warning)
                                bReturn = False
                                GoTo FinishThis
                            End If
                        Case "boolean"

                            Dim bCompareValue1 As Boolean = False
                            Dim bCompareValue2 As Boolean = False
                            ' Boolean.TryParse accepts only "True" or "False", in any case. Values
                            ' such as "1", "0" or "Yes" fail and give False.
                            If Not Boolean.TryParse(sCompareValue2, bCompareValue1) OrElse Not Boolean.TryParse(sCompareValue1, bCompareValue2) Then
                                pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning)
                                bReturn = False
                                GoTo FinishThis
                            Else
                                bReturn = CompareFields(bCompareValue1, bCompareValue2, sCompareOperator, pGlobalClass, pParentItem)
                            End If

                        Case "string"

                            ' Both sides are lowercased, so "=" and "<>" ignore letter case.
                            bReturn = CompareFields(sCompareValue2.ToLower(), sCompareValue1.ToLower(), sCompareOperator, pGlobalClass, pParentItem)

                        ' An unknown data type leaves bReturn at False without logging anything.
                        Case Else
                            'Do nothing...

                    End Select

                Catch ex As Exception
                    pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string '{2}',  using item {3} on Parent Case {4}: {5} ", _
                                                          pParentItem.GetTableName, pParentItem.ID.ToString, pCompareString, _
                                                          ElvaRo.Conversion.GetObjectName(pItem), _
                                                          FENRIZA.Court.Business.cGlobal.GetCaseString(pCase), ex.Message), ex, TraceEventType.Warning)
                    bReturn = False
                End Try

' Every GoTo lands here with bReturn already set to False.
FinishThis:

            End If
        Catch ex As Exception

            ' Catches failures outside the simple-clause block, for example a Nothing
            ' pCompareString.
            pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string {2} using item {3}{4} : {5}", pParentItem.GetTableName, pParentItem.ID, pCompareString, ElvaRo.Conversion.GetObjectName(pItem), FENRIZA.Court.Business.cGlobal.GetCaseString(pCase), ex.Message), ex, TraceEventType.Warning)
            bReturn = False
        End Try

        Return bReturn
    End Function


    ''' <summary>
    ''' Splits a clause string into clause texts and the conjunctions between them. The two arrays
    ''' come back the same length; the first conjunction is always "". Example: "[a] and [b] OR [c]"
    ''' gives clauses {a, b, c} and conjunctions {"", "AND", "OR"}. When brackets are unbalanced,
    ''' bReturn is set to False and both arrays are left unassigned.
    ''' </summary>
    Private Shared Sub DetermineClauses(ByVal pClause As String, ByRef paryClause() As String, ByRef paryConjunctions() As String, ByRef bReturn As Boolean)
        'The purpose of this function is to determine where the different clauses are in a string
        'since the clauses can contain the words AND and OR inside of them (examples:
        '[3 > 1] and [1 = 2]
        '[name contains OR]
        'etc...

        Dim bIsNew As Boolean = pClause.Contains("[")

        Dim lstSnip As New List(Of Snippet)
        Dim oSnip As Snippet = Nothing
        ' The counts track nesting depth, so a group closes only when its own outer "]" is
        ' reached. Example: "[x [y] z]" becomes one snippet whose text is "x [y] z".
        Dim openbracketcount As Integer = 0
        Dim closebracketcount As Integer = 0
        Dim openbracketindex As Integer = 0
        Dim bInBracket As Boolean = False
        Dim bInCurlyBrace As Boolean = False
        Dim strLength As Integer = pClause.Length - 1
        Dim joins As New List(Of String)
        joins.Add("")
        For i As Integer = 0 To pClause.Length - 1
            If String.Compare(pClause.Substring(i, 1), "[", True) = 0 Then
                openbracketcount += 1
                If Not bInBracket Then
                    bInBracket = True
                    openbracketindex = i
                End If
            End If

            If String.Compare(pClause.Substring(i, 1), "]", True) = 0 Then
                closebracketcount += 1

                If bInBracket AndAlso closebracketcount = openbracketcount Then
                    'We're done with this bracket since they match now
                    bInBracket = False
                    oSnip = New Snippet
                    With oSnip
                        .StartIndex = openbracketindex
                        .EndIndex = i
                        ' Text drops the outer brackets. An empty pair "[]" gives empty text,
                        ' which later fails in Compare and gives False.
                        .Text = pClause.Substring(.StartIndex + 1, .EndIndex - .StartIndex - 1)
                    End With
                    lstSnip.Add(oSnip)
                    ' The counts reset after each top-level group, so a mismatch is only detected
                    ' inside the group still open at the end.
                    openbracketcount = 0
                    closebracketcount = 0
                End If
            End If

            ' Curly braces only matter on the path without brackets. There they hide AND/OR inside
            ' braces from splitting.
            If String.Compare(pClause.Substring(i, 1), "{", True) = 0 Then
                bInCurlyBrace = True
            End If

            If String.Compare(pClause.Substring(i, 1), "}", True) = 0 Then
                bInCurlyBrace = False
            End If

            ' The path without any "[" splits on the words AND/OR outside curly braces. Text
            ' containing "[" never reaches this block.
            If Not bIsNew Then
                'Since we are dealing with the Old way, these are the different cases
                '{case.lastname eq Smith}     AND    [case.code eq 4100]
                '{case.defendants.count gt 1  AND   %case.defendants.totaldue% gt 1000 }
                'etc....
                If Not bInCurlyBrace Then
                    '---------------------------------------------------------------------------------------------
                    'We are not inside curly braces so we can analyze...
                    '----------------------------------

                    'do we have to deal with an AND?
                    If i > 0 AndAlso strLength >= i + 3 AndAlso Char.IsWhiteSpace(pClause(i - 1)) AndAlso Char.IsWhiteSpace(pClause(i + 3)) AndAlso String.Compare(pClause.Substring(i, 3), "AND", True) = 0 Then
                        'we have an AND to deal with
                        oSnip = New Snippet
                        With oSnip
                            .StartIndex = openbracketindex
                            .EndIndex = i - 1
                            .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim()
                        End With
                        lstSnip.Add(oSnip)
                        openbracketindex = i + 3
                    End If

                    '----------------------------------
                    'Do we have an OR?
                    If Not bInCurlyBrace AndAlso i > 0 AndAlso strLength >= i + 2 AndAlso Char.IsWhiteSpace(pClause(i - 1)) AndAlso Char.IsWhiteSpace(pClause(i + 2)) AndAlso String.Compare(pClause.Substring(i, 2), "OR", True) = 0 Then
                        'We have an OR to deal with
                        oSnip = New Snippet
                        With oSnip
                            .StartIndex = openbracketindex
                            .EndIndex = i - 1
                            .Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim()
                        End With
                        lstSnip.Add(oSnip)
                        openbracketindex = i + 2
                    End If
                    '-------------------------------------------------------------------
                End If
            End If
        Next
        ' A "]" with no open group, or a group never closed, leaves the counts unequal.
        If openbracketcount <> closebracketcount Then
            'skip out here cause we failed somehow
            bReturn = False
        Else

            If Not bIsNew AndAlso lstSnip.Count > 0 Then
                'add the clause after the last AND/OR
                oSnip = New Snippet
                With oSnip
                    .StartIndex = openbracketindex
                    .EndIndex = pClause.Length - 1
                    .Text = pClause.Substring(.StartIndex).Trim()
                End With
                lstSnip.Add(oSnip)
            End If

            ' Only reached with no top-level bracket group and no AND/OR split.
            If lstSnip.Count = 0 Then
                'there were no snippets found so the whole string must be one long phrase
                'so make that the clause
                oSnip = New Snippet
                With oSnip
                    .StartIndex = 0
                    .EndIndex = pClause.Length - 1
                    .Text = pClause
                End With
                lstSnip.Add(oSnip)
            End If

            Dim joinphrase As String = String.Empty
            If lstSnip.Count > 1 Then
                For i As Integer = 0 To lstSnip.Count - 2
                    'Find the word AND or OR between the two brackets. So get the text inbetween them
                    joinphrase = pClause.Substring(lstSnip(i).EndIndex + 1, lstSnip(i + 1).StartIndex - lstSnip(i).EndIndex - 1)
                    joins.Add(joinphrase.Trim.ToUpper)
                Next
            End If

            'Trim each of the snippets and put them into the array to be returned.
            Dim lstret As New List(Of String)
            For i As Integer = 0 To lstSnip.Count - 1
                lstret.Add(lstSnip(i).Text.Trim)
            Next
            paryClause = lstret.ToArray
            paryConjunctions = joins.ToArray
            lstSnip.Clear()
            lstret.Clear()
            joins.Clear()
        End If
    End Sub


    ''' <summary>
    ''' This function 
    ''' Parses pTextToParse for fields and returns the string with those fields replaced.  It also calls ParseParentCase if the field contains the word ParentCase after the first curly brace.
    ''' </summary>
    ''' <param name="pTextToParse">MUST HAVE {{ }} ANDA ONLY ONE ACTUAL FIELD in the form of Case.Name, BeginDate, 
    ''' not Defendant.Defendant.CaseAdminFee, 
    ''' Unless ParentCase. is the second string
    ''' like {{Defendant.ParentReceipt.PaidAmount}}
    ''' since ParentReceipt and SubReceipt don't really have other fields other than reldeftodebt.
    ''' {{ParentCase.Name}} works, but {{Name.ParentCase}} does not work. </param>
    ''' <param name="pItem">the object whose properties are to be parsed. Name or Code property of this class is eval'd like Item.Name or .Code</param>
    ''' <returns></returns>
    ''' <remarks>This function operates on a phrase of stuff like {{Name}} has been paid {{PaidAmount}}
    ''' where Name and Paid amount are properties of pItem
    '''</remarks>

    Public Shared Function Parse(ByVal pTextToParse As String, ByVal pCase As cCase, pItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem, ByRef bError As Boolean, pParser As ElvaRo.FENRIZAParser) As String
        ' Replaces one "{{field}}" at a time, then evaluates the rebuilt string again. This way a
        ' value that itself contains braces is parsed in turn. When no braces remain, the whole
        ' text is still passed to the parser once more rather than returned as-is.
        bError = False
        Dim FirstBrace As Integer = -1
        Dim SecondBrace As Integer = -1
        Dim FieldText As String = String.Empty
        Dim Result As String = String.Empty
        ' Stops one character early because each step reads two characters.
        For i As Integer = 0 To pTextToParse.Length - 2
            'Find the first instance of two braces. We have to parse this before we re-parse, cause the replacement string could contain more braces. Thus the recursion.
            If String.Compare(pTextToParse.Substring(i, 2), "{{") = 0 Then
                ' Keeps moving forward until the first "}}" is found, so the innermost "{{" before
                ' it is the one replaced. Every "}}" must follow a "{{"; otherwise FirstBrace
                ' stays -1 and Substring throws.
                FirstBrace = i
            End If

            If String.Compare(pTextToParse.Substring(i, 2), "}}") = 0 Then
                'Found the ending two braces, so replace them and parse it
                SecondBrace = i
                ' The braces are kept in the text handed to the parser.
                FieldText = pTextToParse.Substring(FirstBrace, SecondBrace - FirstBrace + 2)
                ' "ParentCase." anywhere in the field sends it to pCase, with every occurrence of
                ' that prefix removed. Any other field is evaluated on pItem.
                If FieldText.Contains("ParentCase.") Then
                    Result = ParsePhrase(FieldText.Replace("ParentCase.", ""), pCase, bError, pParser)
                Else
                    Result = ParsePhrase(FieldText, pItem, bError, pParser)
                End If
                ' On error the partly built result is returned at once. Callers must check bError,
                ' not the returned text.
                If bError Then Return Result
                pTextToParse = pTextToParse.Remove(FirstBrace, SecondBrace - FirstBrace + 2)
                If pTextToParse.Length - 1 >= FirstBrace Then
                    pTextToParse = pTextToParse.Insert(FirstBrace, Result)
                Else
                    pTextToParse &= Result
                End If

                ' Each replaced field adds one level of recursion.
                Return Parse(pTextToParse, pCase, pItem, bError, pParser)
            End If
        Next

        If pTextToParse.Contains("ParentCase.") Then
            Return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, bError, pParser)
        Else
            Return ParsePhrase(pTextToParse, pItem, bError, pParser)
        End If

    End Function

    ''' <summary>
    ''' Gets the value of pPhrasetoparse from pObjectToParse
    ''' </summary>
    ''' <param name="pPhraseToParse">The name of a property or class, like Name for a cCase object property, or BL for a charge item in note form.</param>
    ''' <param name="pObjectToParse"></param>
    ''' <param name="berror"></param>
    ''' <param name="pParser"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ParsePhrase(ByVal pPhraseToParse As String,
                          ByVal pObjectToParse As Object,
                          ByRef berror As Boolean,
                          pParser As ElvaRo.FENRIZAParser) As String

        ' Points the shared parser at the phrase and object, runs it, then clears both so the
        ' parser does not keep a reference to the object. Errors come back through berror.
        berror = False
        'Set the text to parse
        pParser.Text = pPhraseToParse

        'Set the object to parse it on
        pParser.OwnerObject = pObjectToParse

        Dim retstr As String = ""
        retstr = pParser.Run(berror, True)

        'Clean up
        pParser.OwnerObject = Nothing
        pParser.Text = String.Empty

        Return retstr

    End Function
#Region "Compare Functions"


    Public Shared Function CompareFields(ByVal int1 As Integer, ByVal int2 As Integer, _
                                         ByVal CompareType As String, ByVal pGlobalClass As cGlobal, _
                                         ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
        ' Only these six operators are recognised, matched exactly, so "==" or "!=" fall to the
        ' Else branch. pParentItem is used only for the log message.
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
                ' An unknown operator is logged at Error level, unlike the parse failures in
                ' Compare, and gives False.
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
                Return False
        End Select
    End Function

    Public Shared Function CompareFields(ByVal int1 As Decimal, ByVal int2 As Decimal, _
                           ByVal CompareType As String, ByVal pGlobalClass As cGlobal,
                          ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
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
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
                Return False
        End Select
    End Function

    Public Shared Function CompareFields(ByVal int1 As Date, ByVal int2 As Date, _
                           ByVal CompareType As String, ByVal pGlobalClass As cGlobal,
                          ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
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
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
                Return False
        End Select
    End Function

    Public Shared Function CompareFields(ByVal int1 As Boolean, ByVal int2 As Boolean, _
                                     ByVal CompareType As String, ByVal pGlobalClass As cGlobal, _
                                     ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
        ' Visual Basic orders True before False (True is -1), so "<" holds only for True < False.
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
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
                Return False
        End Select
    End Function

    Public Shared Function CompareFields(ByVal int1 As String, ByVal int2 As String, _
                                     ByVal CompareType As String, ByVal pGlobalClass As cGlobal, _
                                     ByVal pParentItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Boolean
        ' Compare has already lowercased both values.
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
                pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error)
                Return False
        End Select
    End Function

#End Region

    ''' <summary>
    ''' The parser is released before the base class is disposed.
    ''' </summary>
    Public Overrides Sub Dispose()

        If _Parser IsNot Nothing Then _Parser.Dispose()
        _Parser = Nothing
        MyBase.Dispose()
    End Sub
#End Region

End Class

''' <summary>
''' StartIndex and EndIndex are inclusive positions in the original clause string. For a bracket
''' group they point at the "[" and the "]" themselves.
''' </summary>
Public Class Snippet
    Public Property StartIndex() As Integer = 0
    Public Property EndIndex() As Integer = 0
    Public Property Text() As String = String.Empty
End Class
