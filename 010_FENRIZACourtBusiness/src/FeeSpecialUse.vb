#Region "Imports"

Imports System
Imports System.Drawing
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Attributes

#End Region

''' <summary>
''' Explicit numbers, so members may be reordered freely. NORMAL = 0 is the unassigned value.
''' </summary>
Public Enum FeeSpecialUse
    ''' <summary>
    ''' As the underlying value 0, NORMAL is also what an uninitialized FeeSpecialUse field or
    ''' variable holds by default.
    ''' </summary>
    NORMAL = 0
    FINE = 1
    ADDITIONALFINE = 2
    RESTITUTION = 3
    PARTIALPAYMENT = 4
    AFFIDAVIT = 5
    FAILEDTOCOMPLETETRAFFICSCHOOL = 6
    D6LATEFEE = 7
    REGISTRY = 8
    SCHOOLELECTIONFEE = 9
    NumberDefendants = 10
    NumberSummons = 11
    NumberPagesLisPendens = 12
    COLLECTIONFEE = 13
    ISSUEBONDSFEEID = 14
    ESCROWDEPOSIT = 15
    PAYMENTPLANCOLLECTIONFEE = 16
    NSFCHECKFEE = 17
    EXTENSION = 18
    GARNISHMENT = 19
    FILINGFEE = 20
    INTERESTFEE = 21
    REFUND = 22
    OVERAGE = 23
    PUBLICDEFENDERLIEN = 24
    RECALLFEE = 25
    ''' <summary>
    ''' Values run 0 through 26 with no gaps or repeats, so a new member would take 27. Converting
    ''' an integer outside 0–26 to this type raises no error and yields an unnamed value.
    ''' </summary>
    PARTIALPAYMENTMONTHLY = 26
End Enum
