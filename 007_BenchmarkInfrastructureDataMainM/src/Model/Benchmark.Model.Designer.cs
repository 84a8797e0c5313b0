#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Data.Objects.DataClasses;
using System.Xml.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cBondTypeBondStatus")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public class cBondTypeBondStatus : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cBondTypeBondStatus Entity.
        /// </summary>
        /// <param name="bondTypeBondStatusID">Initial value of the BondTypeBondStatusID property.</param>
        public static cBondTypeBondStatus CreatecBondTypeBondStatus(global::System.Int32 bondTypeBondStatusID)
        {
            cBondTypeBondStatus cBondTypeBondStatus = new cBondTypeBondStatus();
            cBondTypeBondStatus.BondTypeBondStatusID = bondTypeBondStatusID;
            return cBondTypeBondStatus;
        }

        #endregion
        #region Simple Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 BondTypeBondStatusID
        {
            get
            {
                return _BondTypeBondStatusID;
            }
            set
            {
                if (_BondTypeBondStatusID != value)
                {
                    ReportPropertyChanging("BondTypeBondStatusID");
                    _BondTypeBondStatusID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("BondTypeBondStatusID");
                }
            }
        }
        private global::System.Int32 _BondTypeBondStatusID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> BondTypeID
        {
            get
            {
                return _BondTypeID;
            }
            set
            {
                ReportPropertyChanging("BondTypeID");
                _BondTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondTypeID");
            }
        }
        private Nullable<global::System.Int32> _BondTypeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CourtTypeID
        {
            get
            {
                return _CourtTypeID;
            }
            set
            {
                ReportPropertyChanging("CourtTypeID");
                _CourtTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeID");
            }
        }
        private Nullable<global::System.Int32> _CourtTypeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> BondStatusID
        {
            get
            {
                return _BondStatusID;
            }
            set
            {
                ReportPropertyChanging("BondStatusID");
                _BondStatusID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondStatusID");
            }
        }
        private Nullable<global::System.Int32> _BondStatusID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;

        #endregion
    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondStatusBondAction")]
        public EntityCollection<cBondStatusBondAction> BondStatusBondActions
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cBondStatusBondAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondStatusBondAction");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cBondStatusBondAction>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondStatusBondAction", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeBondStatus_tblBondType", "tblBondType")]
        public cBondType BondType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblBondType", "tblBondType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblBondType", "tblBondType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public EntityReference<cBondType> BondTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblBondType", "tblBondType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblBondType", "tblBondType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeBondStatus_tblCourtType", "cCourtType")]
        public cCourtType CourtType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblCourtType", "cCourtType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblCourtType", "cCourtType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public EntityReference<cCourtType> CourtTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblCourtType", "cCourtType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cCourtType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeBondStatus_tblCourtType", "cCourtType", value);
                }
            }
        }

        #endregion
    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cBondTypeFee")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public class cBondTypeFee : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cBondTypeFee Entity.
        /// </summary>
        /// <param name="bondTypeFeeID">Initial value of the BondTypeFeeID property.</param>
        public static cBondTypeFee CreatecBondTypeFee(global::System.Int32 bondTypeFeeID)
        {
            cBondTypeFee cBondTypeFee = new cBondTypeFee();
            cBondTypeFee.BondTypeFeeID = bondTypeFeeID;
            return cBondTypeFee;
        }

        #endregion
        #region Simple Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 BondTypeFeeID
        {
            get
            {
                return _BondTypeFeeID;
            }
            set
            {
                if (_BondTypeFeeID != value)
                {
                    ReportPropertyChanging("BondTypeFeeID");
                    _BondTypeFeeID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("BondTypeFeeID");
                }
            }
        }
        private global::System.Int32 _BondTypeFeeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> BondTypeID
        {
            get
            {
                return _BondTypeID;
            }
            set
            {
                ReportPropertyChanging("BondTypeID");
                _BondTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondTypeID");
            }
        }
        private Nullable<global::System.Int32> _BondTypeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> SourceTableID
        {
            get
            {
                return _SourceTableID;
            }
            set
            {
                ReportPropertyChanging("SourceTableID");
                _SourceTableID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SourceTableID");
            }
        }
        private Nullable<global::System.Int32> _SourceTableID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String SourceTableName
        {
            get
            {
                return _SourceTableName;
            }
            set
            {
                ReportPropertyChanging("SourceTableName");
                _SourceTableName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SourceTableName");
            }
        }
        private global::System.String _SourceTableName;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int16> RecordType
        {
            get
            {
                return _RecordType;
            }
            set
            {
                ReportPropertyChanging("RecordType");
                _RecordType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RecordType");
            }
        }
        private Nullable<global::System.Int16> _RecordType;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String ConditionalCompare
        {
            get
            {
                return _ConditionalCompare;
            }
            set
            {
                ReportPropertyChanging("ConditionalCompare");
                _ConditionalCompare = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ConditionalCompare");
            }
        }
        private global::System.String _ConditionalCompare;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;

        #endregion
    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeFee_tblBondType", "tblBondType")]
        public cBondType tblBondType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeFee_tblBondType", "tblBondType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeFee_tblBondType", "tblBondType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public EntityReference<cBondType> tblBondTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeFee_tblBondType", "tblBondType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeFee_tblBondType", "tblBondType", value);
                }
            }
        }

        #endregion
    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cBondTypeForfeitureRealizationSchedule")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public class cBondTypeForfeitureRealizationSchedule : EntityObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new cBondTypeForfeitureRealizationSchedule Entity.
        /// </summary>
        /// <param name="bondTypeForfeitureRealizationScheduleID">Initial value of the BondTypeForfeitureRealizationScheduleID property.</param>
        public static cBondTypeForfeitureRealizationSchedule CreatecBondTypeForfeitureRealizationSchedule(global::System.Int32 bondTypeForfeitureRealizationScheduleID)
        {
            cBondTypeForfeitureRealizationSchedule cBondTypeForfeitureRealizationSchedule = new cBondTypeForfeitureRealizationSchedule();
            cBondTypeForfeitureRealizationSchedule.BondTypeForfeitureRealizationScheduleID = bondTypeForfeitureRealizationScheduleID;
            return cBondTypeForfeitureRealizationSchedule;
        }

        #endregion
        #region Simple Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 BondTypeForfeitureRealizationScheduleID
        {
            get
            {
                return _BondTypeForfeitureRealizationScheduleID;
            }
            set
            {
                if (_BondTypeForfeitureRealizationScheduleID != value)
                {
                    ReportPropertyChanging("BondTypeForfeitureRealizationScheduleID");
                    _BondTypeForfeitureRealizationScheduleID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("BondTypeForfeitureRealizationScheduleID");
                }
            }
        }
        private global::System.Int32 _BondTypeForfeitureRealizationScheduleID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> BondTypeID
        {
            get
            {
                return _BondTypeID;
            }
            set
            {
                ReportPropertyChanging("BondTypeID");
                _BondTypeID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondTypeID");
            }
        }
        private Nullable<global::System.Int32> _BondTypeID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Description
        {
            get
            {
                return _Description;
            }
            set
            {
                ReportPropertyChanging("Description");
                _Description = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
            }
        }
        private global::System.String _Description;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> Sequence
        {
            get
            {
                return _Sequence;
            }
            set
            {
                ReportPropertyChanging("Sequence");
                _Sequence = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Sequence");
            }
        }
        private Nullable<global::System.Int32> _Sequence;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PeriodDays
        {
            get
            {
                return _PeriodDays;
            }
            set
            {
                ReportPropertyChanging("PeriodDays");
                _PeriodDays = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PeriodDays");
            }
        }
        private Nullable<global::System.Int32> _PeriodDays;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PeriodMonths
        {
            get
            {
                return _PeriodMonths;
            }
            set
            {
                ReportPropertyChanging("PeriodMonths");
                _PeriodMonths = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PeriodMonths");
            }
        }
        private Nullable<global::System.Int32> _PeriodMonths;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> PeriodYears
        {
            get
            {
                return _PeriodYears;
            }
            set
            {
                ReportPropertyChanging("PeriodYears");
                _PeriodYears = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PeriodYears");
            }
        }
        private Nullable<global::System.Int32> _PeriodYears;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Decimal> Percentage
        {
            get
            {
                return _Percentage;
            }
            set
            {
                ReportPropertyChanging("Percentage");
                _Percentage = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Percentage");
            }
        }
        private Nullable<global::System.Decimal> _Percentage;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<global::System.Int32> _CreateByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.Int32> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            set
            {
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        private Nullable<global::System.Int32> _ModifyByUserID;
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;

        #endregion
    
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondTypeForfeitureRealizationSchedule_tblBondType", "tblBondType")]
        public cBondType tblBondType
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeForfeitureRealizationSchedule_tblBondType", "tblBondType").Value;
            }
            set
            {
                ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeForfeitureRealizationSchedule_tblBondType", "tblBondType").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public EntityReference<cBondType> tblBondTypeReference
        {
            get
            {
                return ((IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeForfeitureRealizationSchedule_tblBondType", "tblBondType");
            }
            set
            {
                if ((value != null))
                {
                    ((IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cBondType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondTypeForfeitureRealizationSchedule_tblBondType", "tblBondType", value);
                }
            }
        }

        #endregion
    }

    #endregion

}
#pragma warning restore 1591
