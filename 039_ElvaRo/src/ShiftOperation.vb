''' <summary>
''' Specifies a Bitwise shift operation.
''' </summary>
''' <remarks></remarks>
Friend Enum ShiftOperation
    ''' <summary>
    ''' Implicit values: LeftShift is 0, RightShift is 1.
    ''' </summary>
    LeftShift
    RightShift
End Enum
