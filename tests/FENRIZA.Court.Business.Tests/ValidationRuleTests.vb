Imports FENRIZA.Court.Business

''' <summary>
''' The conditional text of a validation rule (cValidationRule.CheckConditionals): comparisons
''' "value|type|operator|value" joined by AND or OR.
''' </summary>
Public Class ValidationRuleTests

  <Fact>
  Public Sub EveryComparisonOfAnUnbracketedConditionCounts()
    Dim rule As New cValidationRule(Nothing, Nothing)
    rule.ConditionalCompares = "1|int|=|1 AND 1|int|=|2"
    Assert.False(rule.CheckConditionals(rule, Nothing))
    rule.ConditionalCompares = "1|int|=|2 OR 1|int|=|1"
    Assert.True(rule.CheckConditionals(rule, Nothing))
    ' A value that reads "OR" is no joining word.
    rule.ConditionalCompares = "OR|string|=|OR"
    Assert.True(rule.CheckConditionals(rule, Nothing))
  End Sub

End Class
