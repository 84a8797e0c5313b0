namespace Oasis.UniversalBusinessLanguage {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CountryIdentificationCode-1.0", TypeName="CountryIdentificationCodeType")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CountryIdentificationCodeType {
        
        private string codeListIDField;
        
        private string codeListAgencyIDField;
        
        private string codeListAgencyNameField;
        
        private string codeListNameField;
        
        private string codeListVersionIDField;
        
        private string nameField;
        
        private string languageIDField;
        
        private string codeListURIField;
        
        private string codeListSchemeURIField;
        
        private CountryIdentificationCodeContentType valueField;
        
        public CountryIdentificationCodeType() {
            this.CodeListID = "ISO3166-1";
            this.CodeListAgencyID = "6";
            this.CodeListAgencyName = "United Nations Economic Commission for Europe";
            this.CodeListName = "Country";
            this.CodeListVersionID = "0.3";
            this.LanguageID = "en";
            this.CodeListURI = "http://www.iso.org/iso/en/prods-services/iso3166ma/02iso-3166-code-lists/list-en1-semic.t" +
                "xt ";
            this.CodeListSchemeURI = "urn:oasis:names:specification:ubl:schema:xsd:CountryIdentificationCode-1.0";
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="codeListID")]
        public string CodeListID {
            get {
                return this.codeListIDField;
            }
            set {
                if ((this.codeListIDField != value)) {
                    this.codeListIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="codeListAgencyID")]
        public string CodeListAgencyID {
            get {
                return this.codeListAgencyIDField;
            }
            set {
                if ((this.codeListAgencyIDField != value)) {
                    this.codeListAgencyIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="codeListAgencyName")]
        public string CodeListAgencyName {
            get {
                return this.codeListAgencyNameField;
            }
            set {
                if ((this.codeListAgencyNameField != value)) {
                    this.codeListAgencyNameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="codeListName")]
        public string CodeListName {
            get {
                return this.codeListNameField;
            }
            set {
                if ((this.codeListNameField != value)) {
                    this.codeListNameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="normalizedString", AttributeName="codeListVersionID")]
        public string CodeListVersionID {
            get {
                return this.codeListVersionIDField;
            }
            set {
                if ((this.codeListVersionIDField != value)) {
                    this.codeListVersionIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(AttributeName="name")]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                if ((this.nameField != value)) {
                    this.nameField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="language", AttributeName="languageID")]
        public string LanguageID {
            get {
                return this.languageIDField;
            }
            set {
                if ((this.languageIDField != value)) {
                    this.languageIDField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="anyURI", AttributeName="codeListURI")]
        public string CodeListURI {
            get {
                return this.codeListURIField;
            }
            set {
                if ((this.codeListURIField != value)) {
                    this.codeListURIField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="anyURI", AttributeName="codeListSchemeURI")]
        public string CodeListSchemeURI {
            get {
                return this.codeListSchemeURIField;
            }
            set {
                if ((this.codeListSchemeURIField != value)) {
                    this.codeListSchemeURIField = value;
                }
            }
        }
        
        [System.Xml.Serialization.XmlTextAttribute()]
        public CountryIdentificationCodeContentType Value {
            get {
                return this.valueField;
            }
            set {
                if ((this.valueField != value)) {
                    this.valueField = value;
                }
            }
        }
    }
}
