Imports System.ComponentModel

''' <summary>
''' No explicit values, so None is 8 and an uninitialized ReceiptMode is NewTransaction, not
''' None.
''' </summary>
Public Enum ReceiptMode
    NewTransaction
    ExisitingTransaction
    EditTransaction
    BatchTransaction
    ExistingBatchTransaction
    EditBatchTransaction
    UnpostedTransaction
    CheckedOut
    None
End Enum
''' <summary>
''' Boolean is bracketed because it is a keyword. The zero default is Contains, not None.
''' </summary>
Public Enum SearchType
    Contains
    StartsWith
    EndsWith
    ExactMatch
    SingleValue
    [Boolean]
    Range
    DateRange
    None
End Enum

''' <summary>
''' Numbers are explicit; give a new member a new number rather than renumbering, or any stored
''' value would change meaning.
''' </summary>
Public Enum eCheckStatus
    NOTSET = 0
    PENDING = 1
    MAILED = 2
    [VOID] = 3
    REISSUED = 4
    COMBINED = 5
    CLEARED = 6
End Enum

''' <summary>
''' NOTSET is last (5), so an unassigned eAccountType reads as ASSET.
''' </summary>
Public Enum eAccountType
    ASSET
    LIABILITY
    EQUITYCAPITAL
    REVENUEINCOME
    EXPENSE
    NOTSET
End Enum

Public Enum enumAttorneyType
    PlaintiffAttorney
    DefendantAttorney
End Enum

Public Enum SortOrder
    Ascending
    Descending
End Enum

Public Enum enumCheckNameFormat
    DefaultName
    ProperName
    DisplayName
End Enum

Public Enum eEntryType
    NORMAL
    REVERSE
End Enum

Public Enum eNormalEntry
    DEBIT
    CREDIT
    UNKNOWN
End Enum

Public Enum ePaymentDisbursementType
    NORMAL
    BOND
    RESTITUTION
    UNKNOWN
End Enum

Public Enum eTransactionStatus
    NOTSET = 0
    FAILED = 1
    OK = 2
    MODIFYING = 3
    MODIFIED = 4
    PENDINGCHECK = 5 ' Pending Check check printing 
    PENDINGTRANS = 6 ' Another user started transaction
    [VOID] = 7
End Enum

Public Enum eBondAction
    POST
    FORFEIT
    ESTREAT
    PAYESTREATURE
    MOTION
    RELEASEPAIDAMOUNT
    RELEASE
    REVOKE
    SURRENDER
    DELETE
    REINSTATE
End Enum

Public Enum eStorageType
    NotSet
    InDB
    [File]
End Enum

Public Enum eImageType
    None
    TIF
    PDF
    TXT
    IMPORTFILE
    DOC
    MEDIA
    OTHER
End Enum

Public Enum eHideCode
    Normal
    HideImage
    HideAll
    AlwaysShowDocketandImage
    HideImagePartial
End Enum

Public Enum eImageAccessType
    Current
    Original
End Enum
''' <summary>
''' The numbers differ from SearchType: Contains is 3 here but 0 there, and None is 0 here but 8
''' there, so casting between the two through Integer mixes them up.
''' </summary>
Public Enum eWildCardSearch
    None
    StartsWith
    EndsWith
    Contains
End Enum

Public Enum WeightedAmountsCompare
    Equal
    LessThan
    GreaterThan
End Enum

Public Enum eCaseChargeChildTable
    SentenceProvision
    SpecialSentenceProvision
    ProbationCondition
    SentenceStatus
End Enum

''' <summary>
''' Uses the same 0 to 3 steps as eRegistryFlag, but they are separate types and need an
''' explicit conversion.
''' </summary>
Public Enum eGarnishmentFlag
    NoAction = 0
    CreatePendingCheck = 1
    PendingCheckCreated = 2
    CheckPrinted = 3
End Enum

Public Enum eRegistryFlag
    NoAction = 0
    CreatePendingCheck = 1
    PendingCheckCreated = 2
    CheckPrinted = 3
End Enum

''' <summary>
''' The zero default is READYTOISSUE, not an unset state. ISSUED is 12 though it comes before
''' POSTED, so the numbers do not follow the bond's progress and must not be compared with less
''' than or greater than.
''' </summary>
Public Enum enumBondStatus
    NOTREADYTOPOST = -1 'the case is in the "Pending Bond" status meaning it has either not been set, has been revoked or is facing modification after arraignment
    READYTOISSUE = 0 ' this is the default status requriing a bond ID
    READYTOPOST = 1 ' the case is in the "Pending Bond" it has been sent back to court
    POSTED = 2 ' the bond has been accepted
    FORFEITED = 3 ' the bond has been forfeited either immediately or after the ForfeitDate (This will open a new financial bond or fine)
    ESTREATUREUNPAID = 4 '  same as the FORFEITED but the financial item is considered unpaid by the court
    RELEASED = 5 ' the bond and the pretrial bond for any other case 
    RELEASEDESTREATUREPAID = 6 ' the bond is fully paid ( esturature )
    RELEASEDMOTIONED = 7 ' the bond has been sent back to court for a motion
    RELEASEDPAIDAMOUNTREFUNDED = 8 ' the bond collected an amount and that is refunded less a fee if set
    REVOKED = 9
    SURRENDERED = 10 ' the bond has been refunded (the fee if set is not refunded) and the person reincarcerated
    PREVIOUS = 11 ' there is a previous bond 
    ISSUED = 12 ' The bond is pending until the printing of a document called the pretrial bond form
End Enum

Public Enum enumGroupType
    NONE = 0
    INGROUP = 1
    GROUP = 2
End Enum
Public Enum enumStorageType
    None
    tblStorageLocation
    tblStorageContainer
    tblStorageItem
End Enum
Public Enum enumStorageDisplayType
    Location
    Container
    CaseItem
    EvidenceItem
    Group

End Enum
''' <summary>
''' NotApplicable is 0, so an unassigned status reads as NotApplicable.
''' </summary>
Public Enum enumFinalizeStatus
    NotApplicable
    Started
    AwaitingFinalize
    Finalized

End Enum
