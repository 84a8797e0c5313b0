/*
 * Represents one warrant request detail row as an Entity Framework entity that an ObjectContext
 * can track, query and save. Its nullable scalar fields hold the link ids, audit stamps and an
 * error text. Three navigation properties reach the related case, process action and warrant
 * request through the entity's RelationshipManager. Every scalar setter brackets its write with
 * ReportPropertyChanging and ReportPropertyChanged, so the change tracker and any PropertyChanged
 * listeners see the old and new values in that order.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    
    /// <summary>
    /// IsReference=true makes the data contract serializer keep object identity, so a graph where a
    /// case and its details point at each other serializes without looping.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cWarrantRequestDetail")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public class cWarrantRequestDetail : global::System.Data.Objects.DataClasses.EntityObject
    {
        /// <summary>
        /// Builds a detached entity with only the key filled; every nullable field stays null and
        /// no relationship is set until the caller assigns one.
        /// </summary>
        public static cWarrantRequestDetail CreatecWarrantRequestDetail(int warrantRequestDetailID)
        {
            cWarrantRequestDetail cWarrantRequestDetail = new cWarrantRequestDetail();
            cWarrantRequestDetail.WarrantRequestDetailID = warrantRequestDetailID;
            return cWarrantRequestDetail;
        }

        /// <summary>
        /// Backing store for the entity key; it stays 0 until the factory or the setter assigns it.
        /// </summary>
        private int _WarrantRequestDetailID;

        /// <summary>
        /// EntityKeyProperty=true marks this as the identity the context uses to match tracked
        /// objects to rows.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int WarrantRequestDetailID
        {
            get
            {
                return _WarrantRequestDetailID;
            }
            set
            {
                // Only the key setter skips equal values, so assigning the same id raises no
                // change events and leaves the entity state as it was.
                if (_WarrantRequestDetailID != value)
                {
                    // Changing must be reported before the field is written so the tracker can
                    // keep the original value; reversing the order would record the new value as
                    // the original.
                    this.ReportPropertyChanging("WarrantRequestDetailID");
                    _WarrantRequestDetailID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("WarrantRequestDetailID");
                }
            }
        }

        /// <summary>
        /// Raw foreign key value for the warrant request; nothing in this class copies it to or
        /// from the WarrantRequest navigation property.
        /// </summary>
        private global::System.Nullable<int> _WarrantRequestID;

        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> WarrantRequestID
        {
            get
            {
                return _WarrantRequestID;
            }
            set
            {
                // Unlike the key, this setter reports a change even when the new value equals the
                // old one.
                this.ReportPropertyChanging("WarrantRequestID");
                _WarrantRequestID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("WarrantRequestID");
            }
        }

        /// <summary>
        /// Nullable link id for the case; set independently of CourtCase.
        /// </summary>
        private global::System.Nullable<int> _CaseID;

        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                this.ReportPropertyChanging("CaseID");
                _CaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseID");
            }
        }

        /// <summary>
        /// Nullable link id for the process action; set independently of CaseProcessAction.
        /// </summary>
        private global::System.Nullable<int> _CaseProcessActionID;

        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CaseProcessActionID
        {
            get
            {
                return _CaseProcessActionID;
            }
            set
            {
                this.ReportPropertyChanging("CaseProcessActionID");
                _CaseProcessActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseProcessActionID");
            }
        }

        /// <summary>
        /// Audit stamp for creation; this class never fills it, so callers must set it.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _CreateDate;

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
                this.ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }

        /// <summary>
        /// Id of the creating user, kept as a plain int with no navigation property.
        /// </summary>
        private global::System.Nullable<int> _CreateByUserID;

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
                this.ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }

        /// <summary>
        /// Audit stamp for the last change; like CreateDate, it is assigned only by callers.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _ModifyDate;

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
                this.ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }

        /// <summary>
        /// Id of the last modifying user; null until a caller sets it.
        /// </summary>
        private global::System.Nullable<int> _ModifyByUserID;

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
                this.ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }

        /// <summary>
        /// Free text error field; null means no text has been stored.
        /// </summary>
        private string _Errors;

        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Errors
        {
            get
            {
                return _Errors;
            }
            set
            {
                this.ReportPropertyChanging("Errors");
                // The true argument lets SetValidValue accept null for this nullable string column
                // instead of rejecting it.
                _Errors = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Errors");
            }
        }

        /// <summary>
        /// XML and SOAP serializers skip this related entity, while the data contract serializer
        /// includes it, relying on IsReference to handle the back reference.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblWarrantRequestDetail_tblCase", "cCase")]
        public cCase CourtCase
        {
            get
            {
                // Returns the related case if it is loaded or attached, otherwise null; reading it
                // does not load anything by itself.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCase", "cCase").Value;
            }
            // Assigning through the reference updates the relationship in the tracker; assigning
            // null removes the link.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCase", "cCase").Value = value;
            }
        }
        /// <summary>
        /// Exposes the EntityReference itself, hidden from property grids, so callers can check
        /// IsLoaded or call Load to fetch the case.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCase> CourtCaseReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCase", "cCase");
            }
            set
            {
                // A null value is ignored, leaving the existing reference in place; a non-null one
                // is handed to InitializeRelatedReference, as happens when a serialized reference
                // is restored.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCase", "cCase", value);
                }
            }
        }

        /// <summary>
        /// The relationship and role names passed here must match the model's association, or the
        /// RelationshipManager cannot resolve the reference.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblWarrantRequestDetail_tblCaseProcessAction", "cCaseProcessAction")]
        public cCaseProcessAction CaseProcessAction
        {
            get
            {
                // The appended empty string leaves the relationship name unchanged.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCaseProcessAction" +
                        "", "cCaseProcessAction").Value;
            }
            // Setting the related process action changes only the relationship;
            // CaseProcessActionID is not touched here.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCaseProcessAction" +
                        "", "cCaseProcessAction").Value = value;
            }
        }
        /// <summary>
        /// Same pattern as CourtCaseReference: gives access to loading state and Load for the
        /// process action.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cCaseProcessAction> CaseProcessActionReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCaseProcessAction" +
                        "", "cCaseProcessAction");
            }
            set
            {
                // Null assignments are dropped without clearing the current reference.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCaseProcessAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblCaseProcessAction" +
                            "", "cCaseProcessAction", value);
                }
            }
        }

        /// <summary>
        /// The role name used here is "tblWarrantRequest", unlike the class-style names of the
        /// other two roles, and every call below must use that same string.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblWarrantRequestDetail_tblWarrantRequest", "tblWarrantRequest")]
        public cWarrantRequest WarrantRequest
        {
            get
            {
                // Null when the warrant request is neither loaded nor attached.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cWarrantRequest>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblWarrantRequest" +
                        "", "tblWarrantRequest").Value;
            }
            // Setting the warrant request updates the relationship only; WarrantRequestID is not
            // changed by this setter.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cWarrantRequest>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblWarrantRequest" +
                        "", "tblWarrantRequest").Value = value;
            }
        }
        /// <summary>
        /// Hidden handle on the warrant request relationship, used for explicit loading and for
        /// restoring a serialized reference.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cWarrantRequest> WarrantRequestReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cWarrantRequest>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblWarrantRequest" +
                        "", "tblWarrantRequest");
            }
            set
            {
                // Only a non-null reference is initialized; null leaves whatever reference the
                // entity already has.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cWarrantRequest>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblWarrantRequestDetail_tblWarrantRequest" +
                            "", "tblWarrantRequest", value);
                }
            }
        }
    }
}
