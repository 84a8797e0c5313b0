Imports System.Globalization
Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports Flee.PublicTypes

''' <summary>
''' Fills in templates such as "Warrant # {{WarrantNumber}}" or
''' "Certified by {{G.CurrentUser.DisplayName}} on {{DateTime.Now.ToLongDateString}}" from an owner
''' object, and evaluates expressions against it (validation rules, auto-docket conditions).
''' Each {{...}} holds one expression:
''' - a member path (properties, fields or parameterless methods, any case, e.g. "Case.Judge.Name"),
'''   resolved on the object's run-time type; a Nothing on the way gives Nothing; the first name may
'''   also be DateTime, Math, String, Convert or Environment;
''' - anything else is compiled by Flee (the served expression evaluator) with the owner's public
'''   members in scope: operators, "and"/"or", comparisons, method calls with arguments, literals
'''   ("text", 12, 1.5, True), if(cond, a, b), and the same imported types.
''' </summary>
Public Class FENRIZAParser
    Implements IDisposable

    Private Const TokenOpen As String = "{{"
    Private Const TokenClose As String = "}}"

    Private Shared ReadOnly MemberPath As New Regex("^[A-Za-z_][A-Za-z0-9_]*(\s*\.\s*[A-Za-z_][A-Za-z0-9_]*)*$", RegexOptions.Compiled)
    Private Shared ReadOnly ImportedTypes As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase) From {
        {"DateTime", GetType(DateTime)},
        {"Math", GetType(Math)},
        {"String", GetType(String)},
        {"Convert", GetType(Convert)},
        {"Environment", GetType(Environment)}}

    Private ReadOnly _hasErrorString As Boolean
    Private ReadOnly _checkForCaseReferences As Boolean
    Private ReadOnly _compiled As New Dictionary(Of String, IDynamicExpression)(StringComparer.Ordinal)
    Private _text As String = ""
    Private _lastKey As String = ""
    Private _errorCount As Integer = 0

    ''' <param name="hasErrorString">True: a {{...}} that cannot be evaluated is replaced in Run's result by an error
    ''' text ("#Error(expression): message"); False: see Run.</param>
    ''' <param name="checkForCaseReferences">True: a name the owner does not have is also looked up on the owner's
    ''' ParentCase (so an item's template may name case fields directly).</param>
    Public Sub New(Optional ByVal hasErrorString As Boolean = False, Optional ByVal checkForCaseReferences As Boolean = False)
        _hasErrorString = hasErrorString
        _checkForCaseReferences = checkForCaseReferences
    End Sub

#Region " Properties "

    ''' <summary>The object whose members the expressions read.</summary>
    Public Property OwnerObject As Object

    ''' <summary>The template or expression to work on.</summary>
    Public Property Text As String
        Get
            Return _text
        End Get
        Set(value As String)
            _text = If(value, "")
        End Set
    End Property

    ''' <summary>
    ''' True: a member path may go through a list; "Parties.Name" then gives the list of every party's Name
    ''' (a list's own members, such as Count, still come first).
    ''' </summary>
    Public Property AllowDotAccessForList As Boolean = False

    ''' <summary>
    ''' Key of the object last parsed (e.g. "tblCase_12"). Setting another key drops the compiled expressions kept
    ''' for the previous one.
    ''' </summary>
    Public Property LastKey As String
        Get
            Return _lastKey
        End Get
        Set(value As String)
            If Not String.Equals(_lastKey, value, StringComparison.Ordinal) Then _compiled.Clear()
            _lastKey = If(value, "")
        End Set
    End Property

    ''' <summary>Number of expressions that failed in the last Run or Eval.</summary>
    Public ReadOnly Property ErrorCount As Integer
        Get
            Return _errorCount
        End Get
    End Property

#End Region

#Region " Run / Eval "

    ''' <summary>
    ''' Returns Text with each {{...}} replaced by the text of its value (Nothing gives ""; a date without a time
    ''' gives the short date). Text outside the braces is kept as it is.
    ''' </summary>
    ''' <param name="hasError">Set True when any expression failed (ErrorCount tells how many).</param>
    ''' <param name="blankOnError">For a failed expression when the parser has no error string: True leaves
    ''' nothing in its place, False keeps the {{...}} as written.</param>
    Public Function Run(Optional ByRef hasError As Boolean = False, Optional ByVal blankOnError As Boolean = False) As String
        hasError = False
        _errorCount = 0
        Dim sb As New StringBuilder()
        Dim pos As Integer = 0
        Do
            Dim iOpen As Integer = _text.IndexOf(TokenOpen, pos, StringComparison.Ordinal)
            If iOpen < 0 Then Exit Do
            Dim iClose As Integer = _text.IndexOf(TokenClose, iOpen + TokenOpen.Length, StringComparison.Ordinal)
            If iClose < 0 Then Exit Do
            sb.Append(_text, pos, iOpen - pos)
            Dim expression As String = _text.Substring(iOpen + TokenOpen.Length, iClose - iOpen - TokenOpen.Length)
            Try
                sb.Append(ValueToText(Evaluate(expression, Nothing)))
            Catch ex As Exception
                _errorCount += 1
                hasError = True
                If _hasErrorString Then
                    sb.Append("#Error(").Append(expression.Trim).Append("): ").Append(Innermost(ex).Message)
                ElseIf Not blankOnError Then
                    sb.Append(_text, iOpen, iClose + TokenClose.Length - iOpen)
                End If
            End Try
            pos = iClose + TokenClose.Length
        Loop
        sb.Append(_text, pos, _text.Length - pos)
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Evaluates Text and returns the value itself (a list stays a list).
    ''' piToken 0: the whole Text is one expression, each {{x}} in it standing for (x), e.g. "{{Amount}} &gt; 0";
    ''' piToken n &gt; 0: only the n-th {{...}} of Text. Errors are thrown.
    ''' </summary>
    Public Function Eval(Optional ByVal piToken As Integer = 0) As Object
        _errorCount = 0
        Try
            If piToken <= 0 Then Return Evaluate(WholeExpression(), Nothing)
            Dim tokens As List(Of String) = GetTokens()
            If piToken > tokens.Count Then
                Throw New ArgumentOutOfRangeException("piToken", piToken, "Text has " & tokens.Count & " {{...}} expression(s).")
            End If
            Return Evaluate(tokens(piToken - 1), Nothing)
        Catch
            _errorCount = 1
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Evaluates the whole Text as one expression (as Eval(0)) without throwing: on failure hasError is set,
    ''' errorText holds the reason and Nothing is returned.
    ''' </summary>
    ''' <param name="variables">Extra names for the expression, with their values (optional).</param>
    Public Function Eval(ByRef hasError As Boolean, ByRef errorText As String, Optional ByVal variables As IDictionary(Of String, Object) = Nothing) As Object
        hasError = False
        errorText = ""
        _errorCount = 0
        Try
            Return Evaluate(WholeExpression(), variables)
        Catch ex As Exception
            _errorCount = 1
            hasError = True
            errorText = Innermost(ex).Message
            Return Nothing
        End Try
    End Function

