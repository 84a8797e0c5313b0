/*
 * Holds one lookup entry as an Entity Framework EntityObject. Each entry has a code and
 * description grouped by LookupGroup and LookupKey, along with a display order, an active flag,
 * several alternative code columns, and creation and modification audit fields. The factory needs
 * only the key, because LookupID is the one non-nullable property, and every other value starts as
 * null. Each setter reports the change to the change tracker around the field write, and only the
 * key setter first checks for an unchanged value. The class declares no navigation properties.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cLookup")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public class cLookup : global::System.Data.Objects.DataClasses.EntityObject {
        /// <summary>
        /// Backing field for the entity key. It is 0 until the factory or the setter assigns it.
        /// </summary>
        private int _LookupID;
        
        /// <summary>
        /// Nullable string; no uniqueness or format rule is kept in this class.
        /// </summary>
        private string _Code;
        
        private string _Description;
        
        /// <summary>
        /// The group and key strings are independent nullable values. This class does not enforce
        /// that any pair of them is unique.
        /// </summary>
        private string _LookupGroup;
        
        private string _LookupKey;
        
        /// <summary>
        /// Held as a string, not a bool, so any text, including null, is accepted.
        /// </summary>
        private string _UseDescription;
        
        /// <summary>
        /// Nullable, so entries can exist without an order value, and nothing here prevents two
        /// entries from sharing one.
        /// </summary>
        private global::System.Nullable<int> _DisplayOrder;
        
        /// <summary>
        /// The alternative code columns, from here through _SRSCode plus _CCISCode and
        /// _CCOCSubType, are separate nullable strings. The class keeps no rule tying them to Code
        /// or to each other.
        /// </summary>
        private string _OBTSCode;
        
        private string _TCATSCode;
        
        private string _SRSCode;
        
        /// <summary>
        /// Three-state: true, false, or null when no flag is stored.
        /// </summary>
        private global::System.Nullable<bool> _Active;
        
        private global::System.Nullable<int> _CreateByUserID;
        
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        
        private global::System.Nullable<int> _ModifyByUserID;
        
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        
        /// <summary>
        /// Another three-state nullable flag, set independently of Active.
        /// </summary>
        private global::System.Nullable<bool> _ICPEnabled;
        
        private string _CCISCode;
        
        private string _CCOCSubType;
        #region Factory Method
        
        /// <summary>
        /// Create a new cLookup object.
        /// </summary>
        /// <param name="lookupID">Initial value of the LookupID property.</param>
        public static cLookup CreatecLookup(int lookupID) {
            // For example, CreatecLookup(3) returns an entry with LookupID 3 and every string,
            // flag and date null. CreatecLookup(0) leaves the key at 0 without notifications,
            // because the guarded setter sees no change.
            cLookup cLookup = new cLookup();
            // Assigning through the property rather than the field lets the change tracker hear of
            // the new key.
            cLookup.LookupID = lookupID;
            return cLookup;
        }
        #endregion
        
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int LookupID {
            get {
                return _LookupID;
            }
            set {
                // Only this setter returns early when the value is unchanged. Every other setter
                // below reports even an identical assignment.
                if (_LookupID != value) {
                    // Changing is reported before the write so the tracker can still read the old
                    // key, and Changed is reported after the write.
                    ReportPropertyChanging("LookupID");
                    _LookupID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("LookupID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Code {
            get {
                return _Code;
            }
            set {
                ReportPropertyChanging("Code");
                // The true argument lets null through, matching IsNullable=true; with false,
                // SetValidValue would reject null.
                _Code = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Code");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Description {
            get {
                return _Description;
            }
            set {
                ReportPropertyChanging("Description");
                // Free-text description with null allowed and no length check in this setter.
                _Description = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string LookupGroup {
            get {
                return _LookupGroup;
            }
            set {
                ReportPropertyChanging("LookupGroup");
                // Stored as given; nothing here trims the text or changes its case, so grouping by
                // this value depends on exact text.
                _LookupGroup = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LookupGroup");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string LookupKey {
            get {
                return _LookupKey;
            }
            set {
                ReportPropertyChanging("LookupKey");
                // Like LookupGroup, this value is stored as given, with null allowed.
                _LookupKey = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LookupKey");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string UseDescription {
            get {
                return _UseDescription;
            }
            set {
                ReportPropertyChanging("UseDescription");
                // Accepts any string, including null.
                _UseDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UseDescription");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> DisplayOrder {
            get {
                return _DisplayOrder;
            }
            set {
                ReportPropertyChanging("DisplayOrder");
                // Null and any int are accepted. There is no range or ordering check here, so
                // negative or duplicate values pass.
                _DisplayOrder = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisplayOrder");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string OBTSCode {
            get {
                return _OBTSCode;
            }
            set {
                ReportPropertyChanging("OBTSCode");
                // Stored as given, with null allowed and no check against the other code columns.
                _OBTSCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OBTSCode");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string TCATSCode {
            get {
                return _TCATSCode;
            }
            set {
                ReportPropertyChanging("TCATSCode");
                // Same handling as OBTSCode: a nullable string with no validation beyond
                // nullability.
                _TCATSCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TCATSCode");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string SRSCode {
            get {
                return _SRSCode;
            }
            set {
                ReportPropertyChanging("SRSCode");
                // Same handling as the other code columns.
                _SRSCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SRSCode");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> Active {
            get {
                return _Active;
            }
            set {
                ReportPropertyChanging("Active");
                // Setting null clears the flag to "no value stored" rather than to false.
                _Active = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                ReportPropertyChanging("CreateByUserID");
                // The creating user is optional and is set only when assigned.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                ReportPropertyChanging("CreateDate");
                // The creation time comes from the caller or the loaded row; the setter does not
                // read the clock.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                ReportPropertyChanging("ModifyByUserID");
                // Not updated automatically when other properties change; it changes only when
                // assigned.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                ReportPropertyChanging("ModifyDate");
                // Like ModifyByUserID, this value changes only on assignment.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> ICPEnabled {
            get {
                return _ICPEnabled;
            }
            set {
                ReportPropertyChanging("ICPEnabled");
                // Accepts null, true or false, independently of Active.
                _ICPEnabled = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ICPEnabled");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CCISCode {
            get {
                return _CCISCode;
            }
            set {
                ReportPropertyChanging("CCISCode");
                // A nullable code column handled like the other code strings.
                _CCISCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISCode");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CCOCSubType {
            get {
                return _CCOCSubType;
            }
            set {
                ReportPropertyChanging("CCOCSubType");
                // The last property of the entity; a nullable string with no further validation,
                // reported like every other non-key setter.
                _CCOCSubType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCOCSubType");
            }
        }
        #endregion
    }
}
