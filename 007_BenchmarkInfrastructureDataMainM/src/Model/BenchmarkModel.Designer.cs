namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Entities
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cEventType")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cEventType : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cEventType object.
        /// </summary>
        /// <param name="eventTypeID">Initial value of the EventTypeID property.</param>
        public static cEventType CreatecEventType(global::System.Int32 eventTypeID)
        {
            return new cEventType
            {
                EventTypeID = eventTypeID
            };
        }

        #endregion

        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 EventTypeID
        {
            get
            {
                return _EventTypeID;
            }
            set
            {
                if (_EventTypeID != value)
                {
                    OnEventTypeIDChanging(value);
                    ReportPropertyChanging("EventTypeID");
                    _EventTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("EventTypeID");
                    OnEventTypeIDChanged();
                }
            }
        }
        private global::System.Int32 _EventTypeID = default(global::System.Int32);
        partial void OnEventTypeIDChanging(global::System.Int32 value);
        partial void OnEventTypeIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String EventTypeCode
        {
            get
            {
                return _EventTypeCode;
            }
            set
            {
                OnEventTypeCodeChanging(value);
                ReportPropertyChanging("EventTypeCode");
                _EventTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("EventTypeCode");
                OnEventTypeCodeChanged();
            }
        }
        private global::System.String _EventTypeCode;
        partial void OnEventTypeCodeChanging(global::System.String value);
        partial void OnEventTypeCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String EventTypeDescription
        {
            get
            {
                return _EventTypeDescription;
            }
            set
            {
                OnEventTypeDescriptionChanging(value);
                ReportPropertyChanging("EventTypeDescription");
                _EventTypeDescription = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("EventTypeDescription");
                OnEventTypeDescriptionChanged();
            }
        }
        private global::System.String _EventTypeDescription;
        partial void OnEventTypeDescriptionChanging(global::System.String value);
        partial void OnEventTypeDescriptionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String EventTypeKey
        {
            get
            {
                return _EventTypeKey;
            }
            set
            {
                OnEventTypeKeyChanging(value);
                ReportPropertyChanging("EventTypeKey");
                _EventTypeKey = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("EventTypeKey");
                OnEventTypeKeyChanged();
            }
        }
        private global::System.String _EventTypeKey;
        partial void OnEventTypeKeyChanging(global::System.String value);
        partial void OnEventTypeKeyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> DefaultEventCountMax
        {
            get
            {
                return _DefaultEventCountMax;
            }
            set
            {
                OnDefaultEventCountMaxChanging(value);
                ReportPropertyChanging("DefaultEventCountMax");
                _DefaultEventCountMax = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultEventCountMax");
                OnDefaultEventCountMaxChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _DefaultEventCountMax;
        partial void OnDefaultEventCountMaxChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnDefaultEventCountMaxChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> Active
        {
            get
            {
                return _Active;
            }
            set
            {
                OnActiveChanging(value);
                ReportPropertyChanging("Active");
                _Active = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
                OnActiveChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _Active;
        partial void OnActiveChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnActiveChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> HideFromWeb
        {
            get
            {
                return _HideFromWeb;
            }
            set
            {
                OnHideFromWebChanging(value);
                ReportPropertyChanging("HideFromWeb");
                _HideFromWeb = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("HideFromWeb");
                OnHideFromWebChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _HideFromWeb;
        partial void OnHideFromWebChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnHideFromWebChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtDocketListKey
        {
            get
            {
                return _CourtDocketListKey;
            }
            set
            {
                OnCourtDocketListKeyChanging(value);
                ReportPropertyChanging("CourtDocketListKey");
                _CourtDocketListKey = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtDocketListKey");
                OnCourtDocketListKeyChanged();
            }
        }
        private global::System.String _CourtDocketListKey;
        partial void OnCourtDocketListKeyChanging(global::System.String value);
        partial void OnCourtDocketListKeyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CourtDocketReportKey
        {
            get
            {
                return _CourtDocketReportKey;
            }
            set
            {
                OnCourtDocketReportKeyChanging(value);
                ReportPropertyChanging("CourtDocketReportKey");
                _CourtDocketReportKey = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CourtDocketReportKey");
                OnCourtDocketReportKeyChanged();
            }
        }
        private global::System.String _CourtDocketReportKey;
        partial void OnCourtDocketReportKeyChanging(global::System.String value);
        partial void OnCourtDocketReportKeyChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String CCISEventTypeCode
        {
            get
            {
                return _CCISEventTypeCode;
            }
            set
            {
                OnCCISEventTypeCodeChanging(value);
                ReportPropertyChanging("CCISEventTypeCode");
                _CCISEventTypeCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("CCISEventTypeCode");
                OnCCISEventTypeCodeChanged();
            }
        }
        private global::System.String _CCISEventTypeCode;
        partial void OnCCISEventTypeCodeChanging(global::System.String value);
        partial void OnCCISEventTypeCodeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Int32> EventDateRangeRequirement
        {
            get
            {
                return _EventDateRangeRequirement;
            }
            set
            {
                OnEventDateRangeRequirementChanging(value);
                ReportPropertyChanging("EventDateRangeRequirement");
                _EventDateRangeRequirement = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EventDateRangeRequirement");
                OnEventDateRangeRequirementChanged();
            }
        }
        private global::System.Nullable<global::System.Int32> _EventDateRangeRequirement;
        partial void OnEventDateRangeRequirementChanging(global::System.Nullable<global::System.Int32> value);
        partial void OnEventDateRangeRequirementChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> ScheduleBeforeRequirement
        {
            get
            {
                return _ScheduleBeforeRequirement;
            }
            set
            {
                OnScheduleBeforeRequirementChanging(value);
                ReportPropertyChanging("ScheduleBeforeRequirement");
                _ScheduleBeforeRequirement = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ScheduleBeforeRequirement");
                OnScheduleBeforeRequirementChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _ScheduleBeforeRequirement;
        partial void OnScheduleBeforeRequirementChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnScheduleBeforeRequirementChanged();
    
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
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> DefaultDirectBooking
        {
            get
            {
                return _DefaultDirectBooking;
            }
            set
            {
                OnDefaultDirectBookingChanging(value);
                ReportPropertyChanging("DefaultDirectBooking");
                _DefaultDirectBooking = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultDirectBooking");
                OnDefaultDirectBookingChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _DefaultDirectBooking;
        partial void OnDefaultDirectBookingChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnDefaultDirectBookingChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.Boolean> DefaultDisallowAttorneySchedule
        {
            get
            {
                return _DefaultDisallowAttorneySchedule;
            }
            set
            {
                OnDefaultDisallowAttorneyScheduleChanging(value);
                ReportPropertyChanging("DefaultDisallowAttorneySchedule");
                _DefaultDisallowAttorneySchedule = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultDisallowAttorneySchedule");
                OnDefaultDisallowAttorneyScheduleChanged();
            }
        }
        private global::System.Nullable<global::System.Boolean> _DefaultDisallowAttorneySchedule;
        partial void OnDefaultDisallowAttorneyScheduleChanging(global::System.Nullable<global::System.Boolean> value);
        partial void OnDefaultDisallowAttorneyScheduleChanged();
    
        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblCourtTypeEventType_tblEventType", "tblCourtTypeEventType")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cCourtTypeEventType> CourtTypeEventTypes
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cCourtTypeEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblEventType", "tblCourtTypeEventType");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cCourtTypeEventType>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblCourtTypeEventType_tblEventType", "tblCourtTypeEventType", value);
                }
            }
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblEvent_tblEventType", "tblEvent")]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityCollection<cEvent> CourtEvents
        {
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblEvent_tblEventType", "tblEvent");
            }
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cEvent>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblEvent_tblEventType", "tblEvent", value);
                }
            }
        }

        #endregion

    }
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cHoliday")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public partial class cHoliday : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cHoliday object.
        /// </summary>
        /// <param name="holidayID">Initial value of the HolidayID property.</param>
        public static cHoliday CreatecHoliday(global::System.Int32 holidayID)
        {
            return new cHoliday
            {
                HolidayID = holidayID
            };
        }

        #endregion

        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Int32 HolidayID
        {
            get
            {
                return _HolidayID;
            }
            set
            {
                if (_HolidayID != value)
                {
                    OnHolidayIDChanging(value);
                    ReportPropertyChanging("HolidayID");
                    _HolidayID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("HolidayID");
                    OnHolidayIDChanged();
                }
            }
        }
        private global::System.Int32 _HolidayID = default(global::System.Int32);
        partial void OnHolidayIDChanging(global::System.Int32 value);
        partial void OnHolidayIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.String Holiday
        {
            get
            {
                return _Holiday;
            }
            set
            {
                OnHolidayChanging(value);
                ReportPropertyChanging("Holiday");
                _Holiday = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Holiday");
                OnHolidayChanged();
            }
        }
        private global::System.String _Holiday;
        partial void OnHolidayChanging(global::System.String value);
        partial void OnHolidayChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> HolidayDate
        {
            get
            {
                return _HolidayDate;
            }
            set
            {
                OnHolidayDateChanging(value);
                ReportPropertyChanging("HolidayDate");
                _HolidayDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("HolidayDate");
                OnHolidayDateChanged();
            }
        }
        private global::System.Nullable<global::System.DateTime> _HolidayDate;
        partial void OnHolidayDateChanging(global::System.Nullable<global::System.DateTime> value);
        partial void OnHolidayDateChanged();
    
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

    }

    #endregion

}
