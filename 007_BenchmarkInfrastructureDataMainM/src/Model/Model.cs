/*
 * Declares four Entity Framework entity classes, cAgencyJurisdiction, cAgencyStatute, cAudit and
 * cAutoAssignAttorneyGroup, whose properties each hold one column value in a private field. Every
 * setter runs the same sequence: a partial Changing hook, ReportPropertyChanging, a write through
 * StructuralObject.SetValidValue, ReportPropertyChanged, then a partial Changed hook, so the
 * object context's change tracker and any PropertyChanging/PropertyChanged listeners see each
 * assignment. Only the int key setters compare against the current value first and skip the
 * sequence when nothing differs. cAgencyJurisdiction and cAgencyStatute also reach a related
 * cParty or cStatute through the RelationshipManager, with no field of their own for it. Each
 * static Create method sets just the key.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    using System;
    using System.ComponentModel;
    using System.Data.Objects;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cAgencyJurisdiction")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cAgencyJurisdiction : EntityObject {
        /// <summary>
        /// Create a new cAgencyJurisdiction object.
        /// </summary>
        /// <param name="agencyJurisdictionID">Initial value of the AgencyJurisdictionID property.</param>
        public static cAgencyJurisdiction CreatecAgencyJurisdiction(int agencyJurisdictionID) {
            // Uses the parameterless constructor, so every nullable column starts as null, Party
            // is empty, and the new object belongs to no context until a caller attaches or adds
            // it.
            cAgencyJurisdiction cAgencyJurisdiction = new cAgencyJurisdiction();
            // The key is assigned through the property, not the field; for agencyJurisdictionID 0
            // the setter compares 0 with the default 0 and does nothing, while for 7 it runs the
            // hooks and reports and stores 7.
            cAgencyJurisdiction.AgencyJurisdictionID = agencyJurisdictionID;
            // Only the key is filled in; AgencyID, JurisdictionID, the create and modify columns,
            // DefaultJurisdiction and Party stay unset until the caller assigns them.
            return cAgencyJurisdiction;
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int AgencyJurisdictionID {
            // Returns the stored key as is; it reads 0 until a value has been assigned through the
            // factory or the setter.
            get {
                return this._AgencyJurisdictionID;
            }
            set {
                // This equality guard exists only on the key setters. Reassigning the current key,
                // for example 7 over 7, skips both hooks and both reports, so no change is
                // recorded; Entity Framework refuses a real key change on an entity it already
                // tracks, and the guard keeps a harmless reassignment from reaching that check.
                if ((this._AgencyJurisdictionID != value)) {
                    // Runs before anything is reported, so the hook sees the incoming value while
                    // the field still holds the old one.
                    this.OnAgencyJurisdictionIDChanging(value);
                    // Has to come before the field write so the change tracker can capture the
                    // value being replaced; it also raises PropertyChanging.
                    this.ReportPropertyChanging("AgencyJurisdictionID");
                    // For a plain int there is nothing SetValidValue can reject, so the value
                    // passes through unchanged.
                    this._AgencyJurisdictionID = StructuralObject.SetValidValue(value);
                    // Closes the pair opened by ReportPropertyChanging; the tracker records the
                    // property as changed and PropertyChanged fires with the new value already in
                    // the field.
                    this.ReportPropertyChanged("AgencyJurisdictionID");
                    // Runs last, after listeners have been notified, so the hook sees the
                    // committed value.
                    this.OnAgencyJurisdictionIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing store for the key; within this class it is read and written only through
        /// AgencyJurisdictionID, so every change passes the guard and the reports.
        /// </summary>
        private int _AgencyJurisdictionID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> AgencyID {
            get {
                // Returns null when the column has no value, so callers must check HasValue before
                // reading Value.
                return this._AgencyID;
            }
            // Unlike the key, there is no equality test: assigning 3 over 3, or null over null,
            // still runs both hooks and both reports, so the change is reported even when nothing
            // differs.
            set {
                this.OnAgencyIDChanging(value);
                this.ReportPropertyChanging("AgencyID");
                // SetValidValue on a Nullable<int> accepts null as well as any number, so no input
                // is rejected at this step.
                this._AgencyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AgencyID");
                this.OnAgencyIDChanged();
            }
        }
        /// <summary>
        /// Starts as null for an object built by the factory, since the factory touches only the
        /// key.
        /// </summary>
        private Nullable<int> _AgencyID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> JurisdictionID {
            get {
                return this._JurisdictionID;
            }
            set {
                // Setting JurisdictionID only updates this field and the notifications; it changes
                // no relationship, as Party is the only navigation in this class.
                this.OnJurisdictionIDChanging(value);
                this.ReportPropertyChanging("JurisdictionID");
                this._JurisdictionID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("JurisdictionID");
                this.OnJurisdictionIDChanged();
            }
        }
        /// <summary>
        /// Holds null or an id; nothing in this class checks that the id exists anywhere.
        /// </summary>
        private Nullable<int> _JurisdictionID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return this._CreateByUserID;
            }
            set {
                // Nothing in this class fills this column automatically; the value is whatever a
                // caller or a loaded row supplies.
                this.OnCreateByUserIDChanging(value);
                this.ReportPropertyChanging("CreateByUserID");
                this._CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
                this.OnCreateByUserIDChanged();
            }
        }
        /// <summary>
        /// Null until assigned, including on every object made by CreatecAgencyJurisdiction.
        /// </summary>
        private Nullable<int> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return this._CreateDate;
            }
            set {
                // The hook receives the new Nullable<DateTime> before it is stored, so it can
                // compare it with CreateDate, which still holds the previous value at this point.
                this.OnCreateDateChanging(value);
                this.ReportPropertyChanging("CreateDate");
                // SetValidValue passes null and any DateTime through as given; no time zone
                // conversion or rounding is done here.
                this._CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
                this.OnCreateDateChanged();
            }
        }
        /// <summary>
        /// Null until set; a null here means no date is stored.
        /// </summary>
        private Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get {
                return this._ModifyByUserID;
            }
            set {
                this.OnModifyByUserIDChanging(value);
                this.ReportPropertyChanging("ModifyByUserID");
                // Same sequence as the other nullable columns; nothing here ties ModifyByUserID to
                // ModifyDate, so each must be assigned separately.
                this._ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
                this.OnModifyByUserIDChanged();
            }
        }
        private Nullable<int> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return this._ModifyDate;
            }
            set {
                this.OnModifyDateChanging(value);
                this.ReportPropertyChanging("ModifyDate");
                // Assigning ModifyDate does not touch ModifyByUserID or any other column; the two
                // are independent fields.
                this._ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
                this.OnModifyDateChanged();
            }
        }
        /// <summary>
        /// Holds null or a DateTime; it is not stamped automatically when other properties change.
        /// </summary>
        private Nullable<global::System.DateTime> _ModifyDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> DefaultJurisdiction {
            get {
                // Has three states, true, false or null; a null is not false, so code that needs a
                // plain bool must choose a default, such as GetValueOrDefault(), which turns null
                // into false.
                return this._DefaultJurisdiction;
            }
            set {
                this.OnDefaultJurisdictionChanging(value);
                this.ReportPropertyChanging("DefaultJurisdiction");
                // SetValidValue accepts all three states of Nullable<bool>, so nothing is rejected
                // here.
                this._DefaultJurisdiction = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DefaultJurisdiction");
                this.OnDefaultJurisdictionChanged();
            }
        }
        /// <summary>
        /// Null on a new object from the factory, which is neither true nor false.
        /// </summary>
        private Nullable<bool> _DefaultJurisdiction;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblAgencyJurisdiction_tblParty", "Party")]
        public cParty Party {
            // The getter holds no field; on each call it looks up the reference end by the fully
            // qualified association name and the role name Party, and both strings must match the
            // model or the lookup fails.
            get {
                // Returns the reference's Value, which is null when no cParty is currently held in
                // it.
                return ((IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAgencyJurisdiction_tblParty", "Party").Value;
            }
            // Assigning a cParty sets the same reference's Value; assigning null removes the link
            // rather than leaving a stale one.
            set {
                ((IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAgencyJurisdiction_tblParty", "Party").Value = value;
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cParty> PartyReference {
            // Exposes the EntityReference object itself rather than the related cParty, giving
            // callers the reference's own members instead of only its Value.
            get {
                return ((IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAgencyJurisdiction_tblParty", "Party");
            }
            // This setter exists so a reference, for example one produced by data contract
            // deserialization, can be installed on the entity.
            set {
                // A null value is ignored and the current reference stays in place; only a
                // non-null value reaches InitializeRelatedReference.
                if ((value != null)) {
                    ((IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAgencyJurisdiction_tblParty", "Party", value);
                }
            }
        }

        #region Extensibility Method Definitions

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnLoaded();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyJurisdictionIDChanging(int value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyJurisdictionIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnJurisdictionIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnJurisdictionIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyByUserIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnDefaultJurisdictionChanging(Nullable<bool> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnDefaultJurisdictionChanged();
        #endregion

    }

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cAgencyStatute")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cAgencyStatute : EntityObject {
        /// <summary>
        /// Create a new cAgencyStatute object.
        /// </summary>
        /// <param name="agencyStatuteID">Initial value of the AgencyStatuteID property.</param>
        public static cAgencyStatute CreatecAgencyStatute(int agencyStatuteID) {
            // The new cAgencyStatute has no Statute linked and every nullable column set to null.
            cAgencyStatute cAgencyStatute = new cAgencyStatute();
            // Goes through the guarded key setter; with agencyStatuteID 12 the hooks and reports
            // run and the field becomes 12, while with 0 nothing happens because the field already
            // holds 0.
            cAgencyStatute.AgencyStatuteID = agencyStatuteID;
            // Returns the object unattached, so the key assignment above is reported to listeners
            // but not to any context.
            return cAgencyStatute;
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int AgencyStatuteID {
            get {
                return this._AgencyStatuteID;
            }
            set {
                // Same guard as the other keys: assigning the current value returns at once, so
                // neither hook runs and no change is reported.
                if ((this._AgencyStatuteID != value)) {
                    this.OnAgencyStatuteIDChanging(value);
                    this.ReportPropertyChanging("AgencyStatuteID");
                    // The int key passes through SetValidValue unchanged.
                    this._AgencyStatuteID = StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("AgencyStatuteID");
                    this.OnAgencyStatuteIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing field for the key, reached in this class only through AgencyStatuteID.
        /// </summary>
        private int _AgencyStatuteID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> AgencyID {
            get {
                return this._AgencyID;
            }
            // No equality check, so assigning the same AgencyID again still notifies and reports a
            // change.
            set {
                this.OnAgencyIDChanging(value);
                this.ReportPropertyChanging("AgencyID");
                this._AgencyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AgencyID");
                this.OnAgencyIDChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<int> _AgencyID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string AgencyStatuteCode {
            get {
                return this._AgencyStatuteCode;
            }
            // Both hooks receive or observe the raw string; neither trimming nor case folding is
            // done anywhere in this setter.
            set {
                this.OnAgencyStatuteCodeChanging(value);
                this.ReportPropertyChanging("AgencyStatuteCode");
                // The second argument, true, tells SetValidValue the column is nullable, so null
                // is stored; with false, null would raise a ConstraintException. An empty string
                // is kept as an empty string and is not turned into null.
                this._AgencyStatuteCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("AgencyStatuteCode");
                this.OnAgencyStatuteCodeChanged();
            }
        }
        /// <summary>
        /// Can hold null, an empty string or any text; no length limit is enforced in this class.
        /// </summary>
        private string _AgencyStatuteCode;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string AgencyStatuteDescription {
            get {
                return this._AgencyStatuteDescription;
            }
            set {
                this.OnAgencyStatuteDescriptionChanging(value);
                this.ReportPropertyChanging("AgencyStatuteDescription");
                // Null is accepted for the same reason as AgencyStatuteCode, because the nullable
                // flag passed to SetValidValue is true.
                this._AgencyStatuteDescription = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("AgencyStatuteDescription");
                this.OnAgencyStatuteDescriptionChanged();
            }
        }
        /// <summary>
        /// Null on objects built by the factory.
        /// </summary>
        private string _AgencyStatuteDescription;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> StatuteID {
            get {
                return this._StatuteID;
            }
            set {
                // StatuteID and the Statute navigation are separate members; this setter does not
                // update Statute, and assigning Statute does not run this setter in this class's
                // code.
                this.OnStatuteIDChanging(value);
                this.ReportPropertyChanging("StatuteID");
                this._StatuteID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("StatuteID");
                this.OnStatuteIDChanged();
            }
        }
        /// <summary>
        /// Holds null or an id; nothing here checks it against the Statute reference.
        /// </summary>
        private Nullable<int> _StatuteID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return this._CreateByUserID;
            }
            set {
                this.OnCreateByUserIDChanging(value);
                this.ReportPropertyChanging("CreateByUserID");
                // Stored as given; null clears the value.
                this._CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
                this.OnCreateByUserIDChanged();
            }
        }
        private Nullable<int> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return this._CreateDate;
            }
            set {
                this.OnCreateDateChanging(value);
                this.ReportPropertyChanging("CreateDate");
                // Any DateTime or null is stored without change.
                this._CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
                this.OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get {
                return this._ModifyByUserID;
            }
            set {
                this.OnModifyByUserIDChanging(value);
                this.ReportPropertyChanging("ModifyByUserID");
                // Assigning the same value again still raises the full notification sequence,
                // since only the key setter compares values.
                this._ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
                this.OnModifyByUserIDChanged();
            }
        }
        private Nullable<int> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return this._ModifyDate;
            }
            set {
                this.OnModifyDateChanging(value);
                this.ReportPropertyChanging("ModifyDate");
                // ModifyDate changes only when assigned; setting other columns does not touch it.
                this._ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
                this.OnModifyDateChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<global::System.DateTime> _ModifyDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string ViolationCode {
            get {
                return this._ViolationCode;
            }
            // Like the other string columns, this setter passes the text through without checking
            // its format.
            set {
                this.OnViolationCodeChanging(value);
                this.ReportPropertyChanging("ViolationCode");
                // True as the nullable flag lets null through; "" and null remain distinct values.
                this._ViolationCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ViolationCode");
                this.OnViolationCodeChanged();
            }
        }
        /// <summary>
        /// Can be null, empty or any text.
        /// </summary>
        private string _ViolationCode;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "AgencyStatute_Statute", "Statute")]
        public cStatute Statute {
            // Resolves the association by its fully qualified name and the role name Statute on
            // every call; a name that does not match the model makes the lookup fail.
            get {
                // Value is null when the reference holds no cStatute.
                return ((IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.AgencyStatute_Statute", "Statute").Value;
            }
            // Assigning null removes the link; assigning a cStatute replaces any cStatute held
            // before.
            set {
                ((IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.AgencyStatute_Statute", "Statute").Value = value;
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cStatute> StatuteReference {
            // Returns the EntityReference<cStatute> itself rather than the related entity.
            get {
                return ((IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.AgencyStatute_Statute", "Statute");
            }
            set {
                // Null is ignored, so the current reference is kept; only a non-null reference is
                // installed.
                if ((value != null)) {
                    ((IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedReference<cStatute>("Benchmark.Infrastructure.Data.MainModule.Model.AgencyStatute_Statute", "Statute", value);
                }
            }
        }

        #region Extensibility Method Definitions

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnLoaded();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyStatuteIDChanging(int value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyStatuteIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyStatuteCodeChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyStatuteCodeChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyStatuteDescriptionChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAgencyStatuteDescriptionChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnStatuteIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnStatuteIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyByUserIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnViolationCodeChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnViolationCodeChanged();
        #endregion

    }

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cAudit")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cAudit : EntityObject {
        /// <summary>
        /// Create a new cAudit object.
        /// </summary>
        /// <param name="auditID">Initial value of the AuditID property.</param>
        public static cAudit CreatecAudit(int auditID) {
            // cAudit has no navigation property, so the new object has only scalar columns, all
            // null apart from the key.
            cAudit cAudit = new cAudit();
            // With auditID 0 the guarded setter does nothing, because the field already holds 0;
            // any other value runs the hooks and reports.
            cAudit.AuditID = auditID;
            // The object is returned unattached, with only AuditID set.
            return cAudit;
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int AuditID {
            get {
                return this._AuditID;
            }
            set {
                // The only setter in cAudit that compares values; reassigning the current key
                // raises nothing.
                if ((this._AuditID != value)) {
                    this.OnAuditIDChanging(value);
                    this.ReportPropertyChanging("AuditID");
                    // An int key passes through SetValidValue unchanged.
                    this._AuditID = StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("AuditID");
                    this.OnAuditIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing field for the key, accessed in this class only through AuditID.
        /// </summary>
        private int _AuditID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string SourceTableName {
            get {
                return this._SourceTableName;
            }
            // No equality check; assigning the same name again still runs both hooks and both
            // reports.
            set {
                this.OnSourceTableNameChanging(value);
                this.ReportPropertyChanging("SourceTableName");
                // Nullable flag true: null is stored, and any text, including an empty string, is
                // kept as given without being matched to a real table.
                this._SourceTableName = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SourceTableName");
                this.OnSourceTableNameChanged();
            }
        }
        /// <summary>
        /// Holds a name as plain text; nothing in this class ties it to SourceTableID.
        /// </summary>
        private string _SourceTableName;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> SourceTableID {
            get {
                return this._SourceTableID;
            }
            // SourceTableID and SourceTableName are set independently, so a caller can leave one
            // null while the other has a value.
            set {
                this.OnSourceTableIDChanging(value);
                this.ReportPropertyChanging("SourceTableID");
                this._SourceTableID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SourceTableID");
                this.OnSourceTableIDChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<int> _SourceTableID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string ParentTableName {
            get {
                return this._ParentTableName;
            }
            set {
                this.OnParentTableNameChanging(value);
                this.ReportPropertyChanging("ParentTableName");
                // Stored as given; null is allowed because the flag passed to SetValidValue is
                // true.
                this._ParentTableName = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ParentTableName");
                this.OnParentTableNameChanged();
            }
        }
        /// <summary>
        /// Plain text with no check against ParentTableID.
        /// </summary>
        private string _ParentTableName;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ParentTableID {
            get {
                return this._ParentTableID;
            }
            set {
                this.OnParentTableIDChanging(value);
                this.ReportPropertyChanging("ParentTableID");
                // Null or any int is accepted.
                this._ParentTableID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ParentTableID");
                this.OnParentTableIDChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<int> _ParentTableID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Action {
            get {
                return this._Action;
            }
            // Action is free text; no fixed set of values is enforced by this setter.
            set {
                this.OnActionChanging(value);
                this.ReportPropertyChanging("Action");
                // Null and empty strings both pass SetValidValue with the nullable flag true.
                this._Action = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Action");
                this.OnActionChanged();
            }
        }
        /// <summary>
        /// Can be null, empty or any text.
        /// </summary>
        private string _Action;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string OldXml {
            get {
                return this._OldXml;
            }
            // Held as a plain string; nothing here parses or validates it as XML, so malformed
            // markup is stored as given.
            set {
                this.OnOldXmlChanging(value);
                this.ReportPropertyChanging("OldXml");
                // Null is allowed, which is how an OldXml with no content is represented.
                this._OldXml = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OldXml");
                this.OnOldXmlChanged();
            }
        }
        /// <summary>
        /// Holds whatever text was assigned, of any length.
        /// </summary>
        private string _OldXml;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string NewXml {
            get {
                return this._NewXml;
            }
            // Like OldXml, the value is not parsed; nothing here compares OldXml with NewXml.
            set {
                this.OnNewXmlChanging(value);
                this.ReportPropertyChanging("NewXml");
                // Null and any string are stored without change.
                this._NewXml = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("NewXml");
                this.OnNewXmlChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _NewXml;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> LoginHistoryID {
            get {
                return this._LoginHistoryID;
            }
            // Only the field and the notifications change; cAudit has no navigation, so nothing is
            // linked.
            set {
                this.OnLoginHistoryIDChanging(value);
                this.ReportPropertyChanging("LoginHistoryID");
                this._LoginHistoryID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("LoginHistoryID");
                this.OnLoginHistoryIDChanged();
            }
        }
        /// <summary>
        /// Null or an id with no check here.
        /// </summary>
        private Nullable<int> _LoginHistoryID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> OBTS {
            // Returns null, true or false; null is distinct from false.
            get {
                return this._OBTS;
            }
            // OBTS follows the same sequence as the other nullable columns and is reported even
            // when assigned its current value.
            set {
                this.OnOBTSChanging(value);
                this.ReportPropertyChanging("OBTS");
                this._OBTS = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OBTS");
                this.OnOBTSChanged();
            }
        }
        /// <summary>
        /// Null on objects from CreatecAudit.
        /// </summary>
        private Nullable<bool> _OBTS;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return this._CreateByUserID;
            }
            set {
                this.OnCreateByUserIDChanging(value);
                this.ReportPropertyChanging("CreateByUserID");
                // Stored as given, with no defaulting here.
                this._CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
                this.OnCreateByUserIDChanged();
            }
        }
        private Nullable<int> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return this._CreateDate;
            }
            set {
                this.OnCreateDateChanging(value);
                this.ReportPropertyChanging("CreateDate");
                // Any DateTime or null is stored; cAudit has no ModifyDate or ModifyByUserID
                // columns, so CreateDate is its only date.
                this._CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
                this.OnCreateDateChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<global::System.DateTime> _CreateDate;

        #region Extensibility Method Definitions

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnLoaded();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAuditIDChanging(int value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAuditIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnSourceTableNameChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnSourceTableNameChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnSourceTableIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnSourceTableIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnParentTableNameChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnParentTableNameChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnParentTableIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnParentTableIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnActionChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnActionChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnOldXmlChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnOldXmlChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnNewXmlChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnNewXmlChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnLoginHistoryIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnLoginHistoryIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnOBTSChanging(Nullable<bool> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnOBTSChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanged();
        #endregion

    }

    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cAutoAssignAttorneyGroup")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public partial class cAutoAssignAttorneyGroup : EntityObject {
        /// <summary>
        /// Create a new cAutoAssignAttorneyGroup object.
        /// </summary>
        /// <param name="autoAssignAttorneyGroupID">Initial value of the AutoAssignAttorneyGroupID property.</param>
        public static cAutoAssignAttorneyGroup CreatecAutoAssignAttorneyGroup(int autoAssignAttorneyGroupID) {
            // Builds the object with all nullable columns null; this class has no navigation
            // property.
            cAutoAssignAttorneyGroup cAutoAssignAttorneyGroup = new cAutoAssignAttorneyGroup();
            // The key setter is guarded; with autoAssignAttorneyGroupID 4 the field becomes 4 and
            // both reports run, while with 0 nothing happens because the field already holds 0.
            cAutoAssignAttorneyGroup.AutoAssignAttorneyGroupID = autoAssignAttorneyGroupID;
            // Returned with only the key set and not attached to a context.
            return cAutoAssignAttorneyGroup;
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int AutoAssignAttorneyGroupID {
            get {
                return this._AutoAssignAttorneyGroupID;
            }
            set {
                // Only the key setter compares values; assigning the current id does nothing.
                if ((this._AutoAssignAttorneyGroupID != value)) {
                    this.OnAutoAssignAttorneyGroupIDChanging(value);
                    this.ReportPropertyChanging("AutoAssignAttorneyGroupID");
                    // The int passes through SetValidValue unchanged.
                    this._AutoAssignAttorneyGroupID = StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("AutoAssignAttorneyGroupID");
                    this.OnAutoAssignAttorneyGroupIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing field for the key, accessed in this class only through
        /// AutoAssignAttorneyGroupID.
        /// </summary>
        private int _AutoAssignAttorneyGroupID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string AutoAssignGroupCode {
            get {
                return this._AutoAssignGroupCode;
            }
            // No equality check here, so reassigning the same code still raises both notifications
            // and reports a change.
            set {
                this.OnAutoAssignGroupCodeChanging(value);
                this.ReportPropertyChanging("AutoAssignGroupCode");
                // Nullable flag true: null and empty strings are stored as given, without
                // trimming.
                this._AutoAssignGroupCode = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("AutoAssignGroupCode");
                this.OnAutoAssignGroupCodeChanged();
            }
        }
        /// <summary>
        /// Null, empty or any text; no uniqueness check happens in this class.
        /// </summary>
        private string _AutoAssignGroupCode;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string AutoAssignGroupDescription {
            get {
                return this._AutoAssignGroupDescription;
            }
            set {
                this.OnAutoAssignGroupDescriptionChanging(value);
                this.ReportPropertyChanging("AutoAssignGroupDescription");
                // Null is accepted, like every other string column in this file.
                this._AutoAssignGroupDescription = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("AutoAssignGroupDescription");
                this.OnAutoAssignGroupDescriptionChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _AutoAssignGroupDescription;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> AttorneyID {
            get {
                return this._AttorneyID;
            }
            // AttorneyID is stored as a plain id; nothing in this class links it to another
            // entity.
            set {
                this.OnAttorneyIDChanging(value);
                this.ReportPropertyChanging("AttorneyID");
                // Null or any int is accepted.
                this._AttorneyID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AttorneyID");
                this.OnAttorneyIDChanged();
            }
        }
        /// <summary>
        /// Null on objects built by the factory.
        /// </summary>
        private Nullable<int> _AttorneyID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return this._CreateByUserID;
            }
            set {
                this.OnCreateByUserIDChanging(value);
                this.ReportPropertyChanging("CreateByUserID");
                // Same sequence as the other nullable columns, with no defaulting.
                this._CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
                this.OnCreateByUserIDChanged();
            }
        }
        private Nullable<int> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return this._CreateDate;
            }
            set {
                this.OnCreateDateChanging(value);
                this.ReportPropertyChanging("CreateDate");
                // Any DateTime or null is stored unchanged.
                this._CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
                this.OnCreateDateChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get {
                return this._ModifyByUserID;
            }
            set {
                this.OnModifyByUserIDChanging(value);
                this.ReportPropertyChanging("ModifyByUserID");
                // Assigned independently of ModifyDate; the two are not kept in step by this
                // class.
                this._ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
                this.OnModifyByUserIDChanged();
            }
        }
        private Nullable<int> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return this._ModifyDate;
            }
            set {
                this.OnModifyDateChanging(value);
                this.ReportPropertyChanging("ModifyDate");
                // Not stamped automatically; it changes only when a caller or a loaded row assigns
                // it.
                this._ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
                this.OnModifyDateChanged();
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<global::System.DateTime> _ModifyDate;

        #region Extensibility Method Definitions

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnLoaded();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAutoAssignAttorneyGroupIDChanging(int value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAutoAssignAttorneyGroupIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAutoAssignGroupCodeChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAutoAssignGroupCodeChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAutoAssignGroupDescriptionChanging(string value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAutoAssignGroupDescriptionChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAttorneyIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnAttorneyIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnCreateDateChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyByUserIDChanging(Nullable<int> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyByUserIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        partial void OnModifyDateChanged();
        #endregion

    }
}
