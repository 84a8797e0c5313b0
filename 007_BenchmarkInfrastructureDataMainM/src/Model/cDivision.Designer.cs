namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cDivision")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public partial class cDivision : global::System.Data.Objects.DataClasses.EntityObject
    {
        /// <summary>
        /// Create a new cDivision object.
        /// </summary>
        /// <param name="divisionID">Initial value of the DivisionID property.</param>
        public static cDivision CreatecDivision(global::System.Int32 divisionID)
        {
            cDivision cDivision = new cDivision();
            cDivision.DivisionID = divisionID;
            return cDivision;
        }
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 DivisionID
        {
            get
            {
                return _DivisionID;
            }
            set
            {
                if (_DivisionID != value)
                {
                    OnDivisionIDChanging(value);
                    ReportPropertyChanging("DivisionID");
                    _DivisionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("DivisionID");
                    OnDivisionIDChanged();
                }
            }
        }
        private global::System.Int32 _DivisionID;
        partial void OnDivisionIDChanging(global::System.Int32 value);
        partial void OnDivisionIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DivisionCode
        {
            get
            {
                return _DivisionCode;
            }
            set
            {
                OnDivisionCodeChanging(value);
                ReportPropertyChanging("DivisionCode");
                _DivisionCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DivisionCode");
                OnDivisionCodeChanged();
            }
        }
        private global::System.String _DivisionCode;
        partial void OnDivisionCodeChanging(global::System.String value);
        partial void OnDivisionCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String DivisionName
        {
            get
            {
                return _DivisionName;
            }
            set
            {
                OnDivisionNameChanging(value);
                ReportPropertyChanging("DivisionName");
                _DivisionName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DivisionName");
                OnDivisionNameChanged();
            }
        }
        private global::System.String _DivisionName;
        partial void OnDivisionNameChanging(global::System.String value);
        partial void OnDivisionNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Decimal> CaseLoadPercent
        {
            get
            {
                return _CaseLoadPercent;
            }
            set
            {
                OnCaseLoadPercentChanging(value);
                ReportPropertyChanging("CaseLoadPercent");
                _CaseLoadPercent = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseLoadPercent");
                OnCaseLoadPercentChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _CaseLoadPercent;
        partial void OnCaseLoadPercentChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnCaseLoadPercentChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> CountyBranchID
        {
            get
            {
                return _CountyBranchID;
            }
            set
            {
                OnCountyBranchIDChanging(value);
                ReportPropertyChanging("CountyBranchID");
                _CountyBranchID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CountyBranchID");
                OnCountyBranchIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _CountyBranchID;
        partial void OnCountyBranchIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCountyBranchIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int16> AssignJudgeMethod
        {
            get
            {
                return _AssignJudgeMethod;
            }
            set
            {
                OnAssignJudgeMethodChanging(value);
                ReportPropertyChanging("AssignJudgeMethod");
                _AssignJudgeMethod = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignJudgeMethod");
                OnAssignJudgeMethodChanged();
            }
        }
        private global::System.Nullable<global::System.Int16> _AssignJudgeMethod;
        partial void OnAssignJudgeMethodChanging(global::System.Nullable<global::System.Int16> value);
        partial void OnAssignJudgeMethodChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
        partial void OnCreateByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnCreateByUserIDChanged();
    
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
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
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
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnModifyByUserIDChanged();
    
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
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDivision_tblCountyBranch", "CountyBranch")]
        public global::Benchmark.Infrastructure.Data.MainModule.Model.cCountyBranch CountyBranch
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivision_tblCountyBranch", "CountyBranch").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivision_tblCountyBranch", "CountyBranch").Value = value;
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCountyBranch> CountyBranchReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivision_tblCountyBranch", "CountyBranch");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<global::Benchmark.Infrastructure.Data.MainModule.Model.cCountyBranch>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivision_tblCountyBranch", "CountyBranch", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDivisionJudge_tblDivision", "tblDivisionJudge")]
        public global::System.Data.Objects.DataClasses.EntityCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cDivisionJudge> DivisionJudges
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cDivisionJudge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblDivision", "tblDivisionJudge");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cDivisionJudge>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDivisionJudge_tblDivision", "tblDivisionJudge", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeDivision_tblDivision", "tblCourtTypeDivision")]
        public global::System.Data.Objects.DataClasses.EntityCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cCourtTypeDivision> CourtTypeDivisions
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cCourtTypeDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblDivision", "tblCourtTypeDivision");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<global::Benchmark.Infrastructure.Data.MainModule.Model.cCourtTypeDivision>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeDivision_tblDivision", "tblCourtTypeDivision", value);
                }
            }
        }

        #endregion

    }

    #endregion

    
}
