''' <summary>
''' Specifies a method of comparing two different values
''' </summary>
''' <remarks></remarks>
Public Enum ComparisonTypes
    ''' <summary>
    ''' Requires both values to be exactly the same.  When comparing strings, case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    Equals

    ''' <summary>
    ''' Requires the values to be different.  When comparing strings, case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    NotEquals

    ''' <summary>
    ''' Requires the first value to have a lesser value than the second value.
    ''' </summary>
    ''' <remarks></remarks>
    LessThan

    ''' <summary>
    ''' Requires the first value to have a lesser or equal value than the second value.
    ''' </summary>
    ''' <remarks></remarks>
    LessThanOrEqualTo

    ''' <summary>
    ''' Requires the first value to have a greater value than the second value.
    ''' </summary>
    ''' <remarks></remarks>
    GreaterThan

    ''' <summary>
    ''' Requires the first value to have a greater or equal value than the second value.
    ''' </summary>
    ''' <remarks></remarks>
    GreaterThanOrEqualTo

    ''' <summary>
    ''' Requires the strings to be the same, using ? and * wildcards.  Case is not honored.
    ''' </summary>
    ''' <remarks></remarks>
    [Like]

    ''' <summary>
    ''' Requires the source string to match the regular expression.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    Match

    ''' <summary>
    ''' Requires the strings to be dissimilar, using ? and * wildcards.  Case is not honored.
    ''' </summary>
    ''' <remarks></remarks>
    NotLike

    ''' <summary>
    ''' Requries the source string to not match the regular expression.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    DoesNotMatch

    ''' <summary>
    ''' Requires the source string to start with the target string.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    StartsWith

    ''' <summary>
    ''' Requires the source string to not start with the target string.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    DoesNotStartWith

    ''' <summary>
    ''' Requires the source string to end with the target string.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    EndsWith

    ''' <summary>
    ''' Requires the source string to not end with the target string.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    DoesNotEndWith

    ''' <summary>
    ''' Requires the source string to contain the target string.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    Contains

    ''' <summary>
    ''' Requires the source string to not contain the target string.  Case is honored.
    ''' </summary>
    ''' <remarks></remarks>
    DoesNotContain
End Enum
