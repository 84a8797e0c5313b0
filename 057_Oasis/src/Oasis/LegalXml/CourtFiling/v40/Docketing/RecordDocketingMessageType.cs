using System;
using System.Diagnostics;
using System.Xml.Serialization;
using System.Collections.Generic;
using Oasis.LegalXml.CourtFiling.v40.Ecf;

namespace Oasis.LegalXml.CourtFiling.v40.Docketing {
    /// <summary>
    /// An XML Schema type deriving from the ecf:ElectronicFilingMessageType and indicating the use of a Reviewed Lead Document.
    /// </summary>
    [XmlType(TypeName="RecordDocketingMessageType", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingMessage-4.0")]
    [DebuggerStepThrough()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [XmlRoot("RecordDocketingMessage", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:RecordDocketingMessage-4.0",
             IsNullable=false, ElementName="RecordDocketingMessageType")]
    public class RecordDocketingMessageType : Oasis.LegalXml.CourtFiling.v40.Ecf.ElectronicFilingMessageType {
        private Niem.Domains.Jxdm.v40.CourtType caseCourtField;

        private Niem.Proxy.xsd.v20.String caseTrackingIDField;

        private ReviewedDocumentType reviewedLeadDocumentField;

        private List<ReviewedDocumentType> reviewedConnectedDocumentField;

        private Niem.Proxy.xsd.v20.Boolean sealCaseIndicatorField;

        private Niem.NiemCore.v20.TextType filingReviewCommentsTextField;

        [NonSerialized()]
        [XmlNamespaceDeclarations()]
        public XmlSerializerNamespaces namespaces = new XmlSerializerNamespaces();

        public RecordDocketingMessageType() {
            EcfHelper.AddNameSpaces(namespaces);
        }

        public RecordDocketingMessageType(
            Niem.Domains.Jxdm.v40.CourtType caseCourt,
            Niem.Proxy.xsd.v20.String caseTrackingID,
            ReviewedDocumentType reviewedLeadDocument,
            List<ReviewedDocumentType> reviewedConnectedDocument,
            Niem.Proxy.xsd.v20.Boolean sealCaseIndicator,
            Niem.NiemCore.v20.TextType filingReviewCommentsText) {
            EcfHelper.AddNameSpaces(namespaces);
            this.caseCourtField = caseCourt;
            this.caseTrackingIDField = caseTrackingID;
            this.reviewedLeadDocumentField = reviewedLeadDocument;
            this.reviewedConnectedDocumentField = reviewedConnectedDocument;
            this.sealCaseIndicatorField = sealCaseIndicator;
            this.filingReviewCommentsTextField = filingReviewCommentsText;
        }

        /// <summary>
        /// CaseCourt: Court in which a case was filed.
        /// </summary>
        [XmlElement(IsNullable=true, ElementName="CaseCourt", Namespace="http://niem.gov/niem/domains/jxdm/4.0", Order=0)]
        public Niem.Domains.Jxdm.v40.CourtType CaseCourt {
            get {
                return this.caseCourtField;
            }
            set {
                if ((object.ReferenceEquals(this.caseCourtField, value) != true)) {
                    this.caseCourtField = value;
                    this.RaisePropertyChanged("CaseCourt");
                }
            }
        }

        /// <summary>
        /// CaseTrackingID: The Tracking number assigned by an e-filing portal or court.
        /// </summary>
        [XmlElement(IsNullable=true, ElementName="CaseTrackingID", Namespace="http://niem.gov/niem/niem-core/2.0", Order=1)]
        public Niem.Proxy.xsd.v20.String CaseTrackingID {
            get {
                return this.caseTrackingIDField;
            }
            set {
                if ((object.ReferenceEquals(this.caseTrackingIDField, value) != true)) {
                    this.caseTrackingIDField = value;
                    this.RaisePropertyChanged("CaseTrackingID");
                }
            }
        }

        /// <summary>
        /// Reviewed Lead Document: The document which serves as the basis for the Case Docket messages to be created from this review. Upon acceptance of the Lead Document by the Court, the DocketEntry which will result from this Document shall be considered to be FIRST in sequence.
        /// </summary>
        [XmlElement(Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=2)]
        public ReviewedDocumentType ReviewedLeadDocument {
            get {
                return this.reviewedLeadDocumentField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("ReviewedLeadDocument");
                }
                if ((object.ReferenceEquals(this.reviewedLeadDocumentField, value) != true)) {
                    this.reviewedLeadDocumentField = value;
                    this.RaisePropertyChanged("ReviewedLeadDocument");
                }
            }
        }

        /// <summary>
        /// Reviewed Connected Document: A Document which is connected to the Lead Document in this review: typically an exhibit or attachment to the Lead Document, or a ConsolidatedCourtesyCopy of all of the Lead Document's exhibits and attachments. Upon acceptance of a ConnectedDocument by the Court, the FilingReviewComments for the ConnectedDocument shall be copied to the Docket Entry Description.
        /// </summary>
        [XmlElement("ReviewedConnectedDocument", Namespace="urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0", Order=3)]
        public List<ReviewedDocumentType> ReviewedConnectedDocument {
            get {
                return this.reviewedConnectedDocumentField;
            }
            set {
                if ((object.ReferenceEquals(this.reviewedConnectedDocumentField, value) != true)) {
                    this.reviewedConnectedDocumentField = value;
                    this.RaisePropertyChanged("ReviewedConnectedDocument");
                }
            }
        }

        /// <summary>
        /// Seal Case Indicator: An Indicator that the case should be sealed. Upon acceptance of the Lead Document by the Court, all of the potentially new Docket Entries that result from this RecordDocketing message shall be Sealed from public view; only those Users who have accounts that have been enabled with rights to view sealed cases or sealed DocketEntries may view them.
        /// </summary>
        [XmlElement(Order=4, ElementName="SealCaseIndicator")]
        public Niem.Proxy.xsd.v20.Boolean SealCaseIndicator {
            get {
                return this.sealCaseIndicatorField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("SealCaseIndicator");
                }
                if ((object.ReferenceEquals(this.sealCaseIndicatorField, value) != true)) {
                    this.sealCaseIndicatorField = value;
                    this.RaisePropertyChanged("SealCaseIndicator");
                }
            }
        }

        /// <summary>
        /// FilingReviewCommentsText: Free text description for the entire review.
        /// </summary>
        [XmlElement(Order=5, ElementName="FilingReviewCommentsText")]
        public Niem.NiemCore.v20.TextType FilingReviewCommentsText {
            get {
                return this.filingReviewCommentsTextField;
            }
            set {
                if ((value == null)) {
                    throw new System.ArgumentNullException("FilingReviewCommentsText");
                }
                if ((object.ReferenceEquals(this.filingReviewCommentsTextField, value) != true)) {
                    this.filingReviewCommentsTextField = value;
                    this.RaisePropertyChanged("FilingReviewCommentsText");
                }
            }
        }
    }
}
