#pragma warning disable 1591

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cCaseDocket")]
    [global::System.Serializable()]
    public class cCaseDocket : global::System.Data.Objects.DataClasses.EntityObject
    {
        /// <summary>
        /// Create a new cCaseDocket object.
        /// </summary>
        public static cCaseDocket CreatecCaseDocket(global::System.Int32 caseDocketID)
        {
            cCaseDocket cCaseDocket = new cCaseDocket();
            cCaseDocket.CaseDocketID = caseDocketID;
            return cCaseDocket;
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        public System.Int32 CaseDocketID
        {
            get
            {
                return _CaseDocketID;
            }
            set
            {
                if (_CaseDocketID != value)
                {
                    ReportPropertyChanging("CaseDocketID");
                    _CaseDocketID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("CaseDocketID");
                }
            }
        }
        private global::System.Int32 _CaseDocketID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> CaseID
        {
            get
            {
                return _CaseID;
            }
            set
            {
                ReportPropertyChanging("CaseID");
                _CaseID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CaseID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> DocketCodeID
        {
            get
            {
                return _DocketCodeID;
            }
            set
            {
                ReportPropertyChanging("DocketCodeID");
                _DocketCodeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocketCodeID");
            }
        }
        private global::System.Nullable<global::System.Int32> _DocketCodeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> DocketDate
        {
            get
            {
                return _DocketDate;
            }
            set
            {
                ReportPropertyChanging("DocketDate");
                _DocketDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocketDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DocketDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.String DocketText
        {
            get
            {
                return _DocketText;
            }
            set
            {
                ReportPropertyChanging("DocketText");
                _DocketText = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DocketText");
            }
        }
        private global::System.String _DocketText;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> DocketSequenceNumber
        {
            get
            {
                return _DocketSequenceNumber;
            }
            set
            {
                ReportPropertyChanging("DocketSequenceNumber");
                _DocketSequenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocketSequenceNumber");
            }
        }
        private global::System.Nullable<global::System.Int32> _DocketSequenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Decimal> ReferenceNumber
        {
            get
            {
                return _ReferenceNumber;
            }
            set
            {
                ReportPropertyChanging("ReferenceNumber");
                _ReferenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ReferenceNumber");
            }
        }
        private global::System.Nullable<global::System.Decimal> _ReferenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> AssignReferenceNumber
        {
            get
            {
                return _AssignReferenceNumber;
            }
            set
            {
                ReportPropertyChanging("AssignReferenceNumber");
                _AssignReferenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignReferenceNumber");
            }
        }
        private global::System.Nullable<global::System.Boolean> _AssignReferenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> WebSubmit
        {
            get
            {
                return _WebSubmit;
            }
            set
            {
                ReportPropertyChanging("WebSubmit");
                _WebSubmit = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("WebSubmit");
            }
        }
        private global::System.Nullable<global::System.Boolean> _WebSubmit;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> HideFromWeb
        {
            get
            {
                return _HideFromWeb;
            }
            set
            {
                ReportPropertyChanging("HideFromWeb");
                _HideFromWeb = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("HideFromWeb");
            }
        }
        private global::System.Nullable<global::System.Int32> _HideFromWeb;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> Highlight
        {
            get
            {
                return _Highlight;
            }
            set
            {
                ReportPropertyChanging("Highlight");
                _Highlight = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Highlight");
            }
        }
        private global::System.Nullable<global::System.Boolean> _Highlight;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> AutoDocketFieldID
        {
            get
            {
                return _AutoDocketFieldID;
            }
            set
            {
                ReportPropertyChanging("AutoDocketFieldID");
                _AutoDocketFieldID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AutoDocketFieldID");
            }
        }
        private global::System.Nullable<global::System.Int32> _AutoDocketFieldID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.String SourceTableName
        {
            get
            {
                return _SourceTableName;
            }
            set
            {
                ReportPropertyChanging("SourceTableName");
                _SourceTableName = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("SourceTableName");
            }
        }
        private global::System.String _SourceTableName;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> SourceTableID
        {
            get
            {
                return _SourceTableID;
            }
            set
            {
                ReportPropertyChanging("SourceTableID");
                _SourceTableID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SourceTableID");
            }
        }
        private global::System.Nullable<global::System.Int32> _SourceTableID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> DocumentCount
        {
            get
            {
                return _DocumentCount;
            }
            set
            {
                ReportPropertyChanging("DocumentCount");
                _DocumentCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocumentCount");
            }
        }
        private global::System.Nullable<global::System.Int32> _DocumentCount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> BatchMode
        {
            get
            {
                return _BatchMode;
            }
            set
            {
                ReportPropertyChanging("BatchMode");
                _BatchMode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BatchMode");
            }
        }
        private global::System.Nullable<global::System.Int32> _BatchMode;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> VerifyByUserID
        {
            get
            {
                return _VerifyByUserID;
            }
            set
            {
                ReportPropertyChanging("VerifyByUserID");
                _VerifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VerifyByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _VerifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> VerifyDate
        {
            get
            {
                return _VerifyDate;
            }
            set
            {
                ReportPropertyChanging("VerifyDate");
                _VerifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VerifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _VerifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> ScanBatchID
        {
            get
            {
                return _ScanBatchID;
            }
            set
            {
                ReportPropertyChanging("ScanBatchID");
                _ScanBatchID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ScanBatchID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ScanBatchID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> ScanBatchIndexByUserID
        {
            get
            {
                return _ScanBatchIndexByUserID;
            }
            set
            {
                ReportPropertyChanging("ScanBatchIndexByUserID");
                _ScanBatchIndexByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ScanBatchIndexByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ScanBatchIndexByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> ScanBatchIndexDate
        {
            get
            {
                return _ScanBatchIndexDate;
            }
            set
            {
                ReportPropertyChanging("ScanBatchIndexDate");
                _ScanBatchIndexDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ScanBatchIndexDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ScanBatchIndexDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> AdditionalScanBatchID
        {
            get
            {
                return _AdditionalScanBatchID;
            }
            set
            {
                ReportPropertyChanging("AdditionalScanBatchID");
                _AdditionalScanBatchID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AdditionalScanBatchID");
            }
        }
        private global::System.Nullable<global::System.Int32> _AdditionalScanBatchID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> ExpectedImageCount
        {
            get
            {
                return _ExpectedImageCount;
            }
            set
            {
                ReportPropertyChanging("ExpectedImageCount");
                _ExpectedImageCount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExpectedImageCount");
            }
        }
        private global::System.Nullable<global::System.Int32> _ExpectedImageCount;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> KeyedByUserID
        {
            get
            {
                return _KeyedByUserID;
            }
            set
            {
                ReportPropertyChanging("KeyedByUserID");
                _KeyedByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("KeyedByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _KeyedByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.String KeyedStatus
        {
            get
            {
                return _KeyedStatus;
            }
            set
            {
                ReportPropertyChanging("KeyedStatus");
                _KeyedStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("KeyedStatus");
            }
        }
        private global::System.String _KeyedStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> CaseReOpen
        {
            get
            {
                return _CaseReOpen;
            }
            set
            {
                ReportPropertyChanging("CaseReOpen");
                _CaseReOpen = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CaseReOpen");
            }
        }
        private global::System.Nullable<global::System.Boolean> _CaseReOpen;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> DisburseFunds
        {
            get
            {
                return _DisburseFunds;
            }
            set
            {
                ReportPropertyChanging("DisburseFunds");
                _DisburseFunds = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisburseFunds");
            }
        }
        private global::System.Nullable<global::System.Boolean> _DisburseFunds;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> DocketIcon
        {
            get
            {
                return _DocketIcon;
            }
            set
            {
                ReportPropertyChanging("DocketIcon");
                _DocketIcon = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocketIcon");
            }
        }
        private global::System.Nullable<global::System.Int32> _DocketIcon;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int16> DocumentAction
        {
            get
            {
                return _DocumentAction;
            }
            set
            {
                ReportPropertyChanging("DocumentAction");
                _DocumentAction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocumentAction");
            }
        }
        private global::System.Nullable<global::System.Int16> _DocumentAction;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> DocumentActionDate
        {
            get
            {
                return _DocumentActionDate;
            }
            set
            {
                ReportPropertyChanging("DocumentActionDate");
                _DocumentActionDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocumentActionDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _DocumentActionDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> ActionRequiredByUserID
        {
            get
            {
                return _ActionRequiredByUserID;
            }
            set
            {
                ReportPropertyChanging("ActionRequiredByUserID");
                _ActionRequiredByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionRequiredByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ActionRequiredByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int16> ActionTaken
        {
            get
            {
                return _ActionTaken;
            }
            set
            {
                ReportPropertyChanging("ActionTaken");
                _ActionTaken = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionTaken");
            }
        }
        private global::System.Nullable<global::System.Int16> _ActionTaken;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> ActionCompleteDate
        {
            get
            {
                return _ActionCompleteDate;
            }
            set
            {
                ReportPropertyChanging("ActionCompleteDate");
                _ActionCompleteDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionCompleteDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ActionCompleteDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> ActionFinalized
        {
            get
            {
                return _ActionFinalized;
            }
            set
            {
                ReportPropertyChanging("ActionFinalized");
                _ActionFinalized = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionFinalized");
            }
        }
        private global::System.Nullable<global::System.Boolean> _ActionFinalized;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> ActionFinalizedDate
        {
            get
            {
                return _ActionFinalizedDate;
            }
            set
            {
                ReportPropertyChanging("ActionFinalizedDate");
                _ActionFinalizedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionFinalizedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ActionFinalizedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> ActionFinalizedByUserID
        {
            get
            {
                return _ActionFinalizedByUserID;
            }
            set
            {
                ReportPropertyChanging("ActionFinalizedByUserID");
                _ActionFinalizedByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ActionFinalizedByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ActionFinalizedByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> CCISSequenceNumber
        {
            get
            {
                return _CCISSequenceNumber;
            }
            set
            {
                ReportPropertyChanging("CCISSequenceNumber");
                _CCISSequenceNumber = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CCISSequenceNumber");
            }
        }
        private global::System.Nullable<global::System.Int32> _CCISSequenceNumber;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> AssignedByUserID
        {
            get
            {
                return _AssignedByUserID;
            }
            set
            {
                ReportPropertyChanging("AssignedByUserID");
                _AssignedByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignedByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _AssignedByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> AssignedDate
        {
            get
            {
                return _AssignedDate;
            }
            set
            {
                ReportPropertyChanging("AssignedDate");
                _AssignedDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AssignedDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _AssignedDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private global::System.Nullable<global::System.Int32> _CreateByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            set
            {
                ReportPropertyChanging("CreateDate");
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _CreateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> ModifyByUserID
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
        private global::System.Nullable<global::System.Int32> _ModifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            set
            {
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> LockedByPartyID
        {
            get
            {
                return _LockedByPartyID;
            }
            set
            {
                ReportPropertyChanging("LockedByPartyID");
                _LockedByPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LockedByPartyID");
            }
        }
        private global::System.Nullable<global::System.Int32> _LockedByPartyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int16> RegistryFlag
        {
            get
            {
                return _RegistryFlag;
            }
            set
            {
                ReportPropertyChanging("RegistryFlag");
                _RegistryFlag = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RegistryFlag");
            }
        }
        private global::System.Nullable<global::System.Int16> _RegistryFlag;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.String FiledBy
        {
            get
            {
                return _FiledBy;
            }
            set
            {
                ReportPropertyChanging("FiledBy");
                _FiledBy = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FiledBy");
            }
        }
        private global::System.String _FiledBy;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> IsSealed
        {
            get
            {
                return _IsSealed;
            }
            set
            {
                ReportPropertyChanging("IsSealed");
                _IsSealed = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("IsSealed");
            }
        }
        private global::System.Nullable<global::System.Boolean> _IsSealed;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> RedactStatus
        {
            get
            {
                return _RedactStatus;
            }
            set
            {
                ReportPropertyChanging("RedactStatus");
                _RedactStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RedactStatus");
            }
        }
        private global::System.Nullable<global::System.Int32> _RedactStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> RedactID
        {
            get
            {
                return _RedactID;
            }
            set
            {
                ReportPropertyChanging("RedactID");
                _RedactID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RedactID");
            }
        }
        private global::System.Nullable<global::System.Int32> _RedactID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.String DocketStatus
        {
            get
            {
                return _DocketStatus;
            }
            set
            {
                ReportPropertyChanging("DocketStatus");
                _DocketStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DocketStatus");
            }
        }
        private global::System.String _DocketStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int16> GarnishmentFlag
        {
            get
            {
                return _GarnishmentFlag;
            }
            set
            {
                ReportPropertyChanging("GarnishmentFlag");
                _GarnishmentFlag = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("GarnishmentFlag");
            }
        }
        private global::System.Nullable<global::System.Int16> _GarnishmentFlag;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> DisburseGarnishmentFunds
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
        private global::System.Nullable<global::System.Boolean> _DisburseGarnishmentFunds;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Boolean> HasOCR
        {
            get
            {
                return _HasOCR;
            }
            set
            {
                ReportPropertyChanging("HasOCR");
                _HasOCR = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("HasOCR");
            }
        }
        private global::System.Nullable<global::System.Boolean> _HasOCR;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> ICPEventID
        {
            get
            {
                return _ICPEventID;
            }
            set
            {
                ReportPropertyChanging("ICPEventID");
                _ICPEventID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ICPEventID");
            }
        }
        private global::System.Nullable<global::System.Int32> _ICPEventID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> VORStatus
        {
            get
            {
                return _VORStatus;
            }
            set
            {
                ReportPropertyChanging("VORStatus");
                _VORStatus = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("VORStatus");
            }
        }
        private global::System.Nullable<global::System.Int32> _VORStatus;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        public global::System.Nullable<global::System.Int32> OriginalERecordID
        {
            get
            {
                return _OriginalERecordID;
            }
            set
            {
                ReportPropertyChanging("OriginalERecordID");
                _OriginalERecordID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("OriginalERecordID");
            }
        }
        private global::System.Nullable<global::System.Int32> _OriginalERecordID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseDocket_tblCase", "CourtCase")]
        public Benchmark.Infrastructure.Data.MainModule.Model.cCase CourtCase
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblCase", "CourtCase").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblCase", "CourtCase").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<Benchmark.Infrastructure.Data.MainModule.Model.cCase> CourtCaseReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblCase", "CourtCase");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cCase>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblCase", "CourtCase", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseTask_tblCaseDocket", "tblCaseTask")]
        public global::System.Data.Objects.DataClasses.EntityCollection<Benchmark.Infrastructure.Data.MainModule.Model.cCaseTask> CaseTasks
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<Benchmark.Infrastructure.Data.MainModule.Model.cCaseTask>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCaseDocket", "tblCaseTask");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<Benchmark.Infrastructure.Data.MainModule.Model.cCaseTask>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseTask_tblCaseDocket", "tblCaseTask", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseDocket_tblDocketCode", "cDocketCode")]
        public Benchmark.Infrastructure.Data.MainModule.Model.cDocketCode DocketCodeObject
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblDocketCode", "cDocketCode").Value;
            }
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblDocketCode", "cDocketCode").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<Benchmark.Infrastructure.Data.MainModule.Model.cDocketCode> DocketCodeObjectReference
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblDocketCode", "cDocketCode");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<Benchmark.Infrastructure.Data.MainModule.Model.cDocketCode>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseDocket_tblDocketCode", "cDocketCode", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCaseNote_tblCaseDocket", "tblCaseNote")]
        public global::System.Data.Objects.DataClasses.EntityCollection<Benchmark.Infrastructure.Data.MainModule.Model.cCaseNote> tblCaseNotes
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<Benchmark.Infrastructure.Data.MainModule.Model.cCaseNote>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCaseDocket", "tblCaseNote");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<Benchmark.Infrastructure.Data.MainModule.Model.cCaseNote>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCaseNote_tblCaseDocket", "tblCaseNote", value);
                }
            }
        }
    }

#pragma warning restore 1591
}
