' Evaluates a conditional expression stored on a custom alert row against a case item and its
' parent case, returning True or False. CheckConditionals passes the row's ConditionalCompares
' text to CompareClause, which uses DetermineClauses to split it into clauses and the AND/OR words
' between them, then folds each clause's result from Compare. Compare reads one
' "Expression1|FieldType|Operator|Expression2" term, resolves both expressions through Parse and
' ParsePhrase with one shared parser, converts them to the named type and picks the matching
' CompareFields overload. Any failure is logged and counts as False rather than being thrown.
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel

<Description("(tblCustomAlert table has no MS_Description Extended Property) - Individual Row Class for the tblCustomAlert Table")> _
Public Class cCustomAlert
    Inherits cBaseCustomAlert

Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
	MyBase.New(pDB, pGlobal)
End Sub

<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
Sub New()
	MyBase.New()
End Sub

''' <summary>
''' Created lazily by the Parser getter, and released by CheckConditionals after every evaluation.
''' </summary>
Private _Parser As FENRIZAParser = Nothing
Public Property Parser() As FENRIZAParser
	Get
		' A fresh parser is built on first use after each CheckConditionals call, because that
		' call disposes and clears the field in its Finally block.
		If _Parser Is Nothing Then _Parser = New FENRIZAParser(False, False)
		Return _Parser
	End Get
	Set(ByVal value As FENRIZAParser)
		' A parser assigned here is also disposed at the end of the next CheckConditionals call,
		' so it cannot be reused across calls.
		_Parser = value
	End Set
End Property

''' <summary>
''' Returns True only when the whole conditional expression holds; a thrown exception is logged with
''' the row ID and reported as False.
''' </summary>
Public Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean
	Dim bReturn As Boolean = True
	Try

        ' Passes this row as the parent item, so Compare's log messages name this row's table and
        ' ID.
        bReturn = CompareClause(ConditionalCompares, Item, ParentCase, GlobalClass, Me, Parser)

	Catch ex As Exception
		GlobalClass.LogMessage("Could not parse conditional fields on autodocketid = " & ID.ToString & " using item " & ElvaRo.Conversion.GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
		Return False
	Finally
		' Tests the field rather than the Parser property so that a parser is never created here
		' just to be disposed.
		If _Parser IsNot Nothing Then
			_Parser.Dispose()
			_Parser = Nothing
		End If
	End Try

	Return bReturn
End Function

''' <summary>
''' Clauses are combined left to right, with no precedence of AND over OR. Once the result is True,
''' any clause after OR stops the loop with True. Once it is False, any clause after AND stops
''' it with False. Example: [A] AND [B] OR [C] with A true, B false and C true ends True.
''' </summary>
Public Shared Function CompareClause(ByVal pCompareClause As String, ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem, ByVal pParser As FENRIZAParser) As Boolean
	Dim bReturn As Boolean = True
	Dim paryClause() As String = Nothing
	Dim paryConjunctions() As String = Nothing

	' Fills the clause and conjunction arrays; bReturn comes back False when the square brackets
	' are unbalanced, and the arrays are then left as Nothing.
	Call DetermineClauses(pCompareClause, paryClause, paryConjunctions, bReturn)
	If Not bReturn Then Return bReturn

	' paryConjunctions(0) is always an empty placeholder, so paryConjunctions(cnt) is the word
	' standing before clause cnt.
	For cnt As Integer = 0 To paryClause.GetUpperBound(0)

        ' A clause that still contains brackets makes Compare call back into CompareClause, so
        ' nested groups are evaluated recursively.
        If Not Compare(paryClause(cnt), Item, ParentCase, pGlobalClass, pParentItem, pParser) Then
            ' The first clause has no conjunction before it and simply sets the running result.
            If cnt > 0 Then
                ' Only a case-insensitive "OR" counts as OR; any other text between clauses,
                ' including an empty string, is handled as AND.
                If String.Compare(paryConjunctions(cnt), "OR", True) = 0 Then
                    If bReturn Then
                        Exit For
                    Else
                        bReturn = True
                    End If
                Else
                    If Not bReturn Then Exit For
                End If
            End If
            bReturn = False
        Else
            ' Same short-circuit as the False branch: True followed by OR, or False followed by
            ' AND, already fixes the outcome.
            If cnt > 0 Then
                If String.Compare(paryConjunctions(cnt), "OR", True) = 0 Then
                    If bReturn Then Exit For
                Else
                    If Not bReturn Then Exit For
                End If
            End If
            bReturn = True
        End If

	Next

	Return bReturn
