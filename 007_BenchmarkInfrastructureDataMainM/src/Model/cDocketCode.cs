/*
 * Maps one docket code row onto an Entity Framework entity with an integer key, many nullable
 * scalar settings and two related collections. Each scalar setter brackets its store between
 * ReportPropertyChanging and ReportPropertyChanged, so the change tracker and property-change
 * listeners are told before and after the value moves. Only the key setter skips that sequence
 * when the new value equals the old one. Values pass through StructuralObject.SetValidValue, which
 * for the nullable columns here lets null through. The two navigation properties hold no field of
 * their own: they read and attach collections kept by the entity's RelationshipManager under named
 * foreign-key associations.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cDocketCode")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cDocketCode : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cDocketCode object.
        /// </summary>
        /// <param name="docketCodeID">Initial value of the DocketCodeID property.</param>
        public static cDocketCode CreatecDocketCode(int docketCodeID)
        {
            // Builds a detached entity with only the key assigned; every other scalar stays null.
            // The object initializer runs the DocketCodeID setter, so its equality guard applies.
            // CreatecDocketCode(0) matches the field's default of 0 and raises no notifications.
            // CreatecDocketCode(7) reports a change from 0 to 7 on an object that is not yet
            // attached to any context.
            return new cDocketCode(){DocketCodeID = docketCodeID};
        }
        #endregion
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int DocketCodeID
        {
            get
            {
                // Reading the key returns the field directly, with no notification and no database
                // access.
                return _DocketCodeID;
            }
            set
            {
                // Comparing first makes assigning the key its current value a no-op with no
                // notifications, so copying a key back onto the same entity leaves the change
                // tracker undisturbed. Any differing value, including 0 or a negative number, goes
                // through the full notify-and-store sequence.
                if (_DocketCodeID != value)
                {
                    // Reporting before the store lets the change tracker and PropertyChanging
                    // listeners read the old key while it is still in the field. Moving this call
                    // after the assignment would leave them seeing only the new value.
                    ReportPropertyChanging("DocketCodeID");
                    // For a non-nullable int, SetValidValue hands back its argument, so the value
                    // is stored as given. Zero and negative keys are not rejected at this point.
                    _DocketCodeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // Raised only once the field holds the new key, so PropertyChanged handlers
                    // that read DocketCodeID get the updated number.
                    ReportPropertyChanged("DocketCodeID");
                }
            }
        }
        /// <summary>
        /// Backing store for the key. An entity whose key was never set holds 0, which the guard
        /// above treats like any other value.
        /// </summary>
        private int _DocketCodeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DocketCode
        {
            // Like every scalar getter in this class, this returns the backing field unchanged, so
            // reading a property never marks the entity modified.
            get
            {
                return _DocketCode;
            }
            set
            {
                // Unlike the key, this setter has no equality check. Assigning the same text again
                // still sends both notifications, so a tracked entity can be reported as changed
                // even when the stored value is identical. Every non-key setter below follows the
                // same pattern.
                ReportPropertyChanging("DocketCode");
                // Passing true as the nullable flag lets SetValidValue accept null, matching
                // IsNullable=true on the attribute; with false it would throw on null. Empty
                // strings and text of any length pass straight through, because no length or
                // content checks happen here.
                _DocketCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DocketCode");
            }
        }
        /// <summary>
        /// Null until assigned or loaded; nothing here supplies a default code.
        /// </summary>
        private string _DocketCode;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DocketText
        {
            get
            {
                return _DocketText;
            }
            set
            {
                ReportPropertyChanging("DocketText");
                // Stored exactly as given, so leading or trailing spaces reach the column
                // unchanged.
                _DocketText = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DocketText");
            }
        }
        private string _DocketText;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DocketDateDefault
        {
            get
            {
                return _DocketDateDefault;
            }
            set
            {
                ReportPropertyChanging("DocketDateDefault");
                // This value is typed as string, not DateTime, so no parsing or date validation
                // happens here. Any text, including an empty string, is accepted and stored as is.
                _DocketDateDefault = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DocketDateDefault");
            }
        }
        private string _DocketDateDefault;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Category
        {
            get
            {
                return _Category;
            }
            set
            {
                ReportPropertyChanging("Category");
                // Category is free text in this class. No lookup against allowed values is made,
                // so "A", "a" and "A " are stored as three distinct values.
                _Category = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Category");
            }
        }
        private string _Category;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> AutoDocket
        {
            get
            {
                return _AutoDocket;
            }
            set
            {
                ReportPropertyChanging("AutoDocket");
                // A Nullable<bool> has three states: true, false and null. Code reading AutoDocket
                // must choose how to treat null. For example, AutoDocket == true is false both for
                // false and for null, while AutoDocket != false is true for null.
                _AutoDocket = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoDocket");
            }
        }
        /// <summary>
        /// Null here means no value was set or loaded; this class never collapses it to false.
        /// </summary>
        private global::System.Nullable<bool> _AutoDocket;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> OneOccurrenceOnly
        {
            get
            {
                return _OneOccurrenceOnly;
            }
            set
            {
                ReportPropertyChanging("OneOccurrenceOnly");
                // For a nullable value type, SetValidValue returns its argument, so null is kept
                // as null rather than being turned into false.
                _OneOccurrenceOnly = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OneOccurrenceOnly");
            }
        }
        private global::System.Nullable<bool> _OneOccurrenceOnly;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DefaultImage
        {
            get
            {
                return _DefaultImage;
            }
            set
            {
                ReportPropertyChanging("DefaultImage");
                // DefaultImage is only text. Nothing here checks that it names an existing image.
                _DefaultImage = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefaultImage");
            }
        }
        private string _DefaultImage;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string TemplateKey
        {
            get
            {
                return _TemplateKey;
            }
            set
            {
                ReportPropertyChanging("TemplateKey");
                // TemplateKey is stored verbatim. It is not resolved to anything in this class, so
                // an unknown key is accepted.
                _TemplateKey = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TemplateKey");
            }
        }
        private string _TemplateKey;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RADTableName
        {
            get
            {
                return _RADTableName;
            }
            set
            {
                ReportPropertyChanging("RADTableName");
                // RADTableName and RADDependentFieldName are plain strings. Nothing here checks
                // that they name real tables or fields, or that the two agree with each other.
                _RADTableName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RADTableName");
            }
        }
        private string _RADTableName;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RADDependentFieldName
        {
            get
            {
                return _RADDependentFieldName;
            }
            set
            {
                ReportPropertyChanging("RADDependentFieldName");
                _RADDependentFieldName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RADDependentFieldName");
            }
        }
        private string _RADDependentFieldName;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> Active
        {
            get
            {
                return _Active;
            }
            set
            {
                ReportPropertyChanging("Active");
                // A null Active is distinct from false. A filter such as Active == true excludes
                // rows where the flag was never set, as well as rows where it is false.
                _Active = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
            }
        }
        private global::System.Nullable<bool> _Active;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RecordingDocTypeCode
        {
            get
            {
                return _RecordingDocTypeCode;
            }
            set
            {
                ReportPropertyChanging("RecordingDocTypeCode");
                // RecordingDocTypeCode is free text with no lookup or format check, so any string
                // or null is accepted.
                _RecordingDocTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RecordingDocTypeCode");
            }
        }
        private string _RecordingDocTypeCode;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> SequenceOffset
        {
            get
            {
                return _SequenceOffset;
            }
            set
            {
                ReportPropertyChanging("SequenceOffset");
                // SequenceOffset accepts any int or null with no range check, so negative offsets
                // and int.MaxValue are stored as given. Arithmetic lifts through Nullable:
                // SequenceOffset + 1 is 6 for an offset of 5, but null when the offset is null.
                _SequenceOffset = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SequenceOffset");
            }
        }
        private global::System.Nullable<int> _SequenceOffset;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<short> DefaultHideFromWeb
        {
            get
            {
                return _DefaultHideFromWeb;
            }
            set
            {
                ReportPropertyChanging("DefaultHideFromWeb");
                // DefaultHideFromWeb is a nullable short, not a bool, so values other than 0 and
                // 1, such as 2 or -1, are accepted. Code reading it must decide which numbers
                // count as hidden and how to treat null.
                _DefaultHideFromWeb = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultHideFromWeb");
            }
        }
        private global::System.Nullable<short> _DefaultHideFromWeb;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DocketCodeGroup
        {
            get
            {
                return _DocketCodeGroup;
            }
            set
            {
                ReportPropertyChanging("DocketCodeGroup");
                // DocketCodeGroup is free text like Category. Grouping by it treats differently
                // spelled values as separate groups.
                _DocketCodeGroup = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DocketCodeGroup");
            }
        }
        private string _DocketCodeGroup;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> CaseReOpen
        {
            get
            {
                return _CaseReOpen;
            }
            set
            {
                ReportPropertyChanging("CaseReOpen");
                // CaseReOpen is an independent nullable flag. Setting it does not touch any
                // related case dockets.
                _CaseReOpen = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseReOpen");
            }
        }
        private global::System.Nullable<bool> _CaseReOpen;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> DisburseFunds
        {
            get
            {
                return _DisburseFunds;
            }
            set
            {
                ReportPropertyChanging("DisburseFunds");
                // DisburseFunds and DisburseGarnishmentFunds are separate nullable flags. No code
                // here keeps them consistent with each other, so both, either or neither may be
                // true.
                _DisburseFunds = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisburseFunds");
            }
        }
        private global::System.Nullable<bool> _DisburseFunds;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string RightName
        {
            get
            {
                return _RightName;
            }
            set
            {
                ReportPropertyChanging("RightName");
                // RightName is stored as plain text. No check is made that it matches anything
                // defined elsewhere.
                _RightName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RightName");
            }
        }
        private string _RightName;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> AssignReferenceNumbers
        {
            get
            {
                return _AssignReferenceNumbers;
            }
            set
            {
                ReportPropertyChanging("AssignReferenceNumbers");
                // AssignReferenceNumbers is a tri-state flag. Assigning it does not generate or
                // alter any reference number on this entity.
                _AssignReferenceNumbers = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignReferenceNumbers");
            }
        }
        private global::System.Nullable<bool> _AssignReferenceNumbers;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> AutoPrintDocketLabel
        {
            get
            {
                return _AutoPrintDocketLabel;
            }
            set
            {
                ReportPropertyChanging("AutoPrintDocketLabel");
                // AutoPrintDocketLabel and PromptForExpectedPageCount are independent tri-state
                // flags. Null on either is left for readers to interpret.
                _AutoPrintDocketLabel = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoPrintDocketLabel");
            }
        }
        private global::System.Nullable<bool> _AutoPrintDocketLabel;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> PromptForExpectedPageCount
        {
            get
            {
                return _PromptForExpectedPageCount;
            }
            set
            {
                ReportPropertyChanging("PromptForExpectedPageCount");
                _PromptForExpectedPageCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PromptForExpectedPageCount");
            }
        }
        private global::System.Nullable<bool> _PromptForExpectedPageCount;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> ERecord
        {
            get
            {
                return _ERecord;
            }
            set
            {
                ReportPropertyChanging("ERecord");
                // ERecord and ERecordWithCertification are set separately. Turning one on does not
                // change the other, so any combination, including nulls, can be stored.
                _ERecord = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ERecord");
            }
        }
        private global::System.Nullable<bool> _ERecord;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> ICPEnabled
        {
            get
            {
                return _ICPEnabled;
            }
            set
            {
                ReportPropertyChanging("ICPEnabled");
                // ICPEnabled follows the same nullable-flag rules as the other bool properties.
                // Null is not false.
                _ICPEnabled = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ICPEnabled");
            }
        }
        private global::System.Nullable<bool> _ICPEnabled;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string CCISDocketCode
        {
            get
            {
                return _CCISDocketCode;
            }
            set
            {
                ReportPropertyChanging("CCISDocketCode");
                // CCISDocketCode is a second code string held beside DocketCode. No link or
                // uniqueness between the two is enforced here.
                _CCISDocketCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISDocketCode");
            }
        }
        private string _CCISDocketCode;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ImageLocationID
        {
            get
            {
                return _ImageLocationID;
            }
            set
            {
                ReportPropertyChanging("ImageLocationID");
                // ImageLocationID is a bare nullable int with no matching navigation property in
                // this class. Setting it neither loads nor checks a related row.
                _ImageLocationID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ImageLocationID");
            }
        }
        private global::System.Nullable<int> _ImageLocationID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                // CreateByUserID, CreateDate, ModifyByUserID and ModifyDate are ordinary settable
                // properties. Nothing in this class stamps them, so callers must assign them for
                // them to hold values.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<int> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                // The DateTime is stored as given, with its Kind unchanged. No conversion between
                // local time and UTC happens here, so mixing the two produces inconsistent stored
                // times.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private global::System.Nullable<int> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                // ModifyDate is not updated when other properties change. The notifications fired
                // by other setters do not touch this field.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string GeneralDescription
        {
            get
            {
                return _GeneralDescription;
            }
            set
            {
                ReportPropertyChanging("GeneralDescription");
                // GeneralDescription accepts null and text of any length. Any limit exists only in
                // the database column.
                _GeneralDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("GeneralDescription");
            }
        }
        private string _GeneralDescription;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> DontSendToRedaction
        {
            get
            {
                return _DontSendToRedaction;
            }
            set
            {
                ReportPropertyChanging("DontSendToRedaction");
                // DontSendToRedaction is a tri-state flag. A reader that tests for true treats
                // null the same as false.
                _DontSendToRedaction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DontSendToRedaction");
            }
        }
        private global::System.Nullable<bool> _DontSendToRedaction;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> DisburseGarnishmentFunds
        {
            get
            {
                return _DisburseGarnishmentFunds;
            }
            set
            {
                ReportPropertyChanging("DisburseGarnishmentFunds");
                _DisburseGarnishmentFunds = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisburseGarnishmentFunds");
            }
        }
        private global::System.Nullable<bool> _DisburseGarnishmentFunds;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> ERecordWithCertification
        {
            get
            {
                return _ERecordWithCertification;
            }
            set
            {
                ReportPropertyChanging("ERecordWithCertification");
                _ERecordWithCertification = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ERecordWithCertification");
            }
        }
        private global::System.Nullable<bool> _ERecordWithCertification;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string AutoDispositionType
        {
            get
            {
                return _AutoDispositionType;
            }
            set
            {
                ReportPropertyChanging("AutoDispositionType");
                // AutoDispositionType is free text, not an enum, so any string, including an empty
                // one, is accepted without mapping to a known type.
                _AutoDispositionType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AutoDispositionType");
            }
        }
        private string _AutoDispositionType;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> NonActivity
        {
            get
            {
                return _NonActivity;
            }
            set
            {
                ReportPropertyChanging("NonActivity");
                // NonActivity and VORRequired are independent nullable flags with no interplay
                // enforced in this class.
                _NonActivity = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("NonActivity");
            }
        }
        private global::System.Nullable<bool> _NonActivity;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> VORRequired
        {
            get
            {
                return _VORRequired;
            }
            set
            {
                ReportPropertyChanging("VORRequired");
                _VORRequired = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VORRequired");
            }
        }
        private global::System.Nullable<bool> _VORRequired;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Book_Type
        {
            get
            {
                return _Book_Type;
            }
            set
            {
                ReportPropertyChanging("Book_Type");
                // Book_Type is free text. No link to the sequence-number IDs below is checked.
                _Book_Type = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Book_Type");
            }
        }
        private string _Book_Type;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> Book_SequenceNumberID
        {
            get
            {
                return _Book_SequenceNumberID;
            }
            set
            {
                ReportPropertyChanging("Book_SequenceNumberID");
                // Book_SequenceNumberID and Page_SequenceNumberID are plain nullable ints, not
                // navigation properties. Changing them triggers no relationship updates and loads
                // no related row.
                _Book_SequenceNumberID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Book_SequenceNumberID");
            }
        }
        private global::System.Nullable<int> _Book_SequenceNumberID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> Page_SequenceNumberID
        {
            get
            {
                return _Page_SequenceNumberID;
            }
            set
            {
                ReportPropertyChanging("Page_SequenceNumberID");
                _Page_SequenceNumberID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Page_SequenceNumberID");
            }
        }
        private global::System.Nullable<int> _Page_SequenceNumberID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> MaxPageNumber
        {
            get
            {
                return _MaxPageNumber;
            }
            set
            {
                ReportPropertyChanging("MaxPageNumber");
                // MaxPageNumber is not compared against any page or sequence value here. Zero,
                // negatives and null are all accepted.
                _MaxPageNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("MaxPageNumber");
            }
        }
        private global::System.Nullable<int> _MaxPageNumber;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> OCROnly
        {
            get
            {
                return _OCROnly;
            }
            set
            {
                ReportPropertyChanging("OCROnly");
                // OCROnly is a tri-state flag like the others. Null stays null and is not turned
                // into false.
                _OCROnly = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OCROnly");
            }
        }
        private global::System.Nullable<bool> _OCROnly;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string PromptDialogue
        {
            get
            {
                return _PromptDialogue;
            }
            set
            {
                ReportPropertyChanging("PromptDialogue");
                // The last scalar property. Like the other strings, it accepts null and any text,
                // and it always sends both notifications.
                _PromptDialogue = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PromptDialogue");
            }
        }
        /// <summary>
        /// Null until assigned or loaded.
        /// </summary>
        private string _PromptDialogue;
        #endregion
    
        #region Navigation Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblAutoDocketField_tblDocketCode", "tblAutoDocketField")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cAutoDocketField> AutoDocketFields
        {
            // XmlIgnore and SoapIgnore keep this collection out of XML and SOAP serialization,
            // while DataMember keeps it in data-contract serialization, where IsReference on the
            // class lets shared or cyclic references round-trip.
            get
            {
                // The collection is owned by the RelationshipManager, not by a field in this
                // class. It is looked up by the namespace-qualified association name plus the
                // target role name, and both strings must match the model's association exactly or
                // the lookup fails. Adding an entity to the returned collection links it to this
                // docket code through that association.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cAutoDocketField>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAutoDocketField_tblDocketCode", "tblAutoDocketField");
            }
            set
            {
                // A null assignment is ignored. Setting the property to null neither clears
                // existing links nor throws. A non-null collection goes to
                // InitializeRelatedCollection, which attaches it as this end of the association;
                // this is the path data-contract deserialization uses to restore the collection.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cAutoDocketField>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAutoDocketField_tblDocketCode", "tblAutoDocketField", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseDocket_tblDocketCode", "cCaseDocket")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCaseDocket> CaseDockets
        {
            get
            {
                // Same lookup as AutoDocketFields, but for the case docket association. The role
                // name here is cCaseDocket while the other uses tblAutoDocketField, and each must
                // match its own association end in the model metadata.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblDocketCode", "cCaseDocket");
            }
            set
            {
                // As with AutoDocketFields, null is skipped silently, and only a non-null
                // collection is attached through InitializeRelatedCollection under this
                // association and role.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCaseDocket>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblDocketCode", "cCaseDocket", value);
                }
            }
        }
        #endregion
    }
    
    #endregion
    
}
