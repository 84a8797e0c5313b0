' Special-use codes for case party types, numbered explicitly from zero to sixteen.
#Region "Imports"
Imports System
Imports System.Drawing
Imports FENRIZA.SharedRemoting.Attributes
#End Region

Public Enum CasePartyTypeSpecialUseCode
    ''' <summary>
    ''' Zero is the default value for any uninitialized variable of this enum.
    ''' </summary>
    NotSet = 0
    Defendant = 1
    Plaintiff = 2
    Judge = 3
    Attorney = 4
    Agency = 5
    Officer = 6
    BondDepositor = 7
    BondInsurance = 8
    Victim = 9
    Witness = 10
    ParentGuardian = 11
    Other = 12
    Clerk = 13
    CountyClerk = 14
    System = 15
    ProbationOfficer = 16
End Enum