End Function

''' <summary>
''' Evaluates a single term such as "{{Amount}}|decimal|&gt;=|100", or sends a bracketed group to
''' CompareClause. An unknown field type matches no Case and ends with the default False.
''' </summary>
Public Shared Function Compare(ByVal pCompareString As String, ByVal pItem As FENRIZABaseClassItem, ByVal pCase As cCase, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem, ByVal pParser As FENRIZAParser) As Boolean
	Dim bReturn As Boolean
	Dim bError As Boolean = False

	Try

		' Any "[" marks a group of clauses rather than a single term.
		If pCompareString.Contains("[") Then
			Return CompareClause(pCompareString, pItem, pCase, pGlobalClass, pParentItem, pParser)
		End If

		Try
			' The field order is Expression1, FieldType, CompareType, Expression2; fewer than four
			' parts throw when indexed, and the catch below logs this and returns False.
			Dim SplitStrings As String() = pCompareString.Split("|".ToCharArray)
			Dim Expression1 As String = SplitStrings(0)
			Dim CompareType As String = SplitStrings(2)
			Dim Expression2 As String = SplitStrings(3)
			Dim FieldType As String = SplitStrings(1)
			Dim parsed2 As String = String.Empty
			Dim parsed1 As String = String.Empty

			Try
				' Parse reports its own failures through bError; the surrounding Catch handles
				' failures that throw instead.
				parsed1 = Parse(Expression1, pCase, pItem, bError, pParser)
				If bError Then
					pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} ID {2} {3}", Expression1, pParentItem.GetTableName, pParentItem.ID.ToString, parsed1), Nothing, TraceEventType.Warning, False)
					Return False
				End If
			Catch
				pGlobalClass.LogMessage(String.Format("Could not parse Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
				Return False
			End Try

			Try
				parsed2 = Parse(Expression2, pCase, pItem, bError, pParser)
				If bError Then
					pGlobalClass.LogMessage(String.Format("Could not parse the expression {0} for {1} {2} {3}", Expression2, pParentItem.GetTableName, pParentItem.ID.ToString, parsed2), Nothing, TraceEventType.Warning, False)
					Return False
				End If
			Catch
				pGlobalClass.LogMessage(String.Format("Could not parse Comparison Field Value on {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
				Return False
			End Try


			' The field type is matched case-insensitively, while the operator is passed to
			' CompareFields exactly as written.
			Select Case FieldType.ToLower

				Case "int32", "integer", "int", "int16"
					Dim int1First As Integer = 0
					Dim int2First As Integer = 0

					' Both sides must parse as integers; for example "7" against "abc" is logged
					' and returns False rather than comparing anything.
					If Not Integer.TryParse(parsed1, int1First) OrElse Not Integer.TryParse(parsed2, int2First) Then
						pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
						Return False
					Else
						Return CompareFields(int1First, int2First, CompareType, pGlobalClass, pParentItem)
					End If

				Case "decimal", "dec"
					Dim int1First As Decimal = 0.0R
					Dim int2First As Decimal = 0.0R

					If Not Decimal.TryParse(parsed1, int1First) OrElse Not Decimal.TryParse(parsed2, int2First) Then
						pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
						Return False
					Else
						Return CompareFields(int1First, int2First, CompareType, pGlobalClass, pParentItem)
					End If

				Case "date", "datetime"
					Dim date1 As DateTime = DateTime.MinValue
					Dim date2 As DateTime = DateTime.MinValue

					' The exact text "12:00:00 AM" skips TryParse and keeps DateTime.MinValue for
					' that side, so two such values compare as equal.
					If (parsed1 <> "12:00:00 AM" AndAlso Not DateTime.TryParse(parsed1, date1)) OrElse (parsed2 <> "12:00:00 AM" AndAlso Not DateTime.TryParse(parsed2, date2)) Then
						pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}   date1: '{2}'   date2: '{3}' ", pParentItem.GetTableName, pParentItem.ID.ToString, StringUtils.GetString(date1, ""), StringUtils.GetString(date2, "")), Nothing, TraceEventType.Warning, False)
						Return False
					Else
						Return CompareFields(date1, date2, CompareType, pGlobalClass, pParentItem)
					End If

				Case "boolean"
					Dim first As Boolean = False
					Dim second As Boolean = False

					If Not Boolean.TryParse(parsed1, first) OrElse Not Boolean.TryParse(parsed2, second) Then
						pGlobalClass.LogMessage(String.Format("Could not parse ComparisonFields for {0} ID {1}", pParentItem.GetTableName, pParentItem.ID.ToString), Nothing, TraceEventType.Warning, False)
						Return False
					Else
						Return CompareFields(first, second, CompareType, pGlobalClass, pParentItem)
					End If

				Case "string"
                    ' Both sides are lowercased first, so "Smith" = "SMITH" is True.
                    Return CompareFields(parsed1.ToLower, parsed2.ToLower, CompareType, pGlobalClass, pParentItem)

			End Select


		Catch ex As Exception
			pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string '{2}',  using item {3} on Parent Case {4}: {5} ", pParentItem.GetTableName, pParentItem.ID.ToString, pCompareString, ElvaRo.Conversion.GetObjectName(pItem), cGlobal.GetCaseString(pCase), ex.Message), ex, TraceEventType.Warning, False)
			Return False
		End Try

	Catch ex As Exception
		pGlobalClass.LogMessage(String.Format("Could not parse conditional fields on {0} ID {1} using compare string {2} using item {3}{4} : {5}", pParentItem.GetTableName, pParentItem.ID, pCompareString, ElvaRo.Conversion.GetObjectName(pItem), cGlobal.GetCaseString(pCase), ex.Message), ex, TraceEventType.Warning, False)
		Return False
	End Try

	Return bReturn
End Function

''' <summary>
''' Splits a conditional string into clause texts and the conjunctions between them. With any "[",
''' only top-level bracket groups become clauses; without brackets, the text is cut at standalone
''' AND/OR words found outside braces.
''' </summary>
Private Shared Sub DetermineClauses(ByVal pClause As String, ByRef paryClause() As String, ByRef paryConjunctions() As String, ByRef bReturn As Boolean)
	' With brackets present, AND/OR splitting is turned off; words between groups become
	' conjunctions through the gap text taken further down.
	Dim bClausesNotAllowed As Boolean = pClause.Contains("[")
	Dim lst As List(Of Snippet) = New List(Of Snippet)
	Dim snip As Snippet = Nothing
	Dim OpenCnt As Integer = 0
	Dim CloseCnt As Integer = 0
	Dim start As Integer = 0
	Dim bInSnippet As Boolean = False
	Dim bInBrace As Boolean = False

	'parse '[' and ']'
	Dim lend As Integer = pClause.Length - 1
	Dim lstConjunctions As New List(Of String)
	' This leading empty entry aligns conjunction index with clause index for CompareClause.
	lstConjunctions.Add("")
	' OpenCnt and CloseCnt track nesting inside the current group; both reset when a group closes,
	' so "[[A] OR [B]]" yields one clause "[A] OR [B]" that is later split again.
	For cnt As Integer = 0 To pClause.Length - 1
		If String.Compare(pClause.Substring(cnt, 1), "[", True) = 0 Then
			OpenCnt += 1
			If Not bInSnippet Then
				bInSnippet = True
				start = cnt
			End If
		End If
		If String.Compare(pClause.Substring(cnt, 1), "]", True) = 0 Then
			CloseCnt += 1
			'End of whole section
			If bInSnippet Then
				If CloseCnt = OpenCnt Then
					bInSnippet = False
					snip = New Snippet
					With snip
						.StartIndex = start
						.EndIndex = cnt
						' The group's text omits its outer brackets but keeps any inner ones.
						.Text = pClause.Substring(.StartIndex + 1, .EndIndex - .StartIndex - 1)
					End With
					lst.Add(snip)
					OpenCnt = 0
					CloseCnt = 0

				End If
			End If
		End If

		' A single "{" or "}" switches the brace flag, so an AND or OR inside "{{...}}" is not
		' taken as a conjunction.
		If String.Compare(pClause.Substring(cnt, 1), "{", True) = 0 Then
			bInBrace = True
		End If
		If String.Compare(pClause.Substring(cnt, 1), "}", True) = 0 Then
			bInBrace = False
		End If

		If Not bClausesNotAllowed Then
			If Not bInBrace Then

				' AND needs whitespace on both sides and at least one character after it, so words
				' like "BRAND" or a trailing "AND" are not split; the match is case-insensitive.
				If (cnt > 0) AndAlso (lend >= cnt + 3) AndAlso Char.IsWhiteSpace(pClause(cnt - 1)) AndAlso Char.IsWhiteSpace(pClause(cnt + 3)) AndAlso (String.Compare(pClause.Substring(cnt, 3), "AND", True) = 0) Then
					snip = New Snippet
					With snip
						.StartIndex = start
						.EndIndex = cnt - 1
						.Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
					End With
					lst.Add(snip)
					' The next clause starts just after the word, so the gap between snippets is
					' exactly "AND" when conjunctions are collected.
					start = cnt + 3
				End If

				If (Not bInBrace) AndAlso (cnt > 0) AndAlso (lend >= cnt + 2) AndAlso Char.IsWhiteSpace(pClause(cnt - 1)) AndAlso Char.IsWhiteSpace(pClause(cnt + 2)) AndAlso (String.Compare(pClause.Substring(cnt, 2), "OR", True) = 0) Then
					snip = New Snippet
					With snip
						.StartIndex = start
						.EndIndex = cnt - 1
						.Text = pClause.Substring(.StartIndex, .EndIndex - .StartIndex + 1).Trim
					End With
					lst.Add(snip)
					start = cnt + 2
				End If

			End If
		End If
	Next

	' Any leftover unmatched bracket makes the whole conditional fail, and the caller returns
	' False.
	If Not (OpenCnt = CloseCnt) Then
		bReturn = False
	Else

		' The text after the last AND/OR of a bracket-free clause is its final compare.
		If Not bClausesNotAllowed AndAlso lst.Count > 0 Then
			snip = New Snippet
			With snip
				.StartIndex = start
				.EndIndex = pClause.Length - 1
				.Text = pClause.Substring(.StartIndex).Trim
			End With
			lst.Add(snip)
		End If

		'this is a standalone field on its own
		If lst.Count = 0 Then
			snip = New Snippet
			With snip
				.StartIndex = 0
				.EndIndex = pClause.Length - 1
				' The whole string is kept untrimmed as the single clause, with no conjunction
				' beyond the placeholder.
				.Text = pClause
			End With
			lst.Add(snip)
		End If

		Dim aTerm As String = String.Empty
		If lst.Count > 1 Then
			For cnt As Int32 = 0 To lst.Count - 2
				' The gap between one snippet's end and the next one's start becomes the
				' conjunction; for "[X] OR [Y]" the snippets span 0–2 and 7–9, so the gap " OR "
				' is stored as "OR".
				aTerm = pClause.Substring(lst(cnt).EndIndex + 1, lst(cnt + 1).StartIndex - lst(cnt).EndIndex - 1)
				lstConjunctions.Add(aTerm.Trim.ToUpper)
			Next
		End If

		'only text portions
		Dim lstClauses As New List(Of String)
		For cnt As Integer = 0 To lst.Count - 1
			lstClauses.Add(lst(cnt).Text.Trim)
		Next

		paryClause = lstClauses.ToArray
		paryConjunctions = lstConjunctions.ToArray
		lst.Clear()
		lstClauses.Clear()
		lstConjunctions.Clear()

	End If

End Sub

''' <summary>
''' Resolves "{{...}}" placeholders from the inside out, then evaluates the remaining text as a
''' whole.
''' </summary>
Public Shared Function Parse(ByVal pTextToParse As String, ByVal pCase As cCase, ByVal pItem As FENRIZABaseClassItem, ByRef bError As Boolean, ByVal pParser As FENRIZAParser) As String
	bError = False
	Dim indexStart As Int32 = -1
	Dim indexEnd As Int32 = -1
	Dim phrase As String = String.Empty
	Dim parsedphrase As String = String.Empty

	For cnt As Int32 = 0 To pTextToParse.Length - 2
		' indexStart moves to each later "{{", so the first "}}" pairs with the nearest "{{"
		' before it, which is the innermost placeholder.
		If String.Compare(pTextToParse.Substring(cnt, 2), "{{") = 0 Then indexStart = cnt
		If String.Compare(pTextToParse.Substring(cnt, 2), "}}") = 0 Then
			indexEnd = cnt
			phrase = pTextToParse.Substring(indexStart, indexEnd - indexStart + 2)

			' A placeholder mentioning "ParentCase." is evaluated against the case with that
			' prefix removed; any other placeholder is evaluated against the item.
			If phrase.Contains("ParentCase.") Then
				parsedphrase = ParsePhrase(phrase.Replace("ParentCase.", ""), pCase, bError, pParser)
			Else
				parsedphrase = ParsePhrase(phrase, pItem, bError, pParser)
			End If

			' On a parse error, the partial result is returned immediately and bError stays True
			' for the caller.
			If bError Then Return parsedphrase

			' The placeholder, braces included, is replaced by its value; the method then calls
			' itself on the new text until no "}}" is left.
			pTextToParse = pTextToParse.Remove(indexStart, indexEnd - indexStart + 2)
			If pTextToParse.Length - 1 >= indexStart Then
				pTextToParse = pTextToParse.Insert(indexStart, parsedphrase)
			Else
				pTextToParse += parsedphrase
			End If

			Return Parse(pTextToParse, pCase, pItem, bError, pParser)
		End If
	Next

	' After all placeholders are resolved, the rest of the text is run through the parser once
	' more, using the same case-or-item choice.
	If pTextToParse.Contains("ParentCase.") Then
		Return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, bError, pParser)
	Else
		Return ParsePhrase(pTextToParse, pItem, bError, pParser)
	End If

End Function

''' <summary>
''' Binds the shared parser to the phrase and the object it reads from, runs it, then clears both so
''' that the parser does not keep the object between calls.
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
''' Returns the result of the named relational operator; any operator outside the six supported ones
''' is logged as an error and returns False.
''' </summary>
Public Shared Function CompareFields(ByVal int1 As Integer, ByVal int2 As Integer, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean

	Select Case CompareType
		Case "<"
			If int1 < int2 Then Return True Else Return False
		Case "<="
			If int1 <= int2 Then Return True Else Return False
		Case ">"
			If int1 > int2 Then Return True Else Return False
		Case ">="
			If int1 >= int2 Then Return True Else Return False
		Case "="
			If int1 = int2 Then Return True Else Return False
		Case "<>"
			If int1 <> int2 Then Return True Else Return False

		Case Else
			pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
			Return False
	End Select
End Function

Public Shared Function CompareFields(ByVal int1 As Decimal, ByVal int2 As Decimal, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean

	Select Case CompareType
		Case "<"
			If int1 < int2 Then Return True Else Return False
		Case "<="
			If int1 <= int2 Then Return True Else Return False
		Case ">"
			If int1 > int2 Then Return True Else Return False
		Case ">="
			If int1 >= int2 Then Return True Else Return False
		Case "="
			If int1 = int2 Then Return True Else Return False
		Case "<>"
			If int1 <> int2 Then Return True Else Return False

		Case Else
			pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
			Return False
	End Select
End Function

Public Shared Function CompareFields(ByVal int1 As Date, ByVal int2 As Date, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean

	Select Case CompareType
		Case "<"
			If int1 < int2 Then Return True Else Return False
		Case "<="
			If int1 <= int2 Then Return True Else Return False
		Case ">"
			If int1 > int2 Then Return True Else Return False
		Case ">="
			If int1 >= int2 Then Return True Else Return False
		Case "="
			If int1 = int2 Then Return True Else Return False
		Case "<>"
			If int1 <> int2 Then Return True Else Return False

		Case Else
			pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
			Return False
	End Select
End Function

''' <summary>
''' Visual Basic treats True as less than False in relational comparisons, so "&lt;" and "&gt;" here
''' follow that order.
''' </summary>
Public Shared Function CompareFields(ByVal int1 As Boolean, ByVal int2 As Boolean, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean

	Select Case CompareType
		Case "<"
			If int1 < int2 Then Return True Else Return False
		Case "<="
			If int1 <= int2 Then Return True Else Return False
		Case ">"
			If int1 > int2 Then Return True Else Return False
		Case ">="
			If int1 >= int2 Then Return True Else Return False
		Case "="
			If int1 = int2 Then Return True Else Return False
		Case "<>"
			If int1 <> int2 Then Return True Else Return False

		Case Else
			pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
			Return False
	End Select
End Function

''' <summary>
''' The inputs arrive lowercased from Compare; whether "&lt;" and "&gt;" compare by binary or text
''' order depends on the project's Option Compare setting.
''' </summary>
Public Shared Function CompareFields(ByVal int1 As String, ByVal int2 As String, ByVal CompareType As String, ByVal pGlobalClass As cGlobal, ByVal pParentItem As FENRIZABaseClassItem) As Boolean

	Select Case CompareType
		Case "<"
			If int1 < int2 Then Return True Else Return False
		Case "<="
			If int1 <= int2 Then Return True Else Return False
		Case ">"
			If int1 > int2 Then Return True Else Return False
		Case ">="
			If int1 >= int2 Then Return True Else Return False
		Case "="
			If int1 = int2 Then Return True Else Return False
		Case "<>"
			If int1 <> int2 Then Return True Else Return False

		Case Else
			pGlobalClass.LogMessage("Could not parse comparefieldtype " & CompareType & " for " & ElvaRo.Conversion.GetObjectName(pParentItem) & " = " & pParentItem.ID.ToString, Nothing, TraceEventType.Error, False)
			Return False
	End Select
End Function

End Class
