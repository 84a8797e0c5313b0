''' <summary>
''' Specifies a Boolean operation.
''' </summary>
''' <remarks></remarks>
Friend Enum AndOrOperation
    ''' <summary>
    ''' Brackets escape VB keywords; no explicit values, so And is 0.
    ''' </summary>
    [And]
    [Or]
End Enum
