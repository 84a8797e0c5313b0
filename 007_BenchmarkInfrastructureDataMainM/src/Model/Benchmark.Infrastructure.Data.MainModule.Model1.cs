/*
 * Models a rearrest record that belongs to a court case, as an Entity Framework entity. It holds a
 * key, nullable numeric references to a case, a process action, a reopen, a party name and an
 * agency, the rearrest date, several text identifiers, a reason code, and audit fields. Each value
 * lives in a private field behind a setter that calls a Changing hook, reports the change to the
 * EntityObject base, validates and stores the value, reports completion, then calls a Changed
 * hook. The parent case is reached through CourtCase and CourtCaseReference, which both resolve
 * the same association in the RelationshipManager rather than a field.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Data.EntityClient;
using System.Data.Objects;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseRearrest")]
    [DataContractAttribute(IsReference=true)]
    public partial class cCaseRearrest : EntityObject
    {
        /// <summary>
        /// Returns a new entity whose key is set and whose other members stay null. It does not
        /// attach the instance to any ObjectContext, so the caller has to add it before it can be
        /// saved. Because the key setter ignores equal values, CreatecCaseRearrest(0) leaves the
        /// key at its default without raising any event.
        /// </summary>
        public static cCaseRearrest CreatecCaseRearrest(global::System.Int32 caseRearrestID)
        {
            cCaseRearrest cCaseRearrest = new cCaseRearrest();
            cCaseRearrest.CaseRearrestID = caseRearrestID;
            return cCaseRearrest;
        }

        #region Primitive Properties
        /// <summary>
        /// Flagged as the entity key and non-nullable, this is the only non-Nullable value type
        /// among the scalars of this class; every other member is a Nullable struct or a string.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 CaseRearrestID
        {
            get
            {
                return _CaseRearrestID;
            }
            set
            {
                // The whole notification sequence is skipped when the new key equals the stored
                // one. For example, assigning 12 twice raises the events only on the first
                // assignment.
                if (_CaseRearrestID != value)
                {
                    OnCaseRearrestIDChanging(value);
                    // The name passed to ReportPropertyChanging must match this property as the
                    // model knows it. Renaming the property means updating both name strings in
                    // this setter as well.
                    ReportPropertyChanging("CaseRearrestID");
                    // For an int, SetValidValue returns its argument unchanged, so the assignment
                    // amounts to a plain copy wrapped in the tracker notifications.
                    _CaseRearrestID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseRearrestID");
                    OnCaseRearrestIDChanged();
                }
            }
        }
        /// <summary>
        /// Assigning this field directly would change the key without telling the change tracker or
        /// the hooks.
        /// </summary>
        private global::System.Int32 _CaseRearrestID;
        partial void OnCaseRearrestIDChanging(global::System.Int32 value);
        partial void OnCaseRearrestIDChanged();

        /// <summary>
        /// CaseID is a nullable number kept separately from the CourtCase navigation further down.
        /// This class does not copy values between them, so the two can disagree unless the
        /// framework or a caller keeps them aligned.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                // There is no equality check, so reassigning the current CaseID still runs both
                // hooks and raises both notifications.
                OnCaseIDChanging(value);
                ReportPropertyChanging("CaseID");
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
                OnCaseIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseID;
        partial void OnCaseIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseIDChanged();

        /// <summary>
        /// CaseProcessActionID is only a stored number. Setting it changes no relationship in this
        /// class; it simply passes through SetValidValue unchanged.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseProcessActionID
        {
            get
            {
                return _CaseProcessActionID;
            }
            set
            {
                OnCaseProcessActionIDChanging(value);
                ReportPropertyChanging("CaseProcessActionID");
                _CaseProcessActionID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseProcessActionID");
                OnCaseProcessActionIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseProcessActionID;
        partial void OnCaseProcessActionIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseProcessActionIDChanged();

        /// <summary>
        /// CaseReopenID works the same way: a nullable int with no navigation property in this
        /// declaration, so it links to a reopen record only by value.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CaseReopenID
        {
            get
            {
                return _CaseReopenID;
            }
            set
            {
                OnCaseReopenIDChanging(value);
                ReportPropertyChanging("CaseReopenID");
                _CaseReopenID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseReopenID");
                OnCaseReopenIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CaseReopenID;
        partial void OnCaseReopenIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCaseReopenIDChanged();

        /// <summary>
        /// The rearrest date is a nullable DateTime, and null is stored as is. SetValidValue does
        /// not alter or range-check the value.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> RearrestDate
        {
            get
            {
                return _RearrestDate;
            }
            set
            {
                OnRearrestDateChanging(value);
                ReportPropertyChanging("RearrestDate");
                _RearrestDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RearrestDate");
                OnRearrestDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _RearrestDate;
        partial void OnRearrestDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnRearrestDateChanged();

        /// <summary>
        /// The party name and agency references below are nullable ints. Either can be left null
        /// independently of the other, because no setter checks the other's value.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RearrestPartyNameID
        {
            get
            {
                return _RearrestPartyNameID;
            }
            set
            {
                OnRearrestPartyNameIDChanging(value);
                ReportPropertyChanging("RearrestPartyNameID");
                _RearrestPartyNameID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RearrestPartyNameID");
                OnRearrestPartyNameIDChanged();
            }
        }
        private Nullable<global::System.Int32> _RearrestPartyNameID;
        partial void OnRearrestPartyNameIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnRearrestPartyNameIDChanged();

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> RearrestAgencyID
        {
            get
            {
                return _RearrestAgencyID;
            }
            set
            {
                OnRearrestAgencyIDChanging(value);
                ReportPropertyChanging("RearrestAgencyID");
                _RearrestAgencyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RearrestAgencyID");
                OnRearrestAgencyIDChanged();
            }
        }
        private Nullable<global::System.Int32> _RearrestAgencyID;
        partial void OnRearrestAgencyIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnRearrestAgencyIDChanged();

        /// <summary>
        /// The text identifiers start here. Each one uses the nullable-string overload of
        /// SetValidValue, so null is accepted.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RearrestCaseNumber
        {
            get
            {
                return _RearrestCaseNumber;
            }
            set
            {
                OnRearrestCaseNumberChanging(value);
                ReportPropertyChanging("RearrestCaseNumber");
                // Passing true allows null. No trimming, length limit or format rule is applied
                // here, so the case number is stored exactly as assigned.
                _RearrestCaseNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RearrestCaseNumber");
                OnRearrestCaseNumberChanged();
            }
        }
        private global::System.String _RearrestCaseNumber;
        partial void OnRearrestCaseNumberChanging(global::System.String value);
        partial void OnRearrestCaseNumberChanged();

        /// <summary>
        /// RearrestOBTSNumber follows the same string pattern: null is allowed and nothing in this
        /// setter checks its form.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RearrestOBTSNumber
        {
            get
            {
                return _RearrestOBTSNumber;
            }
            set
            {
                OnRearrestOBTSNumberChanging(value);
                ReportPropertyChanging("RearrestOBTSNumber");
                _RearrestOBTSNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RearrestOBTSNumber");
                OnRearrestOBTSNumberChanged();
            }
        }
        private global::System.String _RearrestOBTSNumber;
        partial void OnRearrestOBTSNumberChanging(global::System.String value);
        partial void OnRearrestOBTSNumberChanged();

        /// <summary>
        /// The reason code is stored as free text. Nothing in this class matches it against a set
        /// of known codes.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RearrestReasonCode
        {
            get
            {
                return _RearrestReasonCode;
            }
            set
            {
                OnRearrestReasonCodeChanging(value);
                ReportPropertyChanging("RearrestReasonCode");
                _RearrestReasonCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RearrestReasonCode");
                OnRearrestReasonCodeChanged();
            }
        }
        private global::System.String _RearrestReasonCode;
        partial void OnRearrestReasonCodeChanging(global::System.String value);
        partial void OnRearrestReasonCodeChanged();

        /// <summary>
        /// The audit members are ordinary properties. None of their setters records the current
        /// user or time automatically, so the code that saves the entity must set them.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();

        /// <summary>
        /// CreateDate has the same unguarded setter as the other nullable scalars, so assigning it
        /// again after creation is allowed and is reported as a change.
        /// </summary>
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
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();

        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();

        /// <summary>
        /// Like CreateDate, ModifyDate is taken exactly as assigned. No comparison with CreateDate
        /// is made, so a modify date earlier than the create date is stored without complaint.
        /// </summary>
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
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        /// <summary>
        /// The booking number comes after the audit members, but its position in the class has no
        /// effect. It follows the same nullable-string pattern as the other identifiers.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RearrestBookingNumber
        {
            get
            {
                return _RearrestBookingNumber;
            }
            set
            {
                OnRearrestBookingNumberChanging(value);
                ReportPropertyChanging("RearrestBookingNumber");
                // The boolean true lets null through, so clearing the booking number with null
                // succeeds instead of throwing.
                _RearrestBookingNumber = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RearrestBookingNumber");
                OnRearrestBookingNumberChanged();
            }
        }
        private global::System.String _RearrestBookingNumber;
        partial void OnRearrestBookingNumberChanging(global::System.String value);
        partial void OnRearrestBookingNumberChanged();

        #endregion

        #region Navigation Properties
        
        /// <summary>
        /// Navigates to the parent cCase under the role name CourtCase of association
        /// FK_tblCaseRearrest_tblCase. The serializer attributes exclude it from XML and SOAP but
        /// keep it for data-contract serialization, where the class's IsReference=true avoids
        /// writing the same case twice.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseRearrest_tblCase", "CourtCase")]
        public cCase CourtCase
        {
            get
            {
                // The qualified relationship name is the attribute namespace plus "." plus the
                // association name, which gives
                // "Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseRearrest_tblCase". It
                // appears four times in this region, and every copy must match.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseRearrest_tblCase", "CourtCase").Value;
            }
            // Assigning here replaces the related case through the shared EntityReference. The
            // scalar CaseID above is not written by this code.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseRearrest_tblCase", "CourtCase").Value = value;
            }
        }
        
        /// <summary>
        /// Returns the EntityReference object itself rather than the case, so callers can load or
        /// inspect the relationship. Browsable(false) keeps it out of property grids.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCase> CourtCaseReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseRearrest_tblCase", "CourtCase");
            }
            set
            {
                // A null value is ignored, so the existing reference survives. Anything else is
                // passed to InitializeRelatedReference with the same relationship and role strings
                // the getter uses.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseRearrest_tblCase", "CourtCase", value);
                }
            }
        }

        #endregion

    }
}
