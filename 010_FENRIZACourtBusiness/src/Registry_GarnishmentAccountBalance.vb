Option Explicit On


''' <summary>
''' Objects that contains case fee balance information
''' </summary>
Public Class Registry_GarnishmentAccountBalance

    ''' <summary>
    ''' Decimal keeps amounts exact, where a binary floating type could not hold values like 0.10
    ''' exactly.
    ''' </summary>
    Public Property Amount As Decimal = 0

    Public Property PendingCheckAmount As Decimal = 0

    Public Property FeeID As Integer = 0

    Public Property CaseFeeID As Integer = 0

    Public Property CaseID As Integer = 0

    Public Property SpecialUseCode As Integer = 0

    Public Property FeeCode As String = String.Empty

End Class
