/*
 * Defines XML-serializable data classes in the 2.0 core namespace for telephone numbers, persons,
 * capabilities and DNA records, all deriving from ComplexObjectType. Each class keeps its elements
 * as lists and exposes them through properties whose setters raise a change notification only when
 * a different list reference is assigned. XmlElement Order values fix the element sequence in the
 * XML. FullTelephoneNumberType and PersonType add string-based constructors and ToSimpleType
 * methods that move values between plain strings and these lists through NiemStringHelper.
 * PersonType also reads a numeric portal user number back out of its other identifications through
 * PortalUserId.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
using System.Xml.Schema;
using Niem.Proxy.xsd.v20;

namespace Niem.NiemCore.v20
{
    #pragma warning disable 1591

    #region FullTelephoneNumberType
    /// <summary>
    /// Holds a full telephone number and an optional suffix, each as a list of proxy strings. The
    /// string constructors fill these lists, and ToSimpleType reads back only the first item of
    /// each list.
    /// </summary>
    [global::System.Xml.Serialization.XmlRootAttribute("FullTelephoneNumber", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="FullTelephoneNumberType")]
    [global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="FullTelephoneNumberType")]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    public class FullTelephoneNumberType : Niem.Structures.v20.ComplexObjectType
    {
        /// <summary>
        /// Stays null until a constructor or the setter fills it. The string constructors leave it
        /// null when the number is null or empty.
        /// </summary>
        private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneNumberFullID = null;
          /// <summary>
          /// The string constructors set this only when both the number and the extension are
          /// non-empty.
          /// </summary>
          private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneSuffixID = null;

        /// <summary>
        /// Leaves both lists null; XmlSerializer needs this public parameterless constructor to
        /// create instances when reading XML.
        /// </summary>
        public FullTelephoneNumberType()
        {
        }
         /// <summary>
         /// Number-only form that forwards an empty extension, so telephoneSuffixID stays null. For
         /// example, ("5551234") gives a full-ID list and no suffix list.
         /// </summary>
         public FullTelephoneNumberType(string phoneNumber)
          : this(phoneNumber, string.Empty)
        {
        }
        
        /// <summary>
        /// The extension check sits inside the number check. ("5551234", "22") fills both lists.
        /// ("", "22") fills neither, so an extension given alone is dropped. ("5551234", null)
        /// fills only the number list.
        /// </summary>
        public FullTelephoneNumberType(string phoneNumber, string extension)
        {
          if (!string.IsNullOrEmpty(phoneNumber))
          {
            // The list comes from NiemStringHelper.ToList. ToSimpleType reads it back with
            // FirstValue, so a round trip returns the same number string.
            this.telephoneNumberFullID = NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList(phoneNumber);
            if (!string.IsNullOrEmpty(extension))
              this.telephoneSuffixID = NiemStringHelper<Niem.Proxy.xsd.v20.String>.ToList(extension);
          }
        }

        /// <summary>
        /// Stores the given references unchanged, including null, and raises no change
        /// notification. Later changes the caller makes to these lists show through the properties.
        /// </summary>
        public FullTelephoneNumberType(System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneNumberFullID, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneSuffixID)
        {
          this.telephoneNumberFullID = telephoneNumberFullID;
          this.telephoneSuffixID = telephoneSuffixID;
        }

        /// <summary>
        /// Reverses the string constructor by taking FirstValue of each list. Any items after the
        /// first are not returned, so a list holding two numbers yields only the first.
        /// </summary>
        public void ToSimpleType(out string phoneNumber, out string extension)
        {
          phoneNumber = NiemStringHelper<Niem.Proxy.xsd.v20.String>.FirstValue(telephoneNumberFullID);
          extension = NiemStringHelper<Niem.Proxy.xsd.v20.String>.FirstValue(telephoneSuffixID);
        }

        /// <summary>
        /// Order=0 writes TelephoneNumberFullID before TelephoneSuffixID (Order=1). Each list item
        /// becomes a repeated element of this name, and IsNullable lets a null item be written as a
        /// nil element.
        /// </summary>
        [global::System.Xml.Serialization.XmlElementAttribute("TelephoneNumberFullID", IsNullable=true, Order=0)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneNumberFullID {
            get {
                return this.telephoneNumberFullID;
            }
            set {
                // The check compares references. Assigning the list already held, or adding to it
                // in place, raises no notification. Only a different list, or null after a list,
                // raises one.
                if ((object.ReferenceEquals(this.telephoneNumberFullID, value) != true)) {
                    this.telephoneNumberFullID = value;
                    this.RaisePropertyChanged("TelephoneNumberFullID");
                }
            }
        }
        
        [global::System.Xml.Serialization.XmlElementAttribute("TelephoneSuffixID", IsNullable=true, Order=1)]
        public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneSuffixID {
            get {
                return this.telephoneSuffixID;
            }
            set {
                // Same reference rule as TelephoneNumberFullID, so in-place changes to the suffix
                // list go unnoticed by listeners.
                if ((object.ReferenceEquals(this.telephoneSuffixID, value) != true)) {
                    this.telephoneSuffixID = value;
                    this.RaisePropertyChanged("TelephoneSuffixID");
                }
            }
        }
    }

    #endregion

    #region InternationalTelephoneNumberType
    /// <summary>
	///  A data type definition for a telephone number that conforms to
	///  the ITU International Numbering Plan. 
	///  [ITU International Numbering Plan (Recommendation E.164)]
	/// </summary>
	[global::System.Xml.Serialization.XmlRootAttribute("InternationalTelephoneNumber", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="InternationalTelephoneNumberType")]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="InternationalTelephoneNumberType")]
	public class InternationalTelephoneNumberType : Niem.Structures.v20.ComplexObjectType {
		
		/// <summary>
		/// Country code, number and suffix are kept apart. There is no string constructor or
		/// ToSimpleType here, so callers build and read these lists themselves.
		/// </summary>
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneCountryCodeID;
		
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneNumberID;
		
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneSuffixID;
		
		/// <summary>
		/// Leaves all three lists null; used by XmlSerializer when reading.
		/// </summary>
		public InternationalTelephoneNumberType() {
		}

		/// <summary>
		/// Assigns the three references as given, in the same order as their element Order values,
		/// without copying or notifying.
		/// </summary>
		public InternationalTelephoneNumberType(System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneCountryCodeID, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneNumberID, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneSuffixID) {
			this.telephoneCountryCodeID = telephoneCountryCodeID;
			this.telephoneNumberID = telephoneNumberID;
			this.telephoneSuffixID = telephoneSuffixID;
		}
		
		/// <summary>
		/// Order values 0, 1 and 2 write the country code, then the number, then the suffix.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("TelephoneCountryCodeID", IsNullable=true, Order=0)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneCountryCodeID {
			get {
				return this.telephoneCountryCodeID;
			}
			set {
				// A notification fires only when a different list reference is assigned.
				if ((object.ReferenceEquals(this.telephoneCountryCodeID, value) != true)) {
					this.telephoneCountryCodeID = value;
					this.RaisePropertyChanged("TelephoneCountryCodeID");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("TelephoneNumberID", IsNullable=true, Order=1)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneNumberID {
			get {
				return this.telephoneNumberID;
			}
			set {
				if ((object.ReferenceEquals(this.telephoneNumberID, value) != true)) {
					this.telephoneNumberID = value;
					this.RaisePropertyChanged("TelephoneNumberID");
				}
			}
		}
		
		/// <summary>
		/// The suffix comes last (Order=2), after the country code and number.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("TelephoneSuffixID", IsNullable=true, Order=2)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneSuffixID {
			get {
				return this.telephoneSuffixID;
			}
			set {
				if ((object.ReferenceEquals(this.telephoneSuffixID, value) != true)) {
					this.telephoneSuffixID = value;
					this.RaisePropertyChanged("TelephoneSuffixID");
				}
			}
		}
	}
	#endregion

    #region NANPTelephoneNumberType
    /// <summary>
    /// Splits a number into area code, exchange, line and suffix lists that can each be set alone.
    /// There are no string conversion helpers as FullTelephoneNumberType has.
    /// </summary>
    [global::System.Xml.Serialization.XmlRootAttribute("NANPTelephoneNumber", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="NANPTelephoneNumberType")]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="NANPTelephoneNumberType")]
	public class NANPTelephoneNumberType : Niem.Structures.v20.ComplexObjectType {
		
		/// <summary>
		/// Each of the four parts is an independent list. Nothing in this class requires them to be
		/// filled together or to hold digits.
		/// </summary>
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneAreaCodeID;
		
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneExchangeID;
		
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneLineID;
		
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneSuffixID;
		
		/// <summary>
		/// Leaves all four lists null; used by XmlSerializer when reading.
		/// </summary>
		public NANPTelephoneNumberType() {
		}

		/// <summary>
		/// Parameter order matches the element Order values 0 to 3. References are stored as given.
		/// </summary>
		public NANPTelephoneNumberType(System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneAreaCodeID, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneExchangeID, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneLineID, System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> telephoneSuffixID) {
			this.telephoneAreaCodeID = telephoneAreaCodeID;
			this.telephoneExchangeID = telephoneExchangeID;
			this.telephoneLineID = telephoneLineID;
			this.telephoneSuffixID = telephoneSuffixID;
		}
		
		/// <summary>
		/// Order values 0 to 3 write area code, exchange, line and suffix in that sequence.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("TelephoneAreaCodeID", IsNullable=true, Order=0)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneAreaCodeID {
			get {
				return this.telephoneAreaCodeID;
			}
			set {
				if ((object.ReferenceEquals(this.telephoneAreaCodeID, value) != true)) {
					this.telephoneAreaCodeID = value;
					this.RaisePropertyChanged("TelephoneAreaCodeID");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("TelephoneExchangeID", IsNullable=true, Order=1)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneExchangeID {
			get {
				return this.telephoneExchangeID;
			}
			set {
				if ((object.ReferenceEquals(this.telephoneExchangeID, value) != true)) {
					this.telephoneExchangeID = value;
					this.RaisePropertyChanged("TelephoneExchangeID");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("TelephoneLineID", IsNullable=true, Order=2)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneLineID {
			get {
				return this.telephoneLineID;
			}
			set {
				// Same reference-comparison rule as the other setters. Editing the list in place
				// raises nothing.
				if ((object.ReferenceEquals(this.telephoneLineID, value) != true)) {
					this.telephoneLineID = value;
					this.RaisePropertyChanged("TelephoneLineID");
				}
			}
		}
		
		/// <summary>
		/// The suffix is written last (Order=3).
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("TelephoneSuffixID", IsNullable=true, Order=3)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.String> TelephoneSuffixID {
			get {
				return this.telephoneSuffixID;
			}
			set {
				if ((object.ReferenceEquals(this.telephoneSuffixID, value) != true)) {
					this.telephoneSuffixID = value;
					this.RaisePropertyChanged("TelephoneSuffixID");
				}
			}
		}
	}
    #endregion

    #region PersonType
    /// <summary>
    /// Holds nineteen list-valued person elements. The string constructor and ToSimpleType touch
    /// only the inherited Id, the first name entry and the first other identification. The full
    /// constructor and the properties cover every element.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="PersonType")]
	[global::System.Xml.Serialization.XmlRootAttribute("ContactResponder", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="PersonType")]
	public class PersonType : Niem.Structures.v20.ComplexObjectType 
    {
		
		private System.Collections.Generic.List<DateType> personBirthDate;		
		private System.Collections.Generic.List<CapabilityType> personCapability;		
		private System.Collections.Generic.List<Niem.Fips104.v20.CountryCodeType> personCitizenship;		
		private System.Collections.Generic.List<DNAType> personDNA;		
		/// <summary>
		/// Typed as object because PersonEthnicity maps two element names by item type. A TextType
		/// item is written as PersonEthnicityText and an EthnicityCodeType item as
		/// PersonEthnicityCode.
		/// </summary>
		private System.Collections.Generic.List<object> personEthnicity;		
		private System.Collections.Generic.List<Niem.fbi.v20.EYECodeType> personEyeColor;		
		private System.Collections.Generic.List<FingerprintSetType> personFingerprintSet;		
		private System.Collections.Generic.List<Niem.fbi.v20.HAICodeType> personHairColor;		
		private System.Collections.Generic.List<LengthMeasureType> personHeightMeasure;		
		private System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> personLanguageEnglishIndicator;		
		private System.Collections.Generic.List<PersonNameType> personName;		
		private System.Collections.Generic.List<IdentificationType> personOtherIdentification;		
		private System.Collections.Generic.List<PhysicalFeatureType> personPhysicalFeature;		
		private System.Collections.Generic.List<PersonLanguageType> personPrimaryLanguage;		
		/// <summary>
		/// Like personEthnicity, this holds either RACCodeType or TextType items under one
		/// property.
		/// </summary>
		private System.Collections.Generic.List<object> personRace;		
		private System.Collections.Generic.List<Niem.fbi.v20.SEXCodeType> personSexCode;		
		private System.Collections.Generic.List<IdentificationType> personStateIdentification;		
		private System.Collections.Generic.List<IdentificationType> personTaxIdentification;		
		private System.Collections.Generic.List<WeightMeasureType> personWeightMeasure;
		
		/// <summary>
		/// Leaves every list null; XmlSerializer uses it when reading.
		/// </summary>
		public PersonType() {
		}

        /// <summary>
        /// Fills only Id, personName and possibly personOtherIdentification. The other seventeen
        /// lists stay null.
        /// </summary>
        public PersonType(string id, string prefix, string givenName, string middleName, string surName, string suffix, string eportalUserId)
        {
            // A null or empty id leaves the inherited Id as it was rather than overwriting it.
            if (!string.IsNullOrEmpty(id))
                Id = id;

            // Created even when every name part is null or empty, so the person always gets
            // exactly one name entry. ToSimpleType later reads it at index 0.
            personName = new List<PersonNameType>()
            {
                new PersonNameType(prefix, givenName, middleName, surName, suffix)
            };

            // The portal user number is stored as another identification tagged "JALTAVO".
            // PortalUserId and ToSimpleType read it back from the same list.
            if (!string.IsNullOrEmpty(eportalUserId))
            {
                // Left null when eportalUserId is null or empty, and in that case PortalUserId
                // returns null.
                personOtherIdentification = new List<IdentificationType>()
                {
                    new IdentificationType(eportalUserId,"JALTAVO")
                };
            }
        }

        /// <summary>
        /// Mirrors the string constructor but also returns fullName, which comes from
        /// PersonNameType.ToSimpleType and is never taken by the constructor. Only the first name
        /// entry and the first other identification are read.
        /// </summary>
        public void ToSimpleType(out string id, out string prefix, out string givenName, out string middleName, out string surName, out string suffix, out string fullName, out string eportlUserId)
        {
            // id is copied from Id as is. The other outputs start as empty strings.
            id = Id;
            // These defaults are what callers get when the name or identification list is missing
            // or empty.
            prefix = string.Empty;
            givenName = string.Empty;
            middleName = string.Empty;
            surName = string.Empty;
            suffix = string.Empty;
            fullName = string.Empty;
            eportlUserId = string.Empty;

            // Guards against both a null list and an empty one. Any name entries after the first
            // are ignored.
            if (personName != null && personName.Count > 0)
            {
                // Passing the out parameters straight through replaces the empty-string defaults
                // with whatever PersonNameType.ToSimpleType assigns.
                personName[0].ToSimpleType(out prefix,
                                           out givenName,
                                           out middleName,
                                           out surName,
                                           out suffix,
                                           out fullName);
            }

            // This reads the first other identification whatever its category. It is not filtered
            // on "JALTAVO" the way PortalUserId is. A person built by the plain constructor has
            // only that one entry.
            if (personOtherIdentification != null && personOtherIdentification.Count > 0)
            {
                // Receives the second output of IdentificationType.ToSimpleType, which this method
                // then drops.
                string irrelevant = string.Empty;

                personOtherIdentification[0].ToSimpleType(out eportlUserId,
                                                        out irrelevant);
            }
        }

        /// <summary>
        /// Returns null when there are no other identifications or none carries the "JALTAVO"
        /// category. Only the first matching entry is read. If its ID does not parse as an Int32,
        /// TryParse leaves tmp at 0, so the result is 0 rather than null. For example, an ID of
        /// "12345" gives 12345, and "abc" gives 0.
        /// </summary>
        public int? PortalUserId
        {
            get
            {
                // Stays null when the list is null or empty, or when no entry matches.
                int? rslt = null;
                if (personOtherIdentification != null && personOtherIdentification.Count > 0)
                {
                    // List.Find walks the entries in order and returns the first match, or null
                    // when none matches. The comparison uses string Equals, which is
                    // case-sensitive.
                    var ident = personOtherIdentification.Find(p => NiemStringHelper<TextType>.FirstValue(p.IdentificationCategories).Equals("JALTAVO"));
                    if (ident != null)
                    {
                        int tmp = 0;
                        Int32.TryParse(NiemStringHelper<Proxy.xsd.v20.String>.FirstValue(ident.IdentificationID), out tmp);
                        // Assigning the int to int? always gives a value, so a matched entry never
                        // yields null, even when parsing fails.
                        rslt = tmp;
                    }
                }

                return rslt;
            }
        }

        /// <summary>
        /// Assigns each argument to its field without copying or notifying. The parameter order
        /// matches the property Order values 0 to 18.
        /// </summary>
        public PersonType(System.Collections.Generic.List<DateType> personBirthDate, System.Collections.Generic.List<CapabilityType> personCapability, System.Collections.Generic.List<Niem.Fips104.v20.CountryCodeType> personCitizenship, System.Collections.Generic.List<DNAType> personDNA, System.Collections.Generic.List<object> personEthnicity, System.Collections.Generic.List<Niem.fbi.v20.EYECodeType> personEyeColor, System.Collections.Generic.List<FingerprintSetType> personFingerprintSet, System.Collections.Generic.List<Niem.fbi.v20.HAICodeType> personHairColor, System.Collections.Generic.List<LengthMeasureType> personHeightMeasure, System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> personLanguageEnglishIndicator, System.Collections.Generic.List<PersonNameType> personName, System.Collections.Generic.List<IdentificationType> personOtherIdentification, System.Collections.Generic.List<PhysicalFeatureType> personPhysicalFeature, System.Collections.Generic.List<PersonLanguageType> personPrimaryLanguage, System.Collections.Generic.List<object> personRace, System.Collections.Generic.List<Niem.fbi.v20.SEXCodeType> personSexCode, System.Collections.Generic.List<IdentificationType> personStateIdentification, System.Collections.Generic.List<IdentificationType> personTaxIdentification, System.Collections.Generic.List<WeightMeasureType> personWeightMeasure) {
			this.personBirthDate = personBirthDate;
			this.personCapability = personCapability;
			this.personCitizenship = personCitizenship;
			this.personDNA = personDNA;
			this.personEthnicity = personEthnicity;
			this.personEyeColor = personEyeColor;
			this.personFingerprintSet = personFingerprintSet;
			this.personHairColor = personHairColor;
			this.personHeightMeasure = personHeightMeasure;
			this.personLanguageEnglishIndicator = personLanguageEnglishIndicator;
			this.personName = personName;
			this.personOtherIdentification = personOtherIdentification;
			this.personPhysicalFeature = personPhysicalFeature;
			this.personPrimaryLanguage = personPrimaryLanguage;
			this.personRace = personRace;
			this.personSexCode = personSexCode;
			this.personStateIdentification = personStateIdentification;
			this.personTaxIdentification = personTaxIdentification;
			this.personWeightMeasure = personWeightMeasure;
		}
		
		/// <summary>
		/// Order values 0 to 18 across the properties fix the element sequence. PersonBirthDate is
		/// written first.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonBirthDate", IsNullable=true, Order=0)]
		public System.Collections.Generic.List<DateType> PersonBirthDate {
			get {
				return this.personBirthDate;
			}
			set {
				// Like every setter here, it notifies only when the reference changes. Changes
				// made inside the list in place are not reported.
				if ((object.ReferenceEquals(this.personBirthDate, value) != true)) {
					this.personBirthDate = value;
					this.RaisePropertyChanged("PersonBirthDate");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonCapability", IsNullable=true, Order=1)]
		public System.Collections.Generic.List<CapabilityType> PersonCapability {
			get {
				return this.personCapability;
			}
			set {
				if ((object.ReferenceEquals(this.personCapability, value) != true)) {
					this.personCapability = value;
					this.RaisePropertyChanged("PersonCapability");
				}
			}
		}
		
		/// <summary>
		/// The XML element name PersonCitizenshipFIPS10-4Code differs from the property name.
		/// Serialization uses the attribute's name.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonCitizenshipFIPS10-4Code", IsNullable=true, Order=2)]
		public System.Collections.Generic.List<Niem.Fips104.v20.CountryCodeType> PersonCitizenship {
			get {
				return this.personCitizenship;
			}
			set {
				if ((object.ReferenceEquals(this.personCitizenship, value) != true)) {
					this.personCitizenship = value;
					this.RaisePropertyChanged("PersonCitizenship");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonDNA", IsNullable=true, Order=3)]
		public System.Collections.Generic.List<DNAType> PersonDNA {
			get {
				return this.personDNA;
			}
			set {
				if ((object.ReferenceEquals(this.personDNA, value) != true)) {
					this.personDNA = value;
					this.RaisePropertyChanged("PersonDNA");
				}
			}
		}
		
		/// <summary>
		/// Both attributes share Order=4. The serializer picks the element name from each item's
		/// runtime type, and on reading it creates a TextType or an EthnicityCodeType depending on
		/// which element it meets.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonEthnicityText", typeof(TextType), IsNullable=true, Order=4)]
		[global::System.Xml.Serialization.XmlElementAttribute("PersonEthnicityCode", typeof(Niem.fbi.v20.EthnicityCodeType), IsNullable=true, Order=4)]
		public System.Collections.Generic.List<object> PersonEthnicity {
			get {
				return this.personEthnicity;
			}
			set {
				if ((object.ReferenceEquals(this.personEthnicity, value) != true)) {
					this.personEthnicity = value;
					this.RaisePropertyChanged("PersonEthnicity");
				}
			}
		}
		
		/// <summary>
		/// Serialized as PersonEyeColorCode, with the Code suffix that the property name lacks.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonEyeColorCode", IsNullable=true, Order=5)]
		public System.Collections.Generic.List<Niem.fbi.v20.EYECodeType> PersonEyeColor {
			get {
				return this.personEyeColor;
			}
			set {
				if ((object.ReferenceEquals(this.personEyeColor, value) != true)) {
					this.personEyeColor = value;
					this.RaisePropertyChanged("PersonEyeColor");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonFingerprintSet", IsNullable=true, Order=6)]
		public System.Collections.Generic.List<FingerprintSetType> PersonFingerprintSet {
			get {
				return this.personFingerprintSet;
			}
			set {
				if ((object.ReferenceEquals(this.personFingerprintSet, value) != true)) {
					this.personFingerprintSet = value;
					this.RaisePropertyChanged("PersonFingerprintSet");
				}
			}
		}
		
		/// <summary>
		/// Serialized as PersonHairColorCode. The item type is the hair colour code type from the
		/// fbi namespace.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonHairColorCode", IsNullable=true, Order=7)]
		public System.Collections.Generic.List<Niem.fbi.v20.HAICodeType> PersonHairColor {
			get {
				return this.personHairColor;
			}
			set {
				if ((object.ReferenceEquals(this.personHairColor, value) != true)) {
					this.personHairColor = value;
					this.RaisePropertyChanged("PersonHairColor");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonHeightMeasure", IsNullable=true, Order=8)]
		public System.Collections.Generic.List<LengthMeasureType> PersonHeightMeasure {
			get {
				return this.personHeightMeasure;
			}
			set {
				if ((object.ReferenceEquals(this.personHeightMeasure, value) != true)) {
					this.personHeightMeasure = value;
					this.RaisePropertyChanged("PersonHeightMeasure");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonLanguageEnglishIndicator", IsNullable=true, Order=9)]
		public System.Collections.Generic.List<Niem.Proxy.xsd.v20.Boolean> PersonLanguageEnglishIndicator {
			get {
				return this.personLanguageEnglishIndicator;
			}
			set {
				if ((object.ReferenceEquals(this.personLanguageEnglishIndicator, value) != true)) {
					this.personLanguageEnglishIndicator = value;
					this.RaisePropertyChanged("PersonLanguageEnglishIndicator");
				}
			}
		}
		
		/// <summary>
		/// The string constructor creates this list with one entry. ToSimpleType reads only index 0
		/// of whatever list is current.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonName", IsNullable=true, Order=10)]
		public System.Collections.Generic.List<PersonNameType> PersonName {
			get {
				return this.personName;
			}
			set {
				if ((object.ReferenceEquals(this.personName, value) != true)) {
					this.personName = value;
					this.RaisePropertyChanged("PersonName");
				}
			}
		}
		
		/// <summary>
		/// Assigning a new list here replaces the identification entry set by the string
		/// constructor. PortalUserId and ToSimpleType always read the current list.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonOtherIdentification", IsNullable=true, Order=11)]
		public System.Collections.Generic.List<IdentificationType> PersonOtherIdentification {
			get {
				return this.personOtherIdentification;
			}
			set {
				if ((object.ReferenceEquals(this.personOtherIdentification, value) != true)) {
					this.personOtherIdentification = value;
					this.RaisePropertyChanged("PersonOtherIdentification");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonPhysicalFeature", IsNullable=true, Order=12)]
		public System.Collections.Generic.List<PhysicalFeatureType> PersonPhysicalFeature {
			get {
				return this.personPhysicalFeature;
			}
			set {
				if ((object.ReferenceEquals(this.personPhysicalFeature, value) != true)) {
					this.personPhysicalFeature = value;
					this.RaisePropertyChanged("PersonPhysicalFeature");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonPrimaryLanguage", IsNullable=true, Order=13)]
		public System.Collections.Generic.List<PersonLanguageType> PersonPrimaryLanguage {
			get {
				return this.personPrimaryLanguage;
			}
			set {
				if ((object.ReferenceEquals(this.personPrimaryLanguage, value) != true)) {
					this.personPrimaryLanguage = value;
					this.RaisePropertyChanged("PersonPrimaryLanguage");
				}
			}
		}
		
		/// <summary>
		/// Shares Order=14 between two element names. RACCodeType items are written as
		/// PersonRaceCode and TextType items as PersonRaceText.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonRaceCode", typeof(Niem.fbi.v20.RACCodeType), IsNullable=true, Order=14)]
		[global::System.Xml.Serialization.XmlElementAttribute("PersonRaceText", typeof(TextType), IsNullable=true, Order=14)]
		public System.Collections.Generic.List<object> PersonRace {
			get {
				return this.personRace;
			}
			set {
				if ((object.ReferenceEquals(this.personRace, value) != true)) {
					this.personRace = value;
					this.RaisePropertyChanged("PersonRace");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonSexCode", IsNullable=true, Order=15)]
		public System.Collections.Generic.List<Niem.fbi.v20.SEXCodeType> PersonSexCode {
			get {
				return this.personSexCode;
			}
			set {
				if ((object.ReferenceEquals(this.personSexCode, value) != true)) {
					this.personSexCode = value;
					this.RaisePropertyChanged("PersonSexCode");
				}
			}
		}
		
		/// <summary>
		/// Uses the same IdentificationType as the other and tax identifications. Only
		/// PersonOtherIdentification is read by PortalUserId and ToSimpleType.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonStateIdentification", IsNullable=true, Order=16)]
		public System.Collections.Generic.List<IdentificationType> PersonStateIdentification {
			get {
				return this.personStateIdentification;
			}
			set {
				if ((object.ReferenceEquals(this.personStateIdentification, value) != true)) {
					this.personStateIdentification = value;
					this.RaisePropertyChanged("PersonStateIdentification");
				}
			}
		}
		
		[global::System.Xml.Serialization.XmlElementAttribute("PersonTaxIdentification", IsNullable=true, Order=17)]
		public System.Collections.Generic.List<IdentificationType> PersonTaxIdentification {
			get {
				return this.personTaxIdentification;
			}
			set {
				if ((object.ReferenceEquals(this.personTaxIdentification, value) != true)) {
					this.personTaxIdentification = value;
					this.RaisePropertyChanged("PersonTaxIdentification");
				}
			}
		}
		
		/// <summary>
		/// Last in the element sequence (Order=18).
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("PersonWeightMeasure", IsNullable=true, Order=18)]
		public System.Collections.Generic.List<WeightMeasureType> PersonWeightMeasure {
			get {
				return this.personWeightMeasure;
			}
			set {
				if ((object.ReferenceEquals(this.personWeightMeasure, value) != true)) {
					this.personWeightMeasure = value;
					this.RaisePropertyChanged("PersonWeightMeasure");
				}
			}
		}
	}
    #endregion

    #region CapabilityType
    /// <summary>
	/// A data type for describing a capability.
	/// </summary>
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="CapabilityType")]
	[global::System.Xml.Serialization.XmlRootAttribute("PersonCapability", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="CapabilityType")]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	public class CapabilityType : Niem.Structures.v20.ComplexObjectType {
		
		/// <summary>
		/// The only element of CapabilityType. It stays null unless a constructor or the setter
		/// fills it.
		/// </summary>
		private System.Collections.Generic.List<TextType> capabilityDescriptionText;
		
		/// <summary>
		/// Leaves the description list null; used by XmlSerializer.
		/// </summary>
		public CapabilityType() {
		}

		/// <summary>
		/// Stores the given list reference as is, without copying or notifying.
		/// </summary>
		public CapabilityType(System.Collections.Generic.List<TextType> capabilityDescriptionText) {
			this.capabilityDescriptionText = capabilityDescriptionText;
		}
		
		/// <summary>
		/// A textual representation of a capability.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("CapabilityDescriptionText", IsNullable=true, Order=0)]
		public System.Collections.Generic.List<TextType> CapabilityDescriptionText {
			get {
				return this.capabilityDescriptionText;
			}
			set {
				// Notifies only when a different list reference is assigned.
				if ((object.ReferenceEquals(this.capabilityDescriptionText, value) != true)) {
					this.capabilityDescriptionText = value;
					this.RaisePropertyChanged("CapabilityDescriptionText");
				}
			}
		}
	}
	#endregion

    #region DNAType
    /// <summary>
    /// Groups DNA locus records and DNA images for a person. DNALocusType, defined below, describes
    /// each locus.
    /// </summary>
    [global::System.Xml.Serialization.XmlRootAttribute("PersonDNA", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="DNAType")]
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="DNAType")]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	public class DNAType : Niem.Structures.v20.ComplexObjectType {
		
		/// <summary>
		/// Each DNALocusType item pairs category text with value text. Nothing here checks how many
		/// loci are present.
		/// </summary>
		private System.Collections.Generic.List<DNALocusType> dNALocus;
		
		private System.Collections.Generic.List<ImageType> dNAImage;
		
		/// <summary>
		/// Leaves both lists null; used by XmlSerializer.
		/// </summary>
		public DNAType() {
		}

		/// <summary>
		/// Stores both references as given, in Order sequence: loci, then images.
		/// </summary>
		public DNAType(System.Collections.Generic.List<DNALocusType> dNALocus, System.Collections.Generic.List<ImageType> dNAImage) {
			this.dNALocus = dNALocus;
			this.dNAImage = dNAImage;
		}
		
		/// <summary>
		/// Order=0 writes the loci before DNAImage (Order=1).
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("DNALocus", IsNullable=true, Order=0)]
		public System.Collections.Generic.List<DNALocusType> DNALocus {
			get {
				return this.dNALocus;
			}
			set {
				if ((object.ReferenceEquals(this.dNALocus, value) != true)) {
					this.dNALocus = value;
					this.RaisePropertyChanged("DNALocus");
				}
			}
		}
		
		/// <summary>
		/// Images follow the loci in the XML. The setter uses the same reference rule as the
		/// others.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("DNAImage", IsNullable=true, Order=1)]
		public System.Collections.Generic.List<ImageType> DNAImage {
			get {
				return this.dNAImage;
			}
			set {
				if ((object.ReferenceEquals(this.dNAImage, value) != true)) {
					this.dNAImage = value;
					this.RaisePropertyChanged("DNAImage");
				}
			}
		}
	}

    #region DNALocusType
    /// <summary>
	/// A data type for the properties of a section of a molecule of DNA information (e.g., PGM+).
	/// </summary>
	[global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://niem.gov/niem/niem-core/2.0", TypeName="DNALocusType")]
	[global::System.Xml.Serialization.XmlRootAttribute("DNALocus", Namespace="http://niem.gov/niem/niem-core/2.0", IsNullable=true, ElementName="DNALocusType")]
	[global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053")]
	[global::System.Diagnostics.DebuggerStepThroughAttribute()]
	public class DNALocusType : Niem.Structures.v20.ComplexObjectType {
		
		/// <summary>
		/// Category text and value text are separate lists, so their pairing depends on item
		/// position alone; nothing here links them.
		/// </summary>
		private System.Collections.Generic.List<TextType> dNALocusCategoryText;
		
		private System.Collections.Generic.List<TextType> dNALocusValue;
		
		/// <summary>
		/// Leaves both text lists null; used by XmlSerializer.
		/// </summary>
		public DNALocusType() {
		}

		/// <summary>
		/// Stores both references unchanged, category before value, matching their Order values.
		/// </summary>
		public DNALocusType(System.Collections.Generic.List<TextType> dNALocusCategoryText, System.Collections.Generic.List<TextType> dNALocusValue) {
			this.dNALocusCategoryText = dNALocusCategoryText;
			this.dNALocusValue = dNALocusValue;
		}
		
		/// <summary>
		/// A textual representation of the generic name of a defined DNA subsection.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("DNALocusCategoryText", IsNullable=true, Order=0)]
		public System.Collections.Generic.List<TextType> DNALocusCategoryText {
			get {
				return this.dNALocusCategoryText;
			}
			set {
				if ((object.ReferenceEquals(this.dNALocusCategoryText, value) != true)) {
					this.dNALocusCategoryText = value;
					this.RaisePropertyChanged("DNALocusCategoryText");
				}
			}
		}
		
		/// <summary>
		/// Written after DNALocusCategoryText (Order=1). A notification fires only when the list
		/// reference changes.
		/// </summary>
		[global::System.Xml.Serialization.XmlElementAttribute("DNALocusValue", IsNullable=true, Order=1)]
		public System.Collections.Generic.List<TextType> DNALocusValue {
			get {
				return this.dNALocusValue;
			}
			set {
				if ((object.ReferenceEquals(this.dNALocusValue, value) != true)) {
					this.dNALocusValue = value;
					this.RaisePropertyChanged("DNALocusValue");
				}
			}
		}
	}
	#endregion
    #endregion
    #pragma warning restore 1591

}
