#Region "Imports"

Imports System
Imports System.Drawing
Imports FENRIZA.SharedRemoting.Attributes

#End Region

''' <summary>
''' Used to data type various fields in later use.
''' </summary>
''' <remarks>There is no visible representation of this data type to
''' the user.
''' </remarks>
Public Enum FieldType
    ''' <summary>
    ''' Templates store this ordinal in the tblFields FieldType column, so String = 0 through
    ''' LargeText = 5 must keep their positions.
    ''' </summary>
    [String]
    [Integer]
    [Boolean]
    [DateTime]
    [Money]
    [LargeText]
End Enum