#End Region

#Region " Evaluation "

    Private Function GetTokens() As List(Of String)
        Dim tokens As New List(Of String)
        Dim pos As Integer = 0
        Do
            Dim iOpen As Integer = _text.IndexOf(TokenOpen, pos, StringComparison.Ordinal)
            If iOpen < 0 Then Exit Do
            Dim iClose As Integer = _text.IndexOf(TokenClose, iOpen + TokenOpen.Length, StringComparison.Ordinal)
            If iClose < 0 Then Exit Do
            tokens.Add(_text.Substring(iOpen + TokenOpen.Length, iClose - iOpen - TokenOpen.Length))
            pos = iClose + TokenClose.Length
        Loop
        Return tokens
    End Function

    ''' <summary>Text with every {{x}} made into (x); a Text that is a single {{x}} gives x.</summary>
    Private Function WholeExpression() As String
        Dim trimmed As String = _text.Trim
        Dim tokens As List(Of String) = GetTokens()
        If tokens.Count = 1 AndAlso trimmed = TokenOpen & tokens(0) & TokenClose Then Return tokens(0)
        Dim sb As New StringBuilder()
        Dim pos As Integer = 0
        Do
            Dim iOpen As Integer = _text.IndexOf(TokenOpen, pos, StringComparison.Ordinal)
            If iOpen < 0 Then Exit Do
            Dim iClose As Integer = _text.IndexOf(TokenClose, iOpen + TokenOpen.Length, StringComparison.Ordinal)
            If iClose < 0 Then Exit Do
            sb.Append(_text, pos, iOpen - pos).Append("(").Append(_text, iOpen + TokenOpen.Length, iClose - iOpen - TokenOpen.Length).Append(")")
            pos = iClose + TokenClose.Length
        Loop
        sb.Append(_text, pos, _text.Length - pos)
        Return sb.ToString()
    End Function

    Private Function Evaluate(ByVal expression As String, ByVal variables As IDictionary(Of String, Object)) As Object
        Dim expr As String = If(expression, "").Trim
        If expr.Length = 0 Then Return ""

        If (variables Is Nothing OrElse variables.Count = 0) AndAlso MemberPath.IsMatch(expr) Then
            Dim parts As String() = expr.Split("."c).Select(Function(p) p.Trim).ToArray
            Dim found As Boolean
            Dim value As Object = ResolvePath(OwnerObject, parts, found)
            If found Then Return value
            If _checkForCaseReferences AndAlso OwnerObject IsNot Nothing Then
                Dim parentCase As Object = GetMember(OwnerObject, "ParentCase", found)
                If found AndAlso parentCase IsNot Nothing Then
                    value = ResolvePath(parentCase, parts, found)
                    If found Then Return value
                End If
            End If
        End If

        Return Compile(expr, variables).Evaluate()
    End Function

    ''' <summary>Compiles with Flee; compiled expressions are kept per owner type while the key stays the same.</summary>
    Private Function Compile(ByVal expr As String, ByVal variables As IDictionary(Of String, Object)) As IDynamicExpression
        Dim ownerType As Type = If(OwnerObject Is Nothing, Nothing, OwnerObject.GetType())
        Dim cacheKey As String = If(ownerType Is Nothing, "", ownerType.AssemblyQualifiedName) & ChrW(0) & expr
        Dim compiled As IDynamicExpression = Nothing
        Dim useCache As Boolean = (variables Is Nothing OrElse variables.Count = 0)
        If useCache AndAlso _compiled.TryGetValue(cacheKey, compiled) Then
            If OwnerObject IsNot Nothing Then compiled.Owner = OwnerObject
            Return compiled
        End If

        Dim context As ExpressionContext = If(OwnerObject Is Nothing, New ExpressionContext(), New ExpressionContext(OwnerObject))
        For Each kv As KeyValuePair(Of String, Type) In ImportedTypes
            context.Imports.AddType(kv.Value, kv.Key)
        Next
        context.Imports.AddType(GetType(Math))
        If Not useCache Then
            For Each kv As KeyValuePair(Of String, Object) In variables
                If kv.Value Is Nothing Then
                    context.Variables.DefineVariable(kv.Key, GetType(Object))
                Else
                    context.Variables.DefineVariable(kv.Key, kv.Value.GetType())
                    context.Variables(kv.Key) = kv.Value
                End If
            Next
        End If
        compiled = context.CompileDynamic(expr)
        If useCache Then _compiled(cacheKey) = compiled
        Return compiled
    End Function

    ''' <summary>
    ''' Walks a member path from the owner (or from an imported type for the first name). found is False when the
    ''' first name is neither a member of the owner nor an imported type; a later name that does not exist throws.
    ''' </summary>
    Private Function ResolvePath(ByVal start As Object, ByVal parts As String(), ByRef found As Boolean) As Object
        Dim current As Object = Nothing
        Dim first As Boolean
        found = False
        current = If(start Is Nothing, Nothing, GetMember(start, parts(0), first))
        If Not first Then
            Dim staticType As Type = Nothing
            If parts.Length < 2 OrElse Not ImportedTypes.TryGetValue(parts(0), staticType) Then Return Nothing
            current = GetStaticMember(staticType, parts(1))
            found = True
            Return ResolveRest(current, parts, 2)
        End If
        found = True
        Return ResolveRest(current, parts, 1)
    End Function

    Private Function ResolveRest(ByVal current As Object, ByVal parts As String(), ByVal startIndex As Integer) As Object
        For i As Integer = startIndex To parts.Length - 1
            If current Is Nothing Then Return Nothing
            Dim ok As Boolean
            Dim nextValue As Object = GetMember(current, parts(i), ok)
            If Not ok Then
                If AllowDotAccessForList AndAlso TypeOf current Is IEnumerable AndAlso Not TypeOf current Is String Then
                    Dim values As New List(Of Object)
                    Dim rest As String() = parts.Skip(i).ToArray
                    For Each item As Object In DirectCast(current, IEnumerable)
                        values.Add(ResolveRest(item, rest, 0))
                    Next
                    Return values
                End If
                Throw New MissingMemberException(current.GetType().Name, parts(i))
            End If
            current = nextValue
        Next
        Return current
    End Function

    Private Shared Function GetMember(ByVal target As Object, ByVal name As String, ByRef found As Boolean) As Object
        found = False
        Dim t As Type = target.GetType()
        Const flags As BindingFlags = BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase Or BindingFlags.FlattenHierarchy
        Dim prop As PropertyInfo = t.GetProperties(flags).FirstOrDefault(Function(p) p.GetIndexParameters().Length = 0 AndAlso String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        If prop IsNot Nothing Then
            found = True
            Return prop.GetValue(target, Nothing)
        End If
        Dim field As FieldInfo = t.GetField(name, flags)
        If field IsNot Nothing Then
            found = True
            Return field.GetValue(target)
        End If
        Dim method As MethodInfo = t.GetMethods(flags).FirstOrDefault(Function(m) m.GetParameters().Length = 0 AndAlso Not m.IsGenericMethodDefinition AndAlso m.ReturnType IsNot GetType(Void) AndAlso String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase))
        If method IsNot Nothing Then
            found = True
            Return method.Invoke(target, Nothing)
        End If
        Return Nothing
    End Function

    Private Shared Function GetStaticMember(ByVal t As Type, ByVal name As String) As Object
        Const flags As BindingFlags = BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase
        Dim prop As PropertyInfo = t.GetProperty(name, flags)
        If prop IsNot Nothing AndAlso prop.GetIndexParameters().Length = 0 Then Return prop.GetValue(Nothing, Nothing)
        Dim field As FieldInfo = t.GetField(name, flags)
        If field IsNot Nothing Then Return field.GetValue(Nothing)
        Dim method As MethodInfo = t.GetMethods(flags).FirstOrDefault(Function(m) m.GetParameters().Length = 0 AndAlso String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase))
        If method IsNot Nothing Then Return method.Invoke(Nothing, Nothing)
        Throw New MissingMemberException(t.Name, name)
    End Function

    Private Shared Function ValueToText(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
        If TypeOf value Is String Then Return DirectCast(value, String)
        If TypeOf value Is Date Then
            Dim d As Date = DirectCast(value, Date)
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToShortDateString()
            Return d.ToString(CultureInfo.CurrentCulture)
        End If
        If TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(Nothing, CultureInfo.CurrentCulture)
        Return value.ToString()
    End Function

    Private Shared Function Innermost(ByVal ex As Exception) As Exception
        Dim current As Exception = ex
        While TypeOf current Is TargetInvocationException AndAlso current.InnerException IsNot Nothing
            current = current.InnerException
        End While
        Return current
    End Function

#End Region

#Region " IDisposable "

    ''' <summary>Drops the owner and the compiled expressions. A parser used again afterwards starts afresh.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _compiled.Clear()
        OwnerObject = Nothing
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
