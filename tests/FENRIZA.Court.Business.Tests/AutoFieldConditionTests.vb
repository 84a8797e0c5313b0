Imports FENRIZA.Court.Business

''' <summary>
''' Conditions of the auto fields (cAutoDocketField.CompareClause, also used for fees, statute fees
''' and actions): compares "value|type|operator|value" joined by AND or OR, without brackets here.
''' </summary>
Public Class AutoFieldConditionTests

  <Fact>
  Public Sub EveryCompareOfAConditionWithoutBracketsCounts()
    Dim parser As New ElvaRo.FENRIZAParser()
    Assert.False(cAutoDocketField.CompareClause("1|int|=|1 AND 1|int|=|2", Nothing, Nothing, Nothing, Nothing, parser))
    Assert.True(cAutoDocketField.CompareClause("1|int|=|2 OR 1|int|=|2 OR 1|int|=|1", Nothing, Nothing, Nothing, Nothing, parser))
    ' The letters "or" inside a value are no joining word.
    Assert.True(cAutoDocketField.CompareClause("floor|string|=|floor", Nothing, Nothing, Nothing, Nothing, parser))
  End Sub

End Class
