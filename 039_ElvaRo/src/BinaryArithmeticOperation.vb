''' <summary>
''' Identifies which of six binary arithmetic operations to apply between two operands.
''' </summary>
Friend Enum BinaryArithmeticOperation
    Add
    Subtract
    Multiply
    Divide
    [Mod]
    Power
End Enum
