/*
 * Defines an Entity Framework entity for the model type cPartyImage. It has an integer key and
 * optional links to a case, a party and a case charge. Scalar values live in private fields, and
 * their setters call ReportPropertyChanging before the write and ReportPropertyChanged after it,
 * so a change tracker attached to the entity records each edit. Relationships are not stored in
 * fields: each navigation property and its Reference twin go through the entity's
 * RelationshipManager, addressed by a qualified association name and a role name that must match
 * the conceptual model. The id scalars such as PartyID are separate values, and nothing in this
 * class keeps them in step with the navigation properties.
 */
using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Data.EntityClient;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cPartyImage")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cPartyImage : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cPartyImage object.
        /// </summary>
        /// <param name="partyImageID">Initial value of the PartyImageID property.</param>
        public static cPartyImage CreatecPartyImage(global::System.Int32 partyImageID)
        {
            // Only the key is set here, so every nullable scalar starts as null and every
            // reference starts empty. With partyImageID 0, the key setter sees no change from the
            // field's default and raises no change reports.
            cPartyImage cPartyImage = new cPartyImage();
            cPartyImage.PartyImageID = partyImageID;
            return cPartyImage;
        }

        #region Navigation Properties
        /// <summary>
        /// The related case is left out of XML and SOAP serialization but kept for data contracts.
        /// IsReference=true on the class lets those graphs carry shared or cyclic references.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyImage_tblCase", "tblCase")]    
        public cCase CourtCase
        {
            get
            {
                // Reads Value from the EntityReference that the RelationshipManager holds for this
                // association and role. The result is null when no case is attached to this end.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCase", "tblCase").Value;
            }
            // Assigning Value makes the RelationshipManager rewire the association, using the same
            // association and role strings as the getter. A typo in either string would split the
            // getter and setter onto different relationships.
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCase", "tblCase").Value = value;
            }
        }

        /// <summary>
        /// Hidden from designers. It exposes the reference object itself, so callers can load the
        /// case or work with its key without going through Value.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCase> CourtCaseReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCase", "tblCase");
            }
            set
            {
                // A null assignment is ignored, which leaves the existing reference in place
                // instead of clearing it.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCase", "tblCase", value);
                }
            }
        }

        /// <summary>
        /// Follows the case pattern above for the party association. The role name "tblParty" must
        /// stay identical in every call below.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyImage_tblParty", "tblParty")]    
        public cParty Party
        {
            get
            {
                // Null when no party is attached to this end. Setting PartyID does not fill this
                // in.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblParty", "tblParty").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblParty", "tblParty").Value = value;
            }
        }

        /// <summary>
        /// Gives access to the party reference object rather than the related entity.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cParty> PartyReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblParty", "tblParty");
            }
            set
            {
                // As with the case reference, null is skipped and only a non-null reference is
                // handed to InitializeRelatedReference.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblParty", "tblParty", value);
                }
            }
        }

        /// <summary>
        /// This is the third optional association. It follows the same shape, keyed by
        /// "FK_tblPartyImage_tblCaseCharge" and the role "tblCaseCharge".
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMember()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyImage_tblCaseCharge", "tblCaseCharge")]    
        public cCaseCharge CaseCharge
        {
            get
            {
                // Returns the attached case charge or null; the CaseChargeID scalar is not
                // consulted.
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCaseCharge", "tblCaseCharge").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCaseCharge", "tblCaseCharge").Value = value;
            }
        }

        /// <summary>
        /// The reference object for the case charge, hidden from designers like the other two.
        /// </summary>
        [BrowsableAttribute(false)]
        [DataMemberAttribute()]
        public EntityReference<cCaseCharge> CaseChargeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCaseCharge", "tblCaseCharge");
            }
            set
            {
                // A null value leaves the current case charge reference untouched.
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseCharge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyImage_tblCaseCharge", "tblCaseCharge", value);
                }
            }
        }
        #endregion

        #endregion

        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=true, IsNullable=false)]
        [DataMember()]
        public global::System.Int32 PartyImageID
        {
            get
            {
                return _PartyImageID;
            }
            set
            {
                // Only the key setter compares before writing, so reassigning the same id raises
                // no notifications. The other setters report a change even when the value is
                // unchanged.
                if (_PartyImageID != value)
                {
                    // Reporting before the write lets the tracker capture the original value;
                    // reporting after the write marks the property as changed.
                    ReportPropertyChanging("PartyImageID");
                    // For these value types the call returns its argument unchanged.
                    _PartyImageID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("PartyImageID");
                }
            }
        }
        /// <summary>
        /// Holds 0 until the factory, a caller or materialization assigns the key.
        /// </summary>
        private global::System.Int32 _PartyImageID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> PartyID
        {
            get
            {
                // Returns null when the row has no party id. This value is independent of the
                // Party navigation property.
                return _PartyID;
            }
            set
            {
                ReportPropertyChanging("PartyID");
                // Writing this id does not update Party or PartyReference, so the two can disagree
                // until saved or refreshed.
                _PartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PartyID");
            }
        }
        private Nullable<global::System.Int32> _PartyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                ReportPropertyChanging("CaseID");
                // Like PartyID, this does not touch CourtCase or CourtCaseReference.
                _CaseID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
            }
        }
        private Nullable<global::System.Int32> _CaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> CaseChargeID
        {
            get
            {
                return _CaseChargeID;
            }
            set
            {
                ReportPropertyChanging("CaseChargeID");
                // Changing this id does not change CaseCharge; keep both in mind when editing the
                // link.
                _CaseChargeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseChargeID");
            }
        }
        private Nullable<global::System.Int32> _CaseChargeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                // Nothing in this class fills the creating user, so it stays null unless a caller
                // or the stored row supplies it.
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                // No default timestamp is applied here; a null stays null through the setter.
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                // Like the create fields, the modifying user is set only by whoever assigns it.
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [DataMember()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                // Reported even when the same date is assigned again, which still counts as a
                // property change for the tracker.
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        /// <summary>
        /// Backing field for ModifyDate, null until assigned or loaded.
        /// </summary>
        private Nullable<global::System.DateTime> _ModifyDate;

        #endregion

    
    }
    
}
