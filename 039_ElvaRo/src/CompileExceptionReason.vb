''' <summary>
''' Specifies the reason for an expression compilation error
''' </summary>
''' <remarks></remarks>
Public Enum CompileExceptionReason
    ''' <summary>
    ''' A syntax error was encountered while parsing.
    ''' </summary>
    ''' <remarks></remarks>
    SyntaxError

    ''' <summary>
    ''' An overflow resulted from evaluating a constant-only expression.
    ''' </summary>
    ''' <remarks></remarks>
    ConstantOverflow

    ''' <summary>
    ''' A type mismatch occured (i.e. applying the + operator to a Boolean and an Integer).
    ''' </summary>
    ''' <remarks></remarks>
    TypeMismatch

    ''' <summary>
    ''' An undefined name was encountered (i.e. the name does not refer to a valid variable name, function name, etc.)
    ''' </summary>
    ''' <remarks></remarks>
    UndefinedName

    ''' <summary>
    ''' A function does not return a value.  A function must return a value so that is can be assigned a type.
    ''' </summary>
    ''' <remarks></remarks>
    FunctionHasNoReturnValue

    ''' <summary>
    ''' An explicit cast between two types failed.  This occurs when explicitly casting to a value type (Boolean, Double, etc.) but the expression is null.
    ''' </summary>
    ''' <remarks></remarks>
    InvalidExplicitCast
End Enum
