' Card types of the suite's card-charging library (FENRIZA.CreditCharge), named as the cashier
' screens and the web site spell them ("VISA", "MASTERCARD", "AMEX", "DISCOVER").
Namespace FENRIZA.CreditCharge.Common.Enums

    Public Enum eCardType As Integer
        VISA = 1
        MASTERCARD = 2
        AMEX = 3
        DISCOVER = 4
    End Enum

End Namespace
