Imports ElvaRo

Public Class ParserTests

    Public Class TestParty
        Public Property Name As String
        Public Property Role As String
    End Class

    Public Class TestCase
        Public Property CaseNumber As String = "2020-CF-000123"
        Public Property Amount As Decimal = 150.5D
        ''' <summary>
        ''' Nothing here lets a path such as Judge.Name be tested when an object on the path is
        ''' missing.
        ''' </summary>
        Public Property Judge As TestParty = Nothing
        Public Property Parties As New List(Of TestParty) From {New TestParty With {.Name = "Doe", .Role = "DEF"}, New TestParty With {.Name = "State", .Role = "PLT"}}
        Public Function Describe(prefix As String) As String
            Return prefix & ":" & CaseNumber
        End Function
    End Class

    ''' <summary>
    ''' TestItem has no CaseNumber of its own, only a ParentCase, so case references can be tested
    ''' falling back to the parent.
    ''' </summary>
    Public Class TestItem
        Public Property Fee As Integer = 25
        Public Property ParentCase As TestCase = New TestCase()
    End Class

    <Fact>
    Public Sub Run_FillsTemplateFromOwner()
        ' These tests show that the first argument turns on "#Error(...)" output and the second
        ' turns on lookup through ParentCase.
        Using p As New FENRIZAParser(False, False)
            p.OwnerObject = New TestCase()
            ' Lower-case "casenumber" still resolves to CaseNumber. Amount * 2 is 150.5D * 2 =
            ' 301.0D, and Decimal keeps the scale, so it prints as "301.0".
            p.Text = "Case {{casenumber}} owes {{Amount * 2}} ({{Describe(""No"")}})"
            ' hasError starts as True, so the assertion below proves that Run clears it when every
            ' expression succeeds.
            Dim hasError As Boolean = True
            Assert.Equal("Case 2020-CF-000123 owes 301.0 (No:2020-CF-000123)", p.Run(hasError, True))
            Assert.False(hasError)
        End Using
    End Sub

    <Fact>
    Public Sub Run_NothingOnThePathGivesEmpty()
        Using p As New FENRIZAParser()
            p.OwnerObject = New TestCase()
            p.Text = "Judge: [{{Judge.Name}}]"
            ' A Nothing partway along the path gives empty text instead of an error.
            Assert.Equal("Judge: []", p.Run())
        End Using
    End Sub

    <Fact>
    Public Sub Run_FailedExpressionIsKeptOrBlankedAndCounted()
        Using p As New FENRIZAParser(False, False)
            p.OwnerObject = New TestCase()
            p.Text = "A{{NoSuchField}}B{{CaseNumber}}"
            Dim hasError As Boolean
            ' When the second argument is False, a failed expression is left in the output with
            ' its braces, and the valid one after it is still filled in.
            Assert.Equal("A{{NoSuchField}}B2020-CF-000123", p.Run(hasError, False))
            Assert.True(hasError)
            Assert.Equal(1, p.ErrorCount)
            ' When the second argument is True, the same failed expression is removed, leaving
            ' "AB" around the filled-in case number.
            Assert.Equal("AB2020-CF-000123", p.Run(hasError, True))
        End Using
    End Sub

    <Fact>
    Public Sub Run_WithErrorStringShowsTheError()
        Using p As New FENRIZAParser(True, False)
            p.OwnerObject = New TestCase()
            p.Text = "{{NoSuchField}}"
            ' Only the start is checked, so any text after the error's name may vary.
            Assert.StartsWith("#Error(NoSuchField)", p.Run(False, True))
        End Using
    End Sub

    <Fact>
    Public Sub Eval_WholeTextIsOneExpression()
        Using p As New FENRIZAParser(True, False)
            p.OwnerObject = New TestCase()
            ' Eval fills in the tokens and then evaluates the whole text as one expression: 150.5
            ' > 100 and the case number matches, so the result is True.
            p.Text = "{{Amount}} > 100 and {{CaseNumber}} = ""2020-CF-000123"""
            Assert.Equal(True, p.Eval(False, "", Nothing))
            p.Text = "{{Amount}} > 1000"
            Assert.Equal(False, p.Eval(False, "", Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub Eval_ReportsSyntaxErrorWithoutThrowing()
        Using p As New FENRIZAParser()
            p.OwnerObject = New TestCase()
            p.Text = "{{Amount >}}"
            Dim hasError As Boolean
            Dim errorText As String = Nothing
            ' A syntax error is reported through hasError and errorText, and Eval returns Nothing
            ' instead of throwing.
            Assert.Null(p.Eval(hasError, errorText))
            Assert.True(hasError)
            Assert.False(String.IsNullOrEmpty(errorText))
        End Using
    End Sub

    <Fact>
    Public Sub Eval_TokenReturnsTheValueItself()
        Using p As New FENRIZAParser()
            p.OwnerObject = New TestCase()
            p.Text = "{{Parties}}"
            ' Eval with a number returns the raw value of that token (here the list object), not
            ' its text.
            Dim parties = TryCast(p.Eval(1), IEnumerable(Of TestParty))
            Assert.Equal(2, parties.Count())
            p.Text = "x {{CaseNumber}}"
            ' The text holds only one token, so index 1 is valid and index 2 is out of range.
            Assert.Throws(Of ArgumentOutOfRangeException)(Function() p.Eval(2))
        End Using
    End Sub

    <Fact>
    Public Sub DotAccessForList_ProjectsOverItemsOnlyWhenAllowed()
        Using p As New FENRIZAParser()
            p.OwnerObject = New TestCase()
            p.Text = "{{Parties.Name}}"
            ' Without AllowDotAccessForList, Name is looked up on the list itself, which has no
            ' such member.
            Assert.Throws(Of MissingMemberException)(Function() p.Eval(1))
            p.AllowDotAccessForList = True
            ' With the flag on, Name is read from each item in order and the results are collected
            ' into a List(Of Object).
            Assert.Equal(New Object() {"Doe", "State"}, DirectCast(p.Eval(1), List(Of Object)).ToArray())
            p.Text = "{{Parties.Count}}"
            ' Count is a member of the list itself, so even with the flag on it reads from the
            ' list and gives 2, not a value per item.
            Assert.Equal(2, p.Eval(1))
        End Using
    End Sub

    <Fact>
    Public Sub CaseReferences_FallBackToParentCase()
        Using p As New FENRIZAParser(False, True)
            p.OwnerObject = New TestItem()
            p.Text = "{{Fee}} on {{CaseNumber}}"
            ' Fee resolves on TestItem itself, while CaseNumber is found only through ParentCase
            ' because the second constructor argument is True.
            Assert.Equal("25 on 2020-CF-000123", p.Run())
        End Using
        Using p As New FENRIZAParser(False, False)
            p.OwnerObject = New TestItem()
            p.Text = "{{CaseNumber}}"
            Dim hasError As Boolean
            p.Run(hasError, True)
            ' Without the fallback, the missing CaseNumber counts as a failed expression.
            Assert.True(hasError)
        End Using
    End Sub

    <Fact>
    Public Sub ImportedTypes_ParameterlessMethodWithoutParentheses()
        Using p As New FENRIZAParser()
            p.OwnerObject = New TestCase()
            ' DateTime resolves as a type name, and the parameterless ToShortDateString is called
            ' without parentheses.
            p.Text = "{{DateTime.Today.ToShortDateString}}"
            Assert.Equal(Date.Today.ToShortDateString(), p.Run())
        End Using
    End Sub

End Class
