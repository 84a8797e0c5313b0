#pragma warning disable 1591

using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model {
    
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cAutoDocketField")]
    public partial class cAutoDocketField : global::System.Data.Objects.DataClasses.EntityObject {
        #region Factory Method
    
        /// <summary>
        /// Create a new cAutoDocketField object.
        /// </summary>
        /// <param name="autoDocketFieldID">Initial value of the AutoDocketFieldID property.</param>
        public static cAutoDocketField CreatecAutoDocketField(int autoDocketFieldID) {
            cAutoDocketField cautoDocketField = new cAutoDocketField();
            cautoDocketField.AutoDocketFieldID = autoDocketFieldID;
            return cautoDocketField;
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int AutoDocketFieldID {
            get {
                return _AutoDocketFieldID;
            }
            set {
                if (_AutoDocketFieldID != value) {
                    OnAutoDocketFieldIDChanging(value);
                    ReportPropertyChanging("AutoDocketFieldID");
                    _AutoDocketFieldID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("AutoDocketFieldID");
                    OnAutoDocketFieldIDChanged();
                }
            }
        }
        private int _AutoDocketFieldID;
        partial void OnAutoDocketFieldIDChanging(int value);
        partial void OnAutoDocketFieldIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FieldTableName {
            get {
                return _FieldTableName;
            }
            set {
                OnFieldTableNameChanging(value);
                ReportPropertyChanging("FieldTableName");
                _FieldTableName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FieldTableName");
                OnFieldTableNameChanged();
            }
        }
        private string _FieldTableName;
        partial void OnFieldTableNameChanging(string value);
        partial void OnFieldTableNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FieldName {
            get {
                return _FieldName;
            }
            set {
                OnFieldNameChanging(value);
                ReportPropertyChanging("FieldName");
                _FieldName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FieldName");
                OnFieldNameChanged();
            }
        }
        private string _FieldName;
        partial void OnFieldNameChanging(string value);
        partial void OnFieldNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> DocketCodeID {
            get {
                return _DocketCodeID;
            }
            set {
                OnDocketCodeIDChanging(value);
                ReportPropertyChanging("DocketCodeID");
                _DocketCodeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocketCodeID");
                OnDocketCodeIDChanged();
            }
        }
        private Nullable<int> _DocketCodeID;
        partial void OnDocketCodeIDChanging(Nullable<int> value);
        partial void OnDocketCodeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ConditionalCompares {
            get {
                return _ConditionalCompares;
            }
            set {
                OnConditionalComparesChanging(value);
                ReportPropertyChanging("ConditionalCompares");
                _ConditionalCompares = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ConditionalCompares");
                OnConditionalComparesChanged();
            }
        }
        private string _ConditionalCompares;
        partial void OnConditionalComparesChanging(string value);
        partial void OnConditionalComparesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ProgramKey {
            get {
                return _ProgramKey;
            }
            set {
                OnProgramKeyChanging(value);
                ReportPropertyChanging("ProgramKey");
                _ProgramKey = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProgramKey");
                OnProgramKeyChanged();
            }
        }
        private string _ProgramKey;
        partial void OnProgramKeyChanging(string value);
        partial void OnProgramKeyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<int> _CreateByUserID;
        partial void OnCreateByUserIDChanging(Nullable<int> value);
        partial void OnCreateByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<int> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(Nullable<int> value);
        partial void OnModifyByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblAutoDocketField_tblDocketCod" +
            "e", "tblDocketCode")]
        public cDocketCode DocketCode {
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAutoDocketField_tblDocketCode" +
                        "", "tblDocketCode").Value;
            }
            set {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAutoDocketField_tblDocketCode" +
                        "", "tblDocketCode").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cDocketCode> DocketCodeReference {
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAutoDocketField_tblDocketCode" +
                        "", "tblDocketCode");
            }
            set {
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedReference<cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblAutoDocketField_tblDocketCode" +
                            "", "tblDocketCode", value);
                }
            }
        }

        #endregion

    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cAutoTaskField")]
    public partial class cAutoTaskField : global::System.Data.Objects.DataClasses.EntityObject {
        #region Factory Method
    
        /// <summary>
        /// Create a new cAutoTaskField object.
        /// </summary>
        /// <param name="autoTaskFieldID">Initial value of the AutoTaskFieldID property.</param>
        public static cAutoTaskField CreatecAutoTaskField(int autoTaskFieldID) {
            cAutoTaskField cautoTaskField = new cAutoTaskField();
            cautoTaskField.AutoTaskFieldID = autoTaskFieldID;
            return cautoTaskField;
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int AutoTaskFieldID {
            get {
                return _AutoTaskFieldID;
            }
            set {
                if (_AutoTaskFieldID != value) {
                    OnAutoTaskFieldIDChanging(value);
                    ReportPropertyChanging("AutoTaskFieldID");
                    _AutoTaskFieldID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("AutoTaskFieldID");
                    OnAutoTaskFieldIDChanged();
                }
            }
        }
        private int _AutoTaskFieldID;
        partial void OnAutoTaskFieldIDChanging(int value);
        partial void OnAutoTaskFieldIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CourtTypeID {
            get {
                return _CourtTypeID;
            }
            set {
                OnCourtTypeIDChanging(value);
                ReportPropertyChanging("CourtTypeID");
                _CourtTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeID");
                OnCourtTypeIDChanged();
            }
        }
        private Nullable<int> _CourtTypeID;
        partial void OnCourtTypeIDChanging(Nullable<int> value);
        partial void OnCourtTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CaseTypeID {
            get {
                return _CaseTypeID;
            }
            set {
                OnCaseTypeIDChanging(value);
                ReportPropertyChanging("CaseTypeID");
                _CaseTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseTypeID");
                OnCaseTypeIDChanged();
            }
        }
        private Nullable<int> _CaseTypeID;
        partial void OnCaseTypeIDChanging(Nullable<int> value);
        partial void OnCaseTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FieldTableName {
            get {
                return _FieldTableName;
            }
            set {
                OnFieldTableNameChanging(value);
                ReportPropertyChanging("FieldTableName");
                _FieldTableName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FieldTableName");
                OnFieldTableNameChanged();
            }
        }
        private string _FieldTableName;
        partial void OnFieldTableNameChanging(string value);
        partial void OnFieldTableNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FieldName {
            get {
                return _FieldName;
            }
            set {
                OnFieldNameChanging(value);
                ReportPropertyChanging("FieldName");
                _FieldName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FieldName");
                OnFieldNameChanged();
            }
        }
        private string _FieldName;
        partial void OnFieldNameChanging(string value);
        partial void OnFieldNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ConditionalCompares {
            get {
                return _ConditionalCompares;
            }
            set {
                OnConditionalComparesChanging(value);
                ReportPropertyChanging("ConditionalCompares");
                _ConditionalCompares = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ConditionalCompares");
                OnConditionalComparesChanged();
            }
        }
        private string _ConditionalCompares;
        partial void OnConditionalComparesChanging(string value);
        partial void OnConditionalComparesChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> TaskTypeID {
            get {
                return _TaskTypeID;
            }
            set {
                OnTaskTypeIDChanging(value);
                ReportPropertyChanging("TaskTypeID");
                _TaskTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("TaskTypeID");
                OnTaskTypeIDChanged();
            }
        }
        private Nullable<int> _TaskTypeID;
        partial void OnTaskTypeIDChanging(Nullable<int> value);
        partial void OnTaskTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<short> AddType {
            get {
                return _AddType;
            }
            set {
                OnAddTypeChanging(value);
                ReportPropertyChanging("AddType");
                _AddType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AddType");
                OnAddTypeChanged();
            }
        }
        private Nullable<short> _AddType;
        partial void OnAddTypeChanging(Nullable<short> value);
        partial void OnAddTypeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<int> _CreateByUserID;
        partial void OnCreateByUserIDChanging(Nullable<int> value);
        partial void OnCreateByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<int> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(Nullable<int> value);
        partial void OnModifyByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cBondAction")]
    public partial class cBondAction : global::System.Data.Objects.DataClasses.EntityObject {
        #region Factory Method
    
        /// <summary>
        /// Create a new cBondAction object.
        /// </summary>
        /// <param name="bondActionID">Initial value of the BondActionID property.</param>
        /// <param name="bondAction">Initial value of the BondAction property.</param>
        public static cBondAction CreatecBondAction(int bondActionID, string bondAction) {
            cBondAction cbondAction = new cBondAction();
            cbondAction.BondActionID = bondActionID;
            cbondAction.BondAction = bondAction;
            return cbondAction;
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int BondActionID {
            get {
                return _BondActionID;
            }
            set {
                if (_BondActionID != value) {
                    OnBondActionIDChanging(value);
                    ReportPropertyChanging("BondActionID");
                    _BondActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("BondActionID");
                    OnBondActionIDChanged();
                }
            }
        }
        private int _BondActionID;
        partial void OnBondActionIDChanging(int value);
        partial void OnBondActionIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string BondAction {
            get {
                return _BondAction;
            }
            set {
                OnBondActionChanging(value);
                ReportPropertyChanging("BondAction");
                _BondAction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, false);
                ReportPropertyChanged("BondAction");
                OnBondActionChanged();
            }
        }
        private string _BondAction;
        partial void OnBondActionChanging(string value);
        partial void OnBondActionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string BondActionDescription {
            get {
                return _BondActionDescription;
            }
            set {
                OnBondActionDescriptionChanging(value);
                ReportPropertyChanging("BondActionDescription");
                _BondActionDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BondActionDescription");
                OnBondActionDescriptionChanged();
            }
        }
        private string _BondActionDescription;
        partial void OnBondActionDescriptionChanging(string value);
        partial void OnBondActionDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string UndoBondAction {
            get {
                return _UndoBondAction;
            }
            set {
                OnUndoBondActionChanging(value);
                ReportPropertyChanging("UndoBondAction");
                _UndoBondAction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UndoBondAction");
                OnUndoBondActionChanged();
            }
        }
        private string _UndoBondAction;
        partial void OnUndoBondActionChanging(string value);
        partial void OnUndoBondActionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string UndoBondActionDescription {
            get {
                return _UndoBondActionDescription;
            }
            set {
                OnUndoBondActionDescriptionChanging(value);
                ReportPropertyChanging("UndoBondActionDescription");
                _UndoBondActionDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("UndoBondActionDescription");
                OnUndoBondActionDescriptionChanged();
            }
        }
        private string _UndoBondActionDescription;
        partial void OnUndoBondActionDescriptionChanging(string value);
        partial void OnUndoBondActionDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> PromptForActionDate {
            get {
                return _PromptForActionDate;
            }
            set {
                OnPromptForActionDateChanging(value);
                ReportPropertyChanging("PromptForActionDate");
                _PromptForActionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PromptForActionDate");
                OnPromptForActionDateChanged();
            }
        }
        private Nullable<bool> _PromptForActionDate;
        partial void OnPromptForActionDateChanging(Nullable<bool> value);
        partial void OnPromptForActionDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DateFieldToUpdate {
            get {
                return _DateFieldToUpdate;
            }
            set {
                OnDateFieldToUpdateChanging(value);
                ReportPropertyChanging("DateFieldToUpdate");
                _DateFieldToUpdate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DateFieldToUpdate");
                OnDateFieldToUpdateChanged();
            }
        }
        private string _DateFieldToUpdate;
        partial void OnDateFieldToUpdateChanging(string value);
        partial void OnDateFieldToUpdateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ActionID {
            get {
                return _ActionID;
            }
            set {
                OnActionIDChanging(value);
                ReportPropertyChanging("ActionID");
                _ActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionID");
                OnActionIDChanged();
            }
        }
        private Nullable<int> _ActionID;
        partial void OnActionIDChanging(Nullable<int> value);
        partial void OnActionIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<int> _CreateByUserID;
        partial void OnCreateByUserIDChanging(Nullable<int> value);
        partial void OnCreateByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<int> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(Nullable<int> value);
        partial void OnModifyByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cBondStatus")]
    public partial class cBondStatus : global::System.Data.Objects.DataClasses.EntityObject {
        #region Factory Method
    
        /// <summary>
        /// Create a new cBondStatus object.
        /// </summary>
        /// <param name="bondStatusID">Initial value of the BondStatusID property.</param>
        public static cBondStatus CreatecBondStatus(int bondStatusID) {
            cBondStatus cbondStatus = new cBondStatus();
            cbondStatus.BondStatusID = bondStatusID;
            return cbondStatus;
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int BondStatusID {
            get {
                return _BondStatusID;
            }
            set {
                if (_BondStatusID != value) {
                    OnBondStatusIDChanging(value);
                    ReportPropertyChanging("BondStatusID");
                    _BondStatusID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("BondStatusID");
                    OnBondStatusIDChanged();
                }
            }
        }
        private int _BondStatusID;
        partial void OnBondStatusIDChanging(int value);
        partial void OnBondStatusIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> EnumBondStatus {
            get {
                return _EnumBondStatus;
            }
            set {
                OnEnumBondStatusChanging(value);
                ReportPropertyChanging("EnumBondStatus");
                _EnumBondStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EnumBondStatus");
                OnEnumBondStatusChanged();
            }
        }
        private Nullable<int> _EnumBondStatus;
        partial void OnEnumBondStatusChanging(Nullable<int> value);
        partial void OnEnumBondStatusChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string BondStatus {
            get {
                return _BondStatus;
            }
            set {
                OnBondStatusChanging(value);
                ReportPropertyChanging("BondStatus");
                _BondStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BondStatus");
                OnBondStatusChanged();
            }
        }
        private string _BondStatus;
        partial void OnBondStatusChanging(string value);
        partial void OnBondStatusChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string StatusDescription {
            get {
                return _StatusDescription;
            }
            set {
                OnStatusDescriptionChanging(value);
                ReportPropertyChanging("StatusDescription");
                _StatusDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StatusDescription");
                OnStatusDescriptionChanged();
            }
        }
        private string _StatusDescription;
        partial void OnStatusDescriptionChanging(string value);
        partial void OnStatusDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private Nullable<int> _CreateByUserID;
        partial void OnCreateByUserIDChanging(Nullable<int> value);
        partial void OnCreateByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
                OnCreateDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
        partial void OnCreateDateChanging(Nullable<global::System.DateTime> value);
        partial void OnCreateDateChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private Nullable<int> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(Nullable<int> value);
        partial void OnModifyByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
                OnModifyDateChanged();
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
        partial void OnModifyDateChanging(Nullable<global::System.DateTime> value);
        partial void OnModifyDateChanged();

        #endregion

    }

    #endregion

}
