namespace Oasis.LegalXml.CourtFiling.v40.Ecf {
    using System.Collections.Generic;
    using System.Xml.Serialization;
    using Niem.NiemCore.v20;
    
    
    /// <summary>
    /// Helpers for the ECF 4.0 messages: the namespace prefixes the messages are written with, the
    /// error lists of the responses, and the readers of the filing's case (whichever case type it is).
    /// </summary>
    public static class EcfHelper {
        
        /// <summary>
        /// The prefixes of the ECF 4.0 / NIEM 2.0 namespaces, so the messages are written with the
        /// usual short prefixes instead of generated ones.
        /// </summary>
        public static void AddNameSpaces(XmlSerializerNamespaces namespaces) {
            if (namespaces == null) {
                return;
            }
            namespaces.Add("s", "http://niem.gov/niem/structures/2.0");
            namespaces.Add("nc", "http://niem.gov/niem/niem-core/2.0");
            namespaces.Add("j", "http://niem.gov/niem/domains/jxdm/4.0");
            namespaces.Add("ecf", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0");
            namespaces.Add("core", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CoreFilingMessage-4.0");
            namespaces.Add("civil", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CivilCase-4.0");
            namespaces.Add("criminal", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CriminalCase-4.0");
            namespaces.Add("citation", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CitationCase-4.0");
            namespaces.Add("domestic", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:DomesticCase-4.0");
            namespaces.Add("juvenile", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:JuvenileCase-4.0");
            namespaces.Add("appellate", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:AppellateCase-4.0");
            namespaces.Add("receipt", "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0");
        }
        
        /// <summary>
        /// A response's error list holding one error.
        /// </summary>
        public static List<ErrorType> ErrorList(string errorCode, string errorText) {
            return new List<ErrorType>(new ErrorType[] { new ErrorType(errorCode, errorText) });
        }
        
        /// <summary>
        /// The error list of a query that succeeded: the single error code "0".
        /// </summary>
        public static List<ErrorType> QuerySuccessfull() {
            return ErrorList("0", "No Error");
        }
        
        /// <summary>
        /// The justice (jxdm) augmentation of a case of any of the ECF case types; null for a plain
        /// NIEM case or anything else.
        /// </summary>
        public static Niem.Domains.Jxdm.v40.CaseAugmentationType GetCaseAugmentation(object filingCase) {
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType)filingCase).CaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType)filingCase).CaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType)filingCase).CaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType)filingCase).CaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType)filingCase).CaseAugmentation;
            }
            if (filingCase is Niem.Domains.Jxdm.v40.AppellateCaseType) {
                return ((Niem.Domains.Jxdm.v40.AppellateCaseType)filingCase).CaseAugmentation;
            }
            return null;
        }
        
        /// <summary>
        /// The ECF augmentation (the case participants) of a case of any of the ECF case types; null
        /// for a plain NIEM case or anything else.
        /// </summary>
        public static CaseAugmentationType GetEcfCaseAugmentation(object filingCase) {
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType)filingCase).EcfCaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType)filingCase).EcfCaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType)filingCase).EcfCaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType)filingCase).EcfCaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType)filingCase).EcfCaseAugmentation;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType) {
                return ((Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType)filingCase).EcfCaseAugmentation;
            }
            return null;
        }
        
        /// <summary>
        /// The case's court: the first court of its justice augmentation, or null.
        /// </summary>
        public static Niem.Domains.Jxdm.v40.CourtType GetCourt(object filingCase) {
            Niem.Domains.Jxdm.v40.CaseAugmentationType augmentation = GetCaseAugmentation(filingCase);
            if (augmentation == null || augmentation.CaseCourt == null || augmentation.CaseCourt.Count == 0) {
                return null;
            }
            return augmentation.CaseCourt[0];
        }
        
        /// <summary>
        /// The case-type code of the case: its first case category text, or an empty string.
        /// </summary>
        public static string GetCaseType(object filingCase) {
            CaseType niemCase = filingCase as CaseType;
            if (niemCase == null) {
                return string.Empty;
            }
            return NiemStringHelper<TextType>.FirstValue(niemCase.CaseCategoryText);
        }
        
        /// <summary>
        /// The initiating parties (plaintiffs, petitioners) of the case; an empty list when it names none.
        /// With resolveReferences, a party given as a reference (s:ref) is replaced by the case
        /// participant it points at (see ResolveParties).
        /// </summary>
        public static List<EntityType> GetCaseInitiatingParties(object filingCase, bool resolveReferences, Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage) {
            Niem.Domains.Jxdm.v40.CaseAugmentationType augmentation = GetCaseAugmentation(filingCase);
            List<EntityType> parties = (augmentation == null) ? null : augmentation.CaseInitiatingParty;
            return ResolveParties(parties, resolveReferences, filingCase, coreFilingMessage);
        }
        
        /// <summary>
        /// The respondent parties (defendants) of the case; an empty list when it names none.
        /// With resolveReferences, a party given as a reference (s:ref) is replaced by the case
        /// participant it points at (see ResolveParties).
        /// </summary>
        public static List<EntityType> GetCaseRespondantParties(object filingCase, bool resolveReferences, Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage) {
            Niem.Domains.Jxdm.v40.CaseAugmentationType augmentation = GetCaseAugmentation(filingCase);
            List<EntityType> parties = (augmentation == null) ? null : augmentation.CaseRespondentParty;
            return ResolveParties(parties, resolveReferences, filingCase, coreFilingMessage);
        }
        
        /// <summary>
        /// Copies the party list. With resolveReferences, each party whose representation is a
        /// person or organization reference is replaced by the case participant whose person or
        /// organization carries that s:id: first among the participants of the case itself, then
        /// among those of the filing message's case. A reference that matches no participant is kept.
        /// </summary>
        private static List<EntityType> ResolveParties(List<EntityType> parties, bool resolveReferences, object filingCase, Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage) {
            List<EntityType> result = new List<EntityType>();
            if (parties == null) {
                return result;
            }
            foreach (EntityType party in parties) {
                EntityType resolved = party;
                Niem.Structures.v20.ReferenceType reference = (party == null) ? null : party.EntityRepresentation as Niem.Structures.v20.ReferenceType;
                if (resolveReferences && reference != null && !string.IsNullOrEmpty(reference.Ref)) {
                    resolved = FindParticipant(GetEcfCaseAugmentation(filingCase), reference.Ref)
                        ?? ((coreFilingMessage == null) ? null : FindParticipant(GetEcfCaseAugmentation(coreFilingMessage.Case), reference.Ref))
                        ?? party;
                }
                result.Add(resolved);
            }
            return result;
        }
        
        private static EntityType FindParticipant(CaseAugmentationType augmentation, string id) {
            if (augmentation == null || augmentation.CaseParticipant == null) {
                return null;
            }
            foreach (CaseParticipantType participant in augmentation.CaseParticipant) {
                Niem.Structures.v20.ComplexObjectType representation = (participant == null) ? null : participant.EntityRepresentation as Niem.Structures.v20.ComplexObjectType;
                if (representation != null && representation.Id == id) {
                    return participant;
                }
            }
            return null;
        }
        
        /// <summary>
        /// The content of the filing's lead or connected document whose s:id is documentId; null when
        /// the filing holds no such document.
        /// </summary>
        public static byte[] GetDocumentImageById(Oasis.LegalXml.CourtFiling.v40.Core.CoreFilingMessageType coreFilingMessage, string documentId) {
            if (coreFilingMessage == null || string.IsNullOrEmpty(documentId)) {
                return null;
            }
            DocumentType document = FindDocument(coreFilingMessage.FilingLeadDocument, documentId) ?? FindDocument(coreFilingMessage.FilingConnectedDocument, documentId);
            return (document == null) ? null : document.DocumentImage;
        }
        
        /// <summary>
        /// The case-type selection that stands for a case object's type (NiemCase for a plain NIEM case,
        /// Unknown for null or anything else).
        /// </summary>
        internal static CaseTypeSelectionType SelectionOf(object filingCase) {
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Citation.CitationCaseType) {
                return CaseTypeSelectionType.CitationCase;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType) {
                return CaseTypeSelectionType.CivilCase;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Criminal.CriminalCaseType) {
                return CaseTypeSelectionType.CriminalCase;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Domestic.DomesticCaseType) {
                return CaseTypeSelectionType.DomesticCase;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Juvenile.JuvenileCaseType) {
                return CaseTypeSelectionType.JuvenileCase;
            }
            if (filingCase is Oasis.LegalXml.CourtFiling.v40.Appellate.AppellateCaseType || filingCase is Niem.Domains.Jxdm.v40.AppellateCaseType) {
                return CaseTypeSelectionType.Appellate;
            }
            if (filingCase is CaseType) {
                return CaseTypeSelectionType.NiemCase;
            }
            return CaseTypeSelectionType.Unknown;
        }
        
        private static DocumentType FindDocument(List<DocumentType> documents, string documentId) {
            if (documents == null) {
                return null;
            }
            foreach (DocumentType document in documents) {
                if (document != null && document.Id == documentId) {
                    return document;
                }
            }
            return null;
        }
    }
}
