''' <summary>
''' Specifies a logical comparison.
''' </summary>
''' <remarks></remarks>
Friend Enum LogicalCompareOperation
    ''' <summary>
    ''' Order differs from ComparisonTypes: LessThan is 0 here, Equals is 0 there.
    ''' </summary>
    LessThan
    GreaterThan
    [Equal]
    NotEqual
    LessThanOrEqual
    GreaterThanOrEqual
End Enum
