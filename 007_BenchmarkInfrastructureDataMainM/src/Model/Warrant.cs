/*
 * Holds one warrant's data as an Entity Framework complex type, mapped to the Warrant type of the
 * conceptual model, so it travels inside an entity instead of being tracked under a key of its
 * own. Every property is a nullable scalar backed by a private field. Each setter first announces
 * the change, then passes the value through StructuralObject.SetValidValue, then reports
 * completion, so edits reach the owning entity's change tracking. No property depends on another:
 * names, addresses, status values and dates are set and read independently. The class is also
 * marked for binary and data-contract serialization with reference preservation, and every
 * property is a data member.
 */
using System;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;

using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    [EdmComplexTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="Warrant")]
    public partial class Warrant : ComplexObject
    {
        #region Simple Properties
        
        /// <summary>
        /// Nullable backing field, where null means no action ID is recorded. Write it through the
        /// setter, not directly: a direct assignment skips both change reports, so the owning
        /// entity would not be marked modified.
        /// </summary>
        private global::System.Nullable<int> _CaseProcessActionID;
        /// <summary>
        /// IsNullable=true must agree with the conceptual model's Warrant type. EntityKeyProperty
        /// is false because a complex type has no key and is identified only through the entity
        /// that holds it.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> CaseProcessActionID
        {
            // Reads return the field and raise no notification, so getting a value never alters
            // tracking state.
            get
            {
                return _CaseProcessActionID;
            }
            // The setter has no equality check, so assigning the value already held still reports
            // a change and can mark the owning entity modified.
            set
            {
                // Announced before the assignment so the tracker can keep the current value as the
                // original. The name string must match the model property exactly, or the tracker
                // rejects it.
                this.ReportPropertyChanging("CaseProcessActionID");
                // For a nullable int, SetValidValue applies no constraint, so the value is stored
                // as passed: setting 42 stores 42, and setting null clears it.
                _CaseProcessActionID = StructuralObject.SetValidValue(value);
                // Closes the pair opened by ReportPropertyChanging above. If the tracker is
                // attached, calling it without that earlier call, or under a different name,
                // breaks the pairing and can throw.
                this.ReportPropertyChanged("CaseProcessActionID");
            }
        }
        
        /// <summary>
        /// The warrant number is free text. The setter checks neither format nor uniqueness, so two
        /// warrants may carry the same number, and an empty string is stored as empty, distinct
        /// from null.
        /// </summary>
        private string _WarrantNumber;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string WarrantNumber
        {
            get
            {
                return _WarrantNumber;
            }
            set
            {
                this.ReportPropertyChanging("WarrantNumber");
                // The second argument, true, tells SetValidValue the property is nullable, so null
                // passes through. With false, a null would be rejected with a constraint
                // exception. Every string property in this class uses this same call shape.
                _WarrantNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("WarrantNumber");
            }
        }
        
        /// <summary>
        /// Plain text with no link to CaseProcessActionID; changing one leaves the other as it was.
        /// </summary>
        private string _CaseNumber;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string CaseNumber
        {
            get
            {
                return _CaseNumber;
            }
            set
            {
                this.ReportPropertyChanging("CaseNumber");
                _CaseNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CaseNumber");
            }
        }
        
        /// <summary>
        /// The setter enforces no length limit, so text longer than the store column can hold is
        /// accepted here and only fails, if at all, when saved.
        /// </summary>
        private string _WarrantDescription;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string WarrantDescription
        {
            get
            {
                return _WarrantDescription;
            }
            set
            {
                this.ReportPropertyChanging("WarrantDescription");
                _WarrantDescription = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("WarrantDescription");
            }
        }
        
        /// <summary>
        /// Nullable date with no check against IssueDate or any other date, so an order date later
        /// than the issue date is accepted as set.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _OrderDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> OrderDate
        {
            get
            {
                return _OrderDate;
            }
            set
            {
                this.ReportPropertyChanging("OrderDate");
                _OrderDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OrderDate");
            }
        }
        
        /// <summary>
        /// Held as text only, not as an ID, so nothing in this class ties it to any other record.
        /// </summary>
        private string _OrderedByJudge;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string OrderedByJudge
        {
            get
            {
                return _OrderedByJudge;
            }
            set
            {
                this.ReportPropertyChanging("OrderedByJudge");
                _OrderedByJudge = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OrderedByJudge");
            }
        }
        
        /// <summary>
        /// The whole string is stored as given; the setter does no parsing, splitting or validation
        /// of its content.
        /// </summary>
        private string _ReleaseOptions;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string ReleaseOptions
        {
            get
            {
                return _ReleaseOptions;
            }
            set
            {
                this.ReportPropertyChanging("ReleaseOptions");
                _ReleaseOptions = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ReleaseOptions");
            }
        }
        
        /// <summary>
        /// Nullable decimal, where null stays distinct from a bond of 0.
        /// </summary>
        private global::System.Nullable<decimal> _SetBondAmount;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<decimal> SetBondAmount
        {
            get
            {
                return _SetBondAmount;
            }
            set
            {
                this.ReportPropertyChanging("SetBondAmount");
                // Decimal values pass SetValidValue unchanged and no range check applies, so 0, a
                // negative amount or null are each stored exactly as set.
                _SetBondAmount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SetBondAmount");
            }
        }
        
        /// <summary>
        /// Not derived from OrderDate; the two dates are set separately, and either may be null
        /// while the other has a value.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _IssueDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> IssueDate
        {
            get
            {
                return _IssueDate;
            }
            set
            {
                this.ReportPropertyChanging("IssueDate");
                _IssueDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("IssueDate");
            }
        }
        
        /// <summary>
        /// First of six fields for the party the warrant is issued to: name, two address lines,
        /// city, state and zip. Each is set on its own, so changing the name clears none of the
        /// address fields, and earlier parts stay unless each is reset.
        /// </summary>
        private string _IssuedTo;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IssuedTo
        {
            get
            {
                return _IssuedTo;
            }
            set
            {
                this.ReportPropertyChanging("IssuedTo");
                _IssuedTo = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IssuedTo");
            }
        }
        
        private string _IssuedToAddress;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IssuedToAddress
        {
            get
            {
                return _IssuedToAddress;
            }
            set
            {
                this.ReportPropertyChanging("IssuedToAddress");
                _IssuedToAddress = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IssuedToAddress");
            }
        }
        
        /// <summary>
        /// Second address line. Null and empty stay apart, since the nullable setter stores either
        /// one as given.
        /// </summary>
        private string _IssuedToAddress2;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IssuedToAddress2
        {
            get
            {
                return _IssuedToAddress2;
            }
            set
            {
                this.ReportPropertyChanging("IssuedToAddress2");
                _IssuedToAddress2 = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IssuedToAddress2");
            }
        }
        
        private string _IssuedToAddressCity;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IssuedToAddressCity
        {
            get
            {
                return _IssuedToAddressCity;
            }
            set
            {
                this.ReportPropertyChanging("IssuedToAddressCity");
                _IssuedToAddressCity = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IssuedToAddressCity");
            }
        }
        
        private string _IssuedToAddressState;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IssuedToAddressState
        {
            get
            {
                return _IssuedToAddressState;
            }
            set
            {
                this.ReportPropertyChanging("IssuedToAddressState");
                _IssuedToAddressState = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IssuedToAddressState");
            }
        }
        
        /// <summary>
        /// Held as a string, so a value such as "02134" keeps its leading zero and a hyphenated
        /// nine-digit form fits. No format is checked.
        /// </summary>
        private string _IssuedToAddressZip;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IssuedToAddressZip
        {
            get
            {
                return _IssuedToAddressZip;
            }
            set
            {
                this.ReportPropertyChanging("IssuedToAddressZip");
                _IssuedToAddressZip = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IssuedToAddressZip");
            }
        }
        
        /// <summary>
        /// Start of a second name-and-address group laid out like the IssuedTo group. The two
        /// groups share no fields, so copying one into the other means setting all six properties.
        /// </summary>
        private string _RequestedBy;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string RequestedBy
        {
            get
            {
                return _RequestedBy;
            }
            set
            {
                this.ReportPropertyChanging("RequestedBy");
                _RequestedBy = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RequestedBy");
            }
        }
        
        private string _RequestedByAddress;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string RequestedByAddress
        {
            get
            {
                return _RequestedByAddress;
            }
            set
            {
                this.ReportPropertyChanging("RequestedByAddress");
                _RequestedByAddress = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RequestedByAddress");
            }
        }
        
        private string _RequestedByAddress2;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string RequestedByAddress2
        {
            get
            {
                return _RequestedByAddress2;
            }
            set
            {
                this.ReportPropertyChanging("RequestedByAddress2");
                _RequestedByAddress2 = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RequestedByAddress2");
            }
        }
        
        private string _RequestedByAddressCity;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string RequestedByAddressCity
        {
            get
            {
                return _RequestedByAddressCity;
            }
            set
            {
                this.ReportPropertyChanging("RequestedByAddressCity");
                _RequestedByAddressCity = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RequestedByAddressCity");
            }
        }
        
        /// <summary>
        /// Free text with no list of valid codes, so a two-letter code and a full name are both
        /// accepted.
        /// </summary>
        private string _RequestedByAddressState;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string RequestedByAddressState
        {
            get
            {
                return _RequestedByAddressState;
            }
            set
            {
                this.ReportPropertyChanging("RequestedByAddressState");
                _RequestedByAddressState = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RequestedByAddressState");
            }
        }
        
        private string _RequestedByAddressZip;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string RequestedByAddressZip
        {
            get
            {
                return _RequestedByAddressZip;
            }
            set
            {
                this.ReportPropertyChanging("RequestedByAddressZip");
                _RequestedByAddressZip = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RequestedByAddressZip");
            }
        }
        
        /// <summary>
        /// This date and RelatedEventDescription form a pair but are stored separately; either may
        /// be null while the other is set.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _RelatedEventDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> RelatedEventDate
        {
            get
            {
                return _RelatedEventDate;
            }
            set
            {
                this.ReportPropertyChanging("RelatedEventDate");
                _RelatedEventDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RelatedEventDate");
            }
        }
        
        private string _RelatedEventDescription;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string RelatedEventDescription
        {
            get
            {
                return _RelatedEventDescription;
            }
            set
            {
                this.ReportPropertyChanging("RelatedEventDescription");
                _RelatedEventDescription = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("RelatedEventDescription");
            }
        }
        
        /// <summary>
        /// The status code and its description are independent fields. Setting the code neither
        /// looks up nor changes StatusDescription, so the two can disagree unless both are set
        /// together.
        /// </summary>
        private string _StatusCode;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string StatusCode
        {
            get
            {
                return _StatusCode;
            }
            set
            {
                this.ReportPropertyChanging("StatusCode");
                _StatusCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("StatusCode");
            }
        }
        
        private string _StatusDescription;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string StatusDescription
        {
            get
            {
                return _StatusDescription;
            }
            set
            {
                this.ReportPropertyChanging("StatusDescription");
                _StatusDescription = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("StatusDescription");
            }
        }
        
        /// <summary>
        /// Creation and modification dates are ordinary settable values. None of these setters
        /// stamps them, and setting another property does not update ModifyDate.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                this.ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }
        
        /// <summary>
        /// No ordering against CreateDate is enforced, so a ModifyDate earlier than CreateDate is
        /// stored as given.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                this.ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }
        
        /// <summary>
        /// Nullable date; a date in the future, or one after IssueDate, is not rejected here.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _DateOfBirth;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> DateOfBirth
        {
            get
            {
                return _DateOfBirth;
            }
            set
            {
                this.ReportPropertyChanging("DateOfBirth");
                _DateOfBirth = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DateOfBirth");
            }
        }
        
        /// <summary>
        /// The descriptive fields from here down to Race are free text. None of their setters
        /// limits values to a fixed set, so spelling and case are stored exactly as given.
        /// </summary>
        private string _Gender;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Gender
        {
            get
            {
                return _Gender;
            }
            set
            {
                this.ReportPropertyChanging("Gender");
                _Gender = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Gender");
            }
        }
        
        private string _HairColor;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string HairColor
        {
            get
            {
                return _HairColor;
            }
            set
            {
                this.ReportPropertyChanging("HairColor");
                _HairColor = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("HairColor");
            }
        }
        
        private string _EyeColor;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string EyeColor
        {
            get
            {
                return _EyeColor;
            }
            set
            {
                this.ReportPropertyChanging("EyeColor");
                _EyeColor = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("EyeColor");
            }
        }
        
        /// <summary>
        /// Stored as a string with no format check, so values with or without dashes are kept
        /// exactly as set, and two warrants may hold the same value.
        /// </summary>
        private string _SSN;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string SSN
        {
            get
            {
                return _SSN;
            }
            set
            {
                this.ReportPropertyChanging("SSN");
                _SSN = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SSN");
            }
        }
        
        /// <summary>
        /// The license number, state and class are three independent strings; for example, a number
        /// with no state is accepted.
        /// </summary>
        private string _DriversLicenseNumber;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DriversLicenseNumber
        {
            get
            {
                return _DriversLicenseNumber;
            }
            set
            {
                this.ReportPropertyChanging("DriversLicenseNumber");
                _DriversLicenseNumber = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DriversLicenseNumber");
            }
        }
        
        private string _DriversLicenseState;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DriversLicenseState
        {
            get
            {
                return _DriversLicenseState;
            }
            set
            {
                this.ReportPropertyChanging("DriversLicenseState");
                _DriversLicenseState = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DriversLicenseState");
            }
        }
        
        private string _DriversLicenseClass;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DriversLicenseClass
        {
            get
            {
                return _DriversLicenseClass;
            }
            set
            {
                this.ReportPropertyChanging("DriversLicenseClass");
                _DriversLicenseClass = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DriversLicenseClass");
            }
        }
        
        /// <summary>
        /// Height and Weight are strings, not numbers. No unit is implied, and no arithmetic or
        /// range check can be done on them without parsing them first.
        /// </summary>
        private string _Height;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Height
        {
            get
            {
                return _Height;
            }
            set
            {
                this.ReportPropertyChanging("Height");
                _Height = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Height");
            }
        }
        
        private string _Weight;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Weight
        {
            get
            {
                return _Weight;
            }
            set
            {
                this.ReportPropertyChanging("Weight");
                _Weight = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Weight");
            }
        }
        
        private string _IdentifyingCharacteristics;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IdentifyingCharacteristics
        {
            get
            {
                return _IdentifyingCharacteristics;
            }
            set
            {
                this.ReportPropertyChanging("IdentifyingCharacteristics");
                _IdentifyingCharacteristics = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IdentifyingCharacteristics");
            }
        }
        
        private string _Race;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Race
        {
            get
            {
                return _Race;
            }
            set
            {
                this.ReportPropertyChanging("Race");
                _Race = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Race");
            }
        }
        
        private string _CountryOfBirth;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string CountryOfBirth
        {
            get
            {
                return _CountryOfBirth;
            }
            set
            {
                this.ReportPropertyChanging("CountryOfBirth");
                _CountryOfBirth = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("CountryOfBirth");
            }
        }
        
        /// <summary>
        /// Held as text rather than a bool, so null, an empty string and any spelled-out answer are
        /// all distinct stored values. Callers comparing it must agree on exact spelling and case.
        /// </summary>
        private string _USCitizen;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string USCitizen
        {
            get
            {
                return _USCitizen;
            }
            set
            {
                this.ReportPropertyChanging("USCitizen");
                _USCitizen = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("USCitizen");
            }
        }
        
        /// <summary>
        /// The class holds no separate yes/no flag for this; whatever null or an empty string means
        /// is left to callers.
        /// </summary>
        private string _NeedsInterpreterLanguage;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string NeedsInterpreterLanguage
        {
            get
            {
                return _NeedsInterpreterLanguage;
            }
            set
            {
                this.ReportPropertyChanging("NeedsInterpreterLanguage");
                _NeedsInterpreterLanguage = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("NeedsInterpreterLanguage");
            }
        }
        
        /// <summary>
        /// Last property of the type. A new scalar added after it needs the same attribute pair and
        /// the same Changing, SetValidValue, Changed sequence, with a name string matching the
        /// model, or it will not be tracked and serialized like the rest.
        /// </summary>
        private string _IssuingAgencyName;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string IssuingAgencyName
        {
            get
            {
                return _IssuingAgencyName;
            }
            set
            {
                this.ReportPropertyChanging("IssuingAgencyName");
                _IssuingAgencyName = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("IssuingAgencyName");
            }
        }

        #endregion

    }
}
