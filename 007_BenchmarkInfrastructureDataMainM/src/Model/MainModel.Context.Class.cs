/*
 * Defines the Entity Framework entity cTaskType, a change-tracked object whose fields mirror the
 * columns of the conceptual model type of the same name. Each public property returns its private
 * backing field directly. Each setter wraps the field write in ReportPropertyChanging and
 * ReportPropertyChanged so the base EntityObject can record original and current values for the
 * object context. CreatecTaskType builds an instance with only the key set, and every other
 * property starts as null. Only the key property TaskTypeID skips the notifications when the
 * assigned value equals the current one.
 */
using System;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// The NamespaceName and Name here must match the entity type in the model metadata, because
    /// the framework uses them to bind this class to that type; renaming either side breaks loading
    /// query results into it. IsReference = true on the data contract makes DataContractSerializer
    /// write each instance once and refer back to it, so shared or cyclic references survive a
    /// round trip.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cTaskType")]
    [Serializable()]
    [DataContract(IsReference = true)]
    public class cTaskType : EntityObject
    {
        #region Private Fields
    
        /// <summary>
        /// These backing fields hold the current values and are written only through the setters
        /// below. Every field except _TaskTypeID is a string or a Nullable type, matching the
        /// IsNullable=true flag on its property.
        /// </summary>
        private int _TaskTypeID;
        private string _TaskTypeCode;
        private string _TaskTypeDescription;
        private string _BaseDate;
        private Nullable<bool> _EndOfMonth;
        private Nullable<int> _DueDateModifier_Years;
        private Nullable<int> _DueDateModifier_Months;
        private Nullable<int> _DueDateModifier_Days;
        private Nullable<short> _RecurrenceType;
        private Nullable<int> _DocketCodeID_Complete;
        private Nullable<int> _DocketCodeID_Waived;
        private Nullable<decimal> _CostAmount;
        private Nullable<global::System.DateTime> _StartEffectiveDate;
        private Nullable<global::System.DateTime> _EndEffectiveDate;
        private Nullable<int> _EstimatedDurationTime;
        private Nullable<int> _CreateByUserID;
        private Nullable<global::System.DateTime> _CreateDate;
        private Nullable<int> _ModifyByUserID;
        private Nullable<global::System.DateTime> _ModifyDate;
        private string _StartDate;
        private Nullable<int> _ExcludeHolidays;
        private Nullable<int> _ExcludeWeekends;
        #endregion
    
    	/// <summary>
    	/// Create a new cTaskType object.
    	/// </summary>
    	/// <param name="taskTypeID">Initial value of the TaskTypeID property.</param>
    	public static cTaskType CreatecTaskType(int taskTypeID)
    	{
    		// Only the key is set here, and it goes through the TaskTypeID setter. On a fresh
    		// object the field is 0, so an argument of 0 raises no notifications, while any other
    		// value such as 12 raises the changing and changed pair before the object is attached
    		// anywhere.
    		cTaskType cTaskType = new cTaskType();
    		cTaskType.TaskTypeID = taskTypeID;
    		return cTaskType;
    	}
        #region Primitive Properties
        
        /// <summary>
        /// EntityKeyProperty=true makes this the identity the context uses to find and attach
        /// instances, so two objects with the same TaskTypeID cannot both be attached to one
        /// context.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int TaskTypeID
        {
            get
            {
                return _TaskTypeID;
            }
            set
            {
                // Once the entity is tracked, the framework rejects a reported change to a key
                // property. Reassigning the same value, for example 5 over 5, must therefore skip
                // the notifications entirely rather than reach ReportPropertyChanging.
                if (_TaskTypeID != value)
                {
                    // Changing comes before the write so the tracker can capture the original
                    // value before the field is overwritten. Swapping the order would record the
                    // new value as the original.
                    ReportPropertyChanging("TaskTypeID");
                    // For a non-nullable int, SetValidValue returns the value unchanged; the call
                    // keeps the same pattern as the overloads that check for null.
                    _TaskTypeID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("TaskTypeID");
                }
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string TaskTypeCode
        {
            get
            {
                return _TaskTypeCode;
            }
            set
            {
                // Unlike the key setter, this setter and every one below raise both notifications
                // on each assignment, even when the new value equals the old one.
                ReportPropertyChanging("TaskTypeCode");
                // The second argument allows null, matching IsNullable=true. Passing false would
                // make a null assignment throw a constraint exception instead of storing it.
                _TaskTypeCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TaskTypeCode");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string TaskTypeDescription
        {
            get
            {
                return _TaskTypeDescription;
            }
            set
            {
                ReportPropertyChanging("TaskTypeDescription");
                _TaskTypeDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TaskTypeDescription");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string BaseDate
        {
            get
            {
                return _BaseDate;
            }
            set
            {
                ReportPropertyChanging("BaseDate");
                // BaseDate is a string rather than a DateTime, so the text is stored as given;
                // nothing here parses it or checks its format.
                _BaseDate = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("BaseDate");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<bool> EndOfMonth
        {
            get
            {
                return _EndOfMonth;
            }
            set
            {
                // A nullable bool has three states: true, false, and null when no value is stored.
                // Code reading EndOfMonth must treat null separately from false.
                ReportPropertyChanging("EndOfMonth");
                _EndOfMonth = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EndOfMonth");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DueDateModifier_Years
        {
            get
            {
                return _DueDateModifier_Years;
            }
            set
            {
                ReportPropertyChanging("DueDateModifier_Years");
                // Years, months and days are kept as three separate nullable ints. Nothing in this
                // class combines them or checks their range, so a negative value is stored as
                // given.
                _DueDateModifier_Years = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DueDateModifier_Years");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DueDateModifier_Months
        {
            get
            {
                return _DueDateModifier_Months;
            }
            set
            {
                ReportPropertyChanging("DueDateModifier_Months");
                _DueDateModifier_Months = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DueDateModifier_Months");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DueDateModifier_Days
        {
            get
            {
                return _DueDateModifier_Days;
            }
            set
            {
                ReportPropertyChanging("DueDateModifier_Days");
                _DueDateModifier_Days = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DueDateModifier_Days");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<short> RecurrenceType
        {
            get
            {
                return _RecurrenceType;
            }
            set
            {
                ReportPropertyChanging("RecurrenceType");
                // RecurrenceType is a short, so assigning from an int needs an explicit cast. The
                // property holds no list of allowed values and accepts any short.
                _RecurrenceType = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RecurrenceType");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DocketCodeID_Complete
        {
            get
            {
                return _DocketCodeID_Complete;
            }
            set
            {
                ReportPropertyChanging("DocketCodeID_Complete");
                // This class declares no navigation properties, so only the raw ID is available
                // here and no related row is loaded through it.
                _DocketCodeID_Complete = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocketCodeID_Complete");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> DocketCodeID_Waived
        {
            get
            {
                return _DocketCodeID_Waived;
            }
            set
            {
                ReportPropertyChanging("DocketCodeID_Waived");
                _DocketCodeID_Waived = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocketCodeID_Waived");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<decimal> CostAmount
        {
            get
            {
                return _CostAmount;
            }
            set
            {
                ReportPropertyChanging("CostAmount");
                // Decimal keeps exact base-10 values, so amounts such as 0.10 add up without the
                // rounding drift of double. Nothing here limits precision or scale.
                _CostAmount = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CostAmount");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> StartEffectiveDate
        {
            get
            {
                return _StartEffectiveDate;
            }
            set
            {
                ReportPropertyChanging("StartEffectiveDate");
                // Nothing in this class checks that StartEffectiveDate comes before
                // EndEffectiveDate, and either one may be null on its own.
                _StartEffectiveDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StartEffectiveDate");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.DateTime> EndEffectiveDate
        {
            get
            {
                return _EndEffectiveDate;
            }
            set
            {
                ReportPropertyChanging("EndEffectiveDate");
                _EndEffectiveDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EndEffectiveDate");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> EstimatedDurationTime
        {
            get
            {
                return _EstimatedDurationTime;
            }
            set
            {
                ReportPropertyChanging("EstimatedDurationTime");
                _EstimatedDurationTime = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EstimatedDurationTime");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                // The create and modify user IDs and dates are ordinary settable properties.
                // Nothing in this class fills them on insert or update, so callers must set them.
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ModifyByUserID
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
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string StartDate
        {
            get
            {
                return _StartDate;
            }
            set
            {
                ReportPropertyChanging("StartDate");
                // StartDate is a string like BaseDate and is stored unparsed. It is separate from
                // the DateTime StartEffectiveDate above.
                _StartDate = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StartDate");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ExcludeHolidays
        {
            get
            {
                return _ExcludeHolidays;
            }
            set
            {
                ReportPropertyChanging("ExcludeHolidays");
                // ExcludeHolidays and ExcludeWeekends are nullable ints rather than bools, so any
                // integer, not only 0 or 1, is accepted and stored.
                _ExcludeHolidays = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExcludeHolidays");
            }
        }
        
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<int> ExcludeWeekends
        {
            get
            {
                return _ExcludeWeekends;
            }
            set
            {
                ReportPropertyChanging("ExcludeWeekends");
                // ReportPropertyChanged raises the PropertyChanged event after the field is
                // written, so data-bound views read the new ExcludeWeekends value.
                _ExcludeWeekends = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExcludeWeekends");
            }
        }

        #endregion
    }
}
