namespace OH.DAO
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.81.0")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ECitationType))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://release.niem.gov/niem/domains/jxdm/5.0/")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CitationType : ActivityType {
        private OrganizationType citationAgencyField;

        private CitationLocationType citationIssuedLocationField;

        private EnforcementOfficialType citationIssuingOfficialField;

        private EnforcementOfficialType citationChargingOfficialField;

        private EnforcementOfficialType1 citationSupervisorOfficerField;

        private SubjectType citationSubjectField;

        private ViolationType citationViolationField;

        private AmountType citationFineAmountField;

        private AmountType courtCostAmountField;

        /// <remarks/>
        public OrganizationType CitationAgency
        {
            get
            {
                return this.citationAgencyField;
            }
            set
            {
                this.citationAgencyField = value;
            }
        }

        /// <remarks/>
        public CitationLocationType CitationIssuedLocation
        {
            get
            {
                return this.citationIssuedLocationField;
            }
            set
            {
                this.citationIssuedLocationField = value;
            }
        }

        /// <remarks/>
        public EnforcementOfficialType CitationIssuingOfficial
        {
            get
            {
                return this.citationIssuingOfficialField;
            }
            set
            {
                this.citationIssuingOfficialField = value;
            }
        }

        /// <remarks/>
        public EnforcementOfficialType CitationChargingOfficial
        {
            get
            {
                return this.citationChargingOfficialField;
            }
            set
            {
                this.citationChargingOfficialField = value;
            }
        }

        /// <remarks/>
        public EnforcementOfficialType1 CitationSupervisorOfficer
        {
            get
            {
                return this.citationSupervisorOfficerField;
            }
            set
            {
                this.citationSupervisorOfficerField = value;
            }
        }

        /// <remarks/>
        public SubjectType CitationSubject
        {
            get
            {
                return this.citationSubjectField;
            }
            set
            {
                this.citationSubjectField = value;
            }
        }

        /// <remarks/>
        public ViolationType CitationViolation
        {
            get
            {
                return this.citationViolationField;
            }
            set
            {
                this.citationViolationField = value;
            }
        }

        /// <remarks/>
        public AmountType CitationFineAmount
        {
            get
            {
                return this.citationFineAmountField;
            }
            set
            {
                this.citationFineAmountField = value;
            }
        }

        /// <remarks/>
        public AmountType CourtCostAmount
        {
            get
            {
                return this.courtCostAmountField;
            }
            set
            {
                this.courtCostAmountField = value;
            }
        }
    }
}
