namespace Oasis.UniversalBusinessLanguage {
    using System.Xml.Serialization;
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="urn:oasis:names:specification:ubl:schema:xsd:CoreComponentTypes-1.0", TypeName="CodeType")]
    public class CodeType {
        
        private string codeListIDField;
        
        private string codeListAgencyIDField;
        
        private string codeListAgencyNameField;
        
        private string codeListNameField;
        
        private string codeListVersionIDField;
        
        private string nameField;
        
        private string languageIDField;
        
        private string codeListURIField;
        
        private string codeListSchemeURIField;
        
        private string valueField;
        
        public CodeType() {
        }
        
        public CodeType(string codeListID, string codeListAgencyID, string codeListAgencyName, string codeListName, string codeListVersionID, string name, string languageID, string codeListURI, string codeListSchemeURI, string value) {
            this.codeListIDField = codeListID;
            this.codeListAgencyIDField = codeListAgencyID;
            this.codeListAgencyNameField = codeListAgencyName;
            this.codeListNameField = codeListName;
            this.codeListVersionIDField = codeListVersionID;
            this.nameField = name;
            this.languageIDField = languageID;
            this.codeListURIField = codeListURI;
            this.codeListSchemeURIField = codeListSchemeURI;
            this.valueField = value;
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
        
        [System.Xml.Serialization.XmlTextAttribute(DataType="normalizedString")]
        public string Value {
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
