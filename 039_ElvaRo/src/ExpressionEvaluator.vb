''' <summary>
''' Represents a method that evaluates the expression for the result.
''' </summary>
''' <remarks></remarks>
Public Delegate Function ExpressionEvaluator(Of T)() As T
