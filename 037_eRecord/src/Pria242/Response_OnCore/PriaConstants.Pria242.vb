' Enumerations for the typed fields of a PRIA recording response, covering notary identification,
' payment, property description, parcel and land types, recording errors and document types. None
' of the enums carries an XmlEnumAttribute, so serialized XML uses each member name exactly as
' written, and renaming a member changes the text that is read and written. Several enums repeat
' one concept with different member sets, order or spelling, so converting between them by number
' or by name must be checked member by member.
Namespace Pria242.Response_OnCore
''' <summary>
''' No member sets a value, so each member takes its position from zero as an Integer. A field of
''' this type that is never assigned therefore reads as ProvidedIdentification, the member at 0.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_NotaryCertificateSignerIdentificationTypeEnumerated

    ProvidedIdentification

    PersonallyKnown
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PaymentMethodType_Enumerated

    ACH

    OnAccount

    CreditCard

    DebitCard

    Other

    Voucher

    Wire
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PRIAResponseType_Enumerated

    RecordDocuments

    Status

    FeeQuote

    Other
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PropertyLegalDescriptionTypeEnumerated

    LongLegal

    MetesAndBounds

    Other

    ShortLegal
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_ParcelIdentificationTypeEnumerated

    ParcelIdentificationNumber

    TaxMapIdentifier

    TaxParcelIdentifier

    AssessorUnformattedIdentifier

    TorrensCertificateIdentifier

    Other
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PlattedLandTypeEnumerated

    Subdivision

    Condominium

    Timeshare

    Other
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_RecordingTransactionIdentifierType_Enumerated

    CourtCase

    Recorder

    TitleEscrow

    Other
End Enum

''' <summary>
''' These five members appear in the same order as in the associated-document book type and the
''' Norrenia BookType, yet each enum is its own type. Converting between them needs a cast or a name
''' lookup.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_RecordingEndorsementVolumeTypeEnumerated

    Plat

    Deed

    Mortgage

    Maps

    ''' <summary>
    ''' Other is 4 here. The Norrenia BookType adds [OR] at 5, and casting that value into this enum
    ''' yields a number with no named member.
    ''' </summary>
    Other
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_RecordableDocumentAssociatedDocumentBookTypeEnumerated

    Plat

    Deed

    Mortgage

    Maps

    Other
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_RecordingErrorType_Enumerated

    DTDValidation

    Signature

    Image

    BusinessRule

    Other
End Enum

''' <summary>
''' Values run Warning 0, NonFatal 1, Fatal 2 and Other 3, so a numeric test such as value &gt;=
''' Fatal also matches Other; compare against specific members instead.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_RecordingErrorSeverityType_Enumerated

    Warning

    NonFatal

    Fatal

    Other
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_UnplattedLandDescriptionTypeEnumerated

    GovernmentSurvey

    LandGrant

    MetesAndBounds

    NativeAmericanLandIdentifier

    RancheroIdentifier

    TownshipIdentifier

    Other
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PropertyCurrentOccupancyTypeEnumerated

    Abandoned

    AdverseOccupied

    OwnerOccupied

    RemovedOrDestroyed

    ''' <summary>
    ''' Member names are the XML text, so incoming XML must spell TennantOccupied exactly as
    ''' declared here for the value to be read.
    ''' </summary>
    TennantOccupied

    Unknown

    Vacant
End Enum

''' <summary>
''' The zero member, and so the default for an unset field, is CommunityProperty, not Unassigned,
''' which sits at 6.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PropertyRightsTypeEnumerated

    CommunityProperty

    FeeSimple

    JointTenants

    Leasehold

    Other

    TenantsInCommon

    Unassigned
End Enum

''' <summary>
''' Other is listed first here, so it takes 0 and is the default; this is the only enum in this file
''' where Other is 0.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PreferredResponseFormatEnumerated

    Other

    PCL

    PDF

    Text

    TIFF

    XML
End Enum

<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_PreferredResponseMethodEnumerated

    Fax

    File

    FTP

    HTTP

    HTTPS

    Mail

    MessageQueue

    Other

    SMTP

    VAN
End Enum

''' <summary>
''' The thirty-one members are numbered 0 to 30. The associated-document type below has thirty
''' members, lacks ReleaseOfTreasurersTaxLien and orders several members differently, so the same
''' number can name different documents in the two enums.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_RecordableDocumentTypeEnumerated

    AbstractOfJudgment

    ''' <summary>
    ''' This member is spelled AffadavitOfDeath, while the associated-document enum has
    ''' AffidavitofDeath, so a lookup by name from one to the other finds no match.
    ''' </summary>
    AffadavitOfDeath

    Assignment

    AssignmentOfMortgage

    AssignmentOfDeedOfTrust

    BargainAndSaleDeed

    BlanketAssignment

    Deed

    DeedOfTrust

    FederalTaxLien

    Judgment

    ModificationAgreementOrConsolidationAgreement

    Mortgage

    Other

    PartialSatisfactionOfLien

    PowerOfAttorney

    QuitClaimDeed

    Reconveyance

    ReleaseOfLien

    ReleaseOfFederalTaxLien

    ReleaseOfStateTaxLien

    ReleaseOfTreasurersTaxLien

    SatisfactionOfLien

    SatisfactionOfMortgage

    SecurityInstrument

    SignatureAffidavit

    StateTaxLien

    SubordinateLienAgreement

    SubstitutionOfTrustee

    TreasurersTaxLien

    WarrantyDeed
End Enum

''' <summary>
''' Casting from the recordable-document enum changes meaning: 3 is AssignmentOfMortgage there but
''' AssignmentofDeedofTrust here, and 18 is ReleaseOfLien there but ReleaseofFederalTaxLien here.
''' Names also differ in case, as with AbstractofJudgment, so Enum.Parse needs ignoreCase, and
''' ModificationAgreementOrConsolidationAgreements differs by a trailing s.
''' </summary>
<System.SerializableAttribute(), _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.1")> _
Public Enum PRIA_RecordableDocumentAssociatedDocumentTypeEnumerated

    AbstractofJudgment

    AffidavitofDeath

    Assignment

    AssignmentofDeedofTrust

    AssignmentOfMortgage

    BargainAndSaleDeed

    BlanketAssignment

    Deed

    DeedOfTrust

    FederalTaxLien

    Judgment

    ModificationAgreementOrConsolidationAgreements

    Mortgage

    Other

    PartialSatisfactionOfLien

    PowerofAttorney

    QuitClaimDeed

    Reconveyance

    ReleaseofFederalTaxLien

    ReleaseOfLien

    ReleaseofStateTaxLien

    SatisfactionOfLien

    SatisfactionofMortgage

    StateTaxLien

    SecurityInstrument

    SignatureAffidavit

    SubordinateLienAgreement

    SubstitutionofTrustee

    TreasurersTaxLien

    WarrantyDeed
End Enum

End Namespace
