/*
 * Defines an Entity Framework entity holding one prosecutor final action record: an integer key,
 * nullable code and description strings, nullable flags, and create/modify audit fields. Callers
 * build an instance through the static factory, which sets only the key, and then assign the other
 * properties. Each setter wraps its store in ReportPropertyChanging and ReportPropertyChanged, so
 * the base EntityObject's change tracking records the edit. The same instances can also be
 * serialized through the data contract and serializable attributes.
 */
using System;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Metadata
    
    /// <summary>
    /// IsReference=true makes the data contract serializer write each instance once and point back
    /// to it on later occurrences, so shared or cyclic references survive a round trip.
    /// </summary>
    [System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cProsecutorFinalAction")]
    public class cProsecutorFinalAction : EntityObject
    {
        /// <summary>
        /// Sets only the key, so every other property stays null until assigned; for example,
        /// CreatecProsecutorFinalAction(7) yields an entity whose ProsecutorFinalActionID is 7 and
        /// whose codes, flags and audit fields are all null.
        /// </summary>
        public static cProsecutorFinalAction CreatecProsecutorFinalAction(global::System.Int32 prosecutorFinalActionID)
        {
            cProsecutorFinalAction cProsecutorFinalAction = new cProsecutorFinalAction();
            cProsecutorFinalAction.ProsecutorFinalActionID = prosecutorFinalActionID;
            return cProsecutorFinalAction;
        }

        /// <summary>
        /// EntityKeyProperty=true makes this the identity the context uses to track and look up the
        /// row, and IsNullable=false means it always holds a number, 0 on a new instance.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 ProsecutorFinalActionID
        {
            get
            {
                return _ProsecutorFinalActionID;
            }
            set
            {
                // The tracking calls run only for a differing value, so assigning the current key
                // again does nothing; Entity Framework rejects key changes on an entity it already
                // tracks, and this keeps a same-value assignment from reaching that check.
                if (_ProsecutorFinalActionID != value)
                {
                    ReportPropertyChanging("ProsecutorFinalActionID");
                    _ProsecutorFinalActionID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("ProsecutorFinalActionID");
                }
            }
        }
        private global::System.Int32 _ProsecutorFinalActionID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String ProsecutorCode
        {
            get
            {
                return _ProsecutorCode;
            }
            set
            {
                // Unlike the key, this setter has no equality check, so each assignment raises
                // both notifications even when the new string equals the old one.
                ReportPropertyChanging("ProsecutorCode");
                // The true argument tells SetValidValue that null is allowed; passing false would
                // make it throw on a null string.
                _ProsecutorCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ProsecutorCode");
            }
        }
        private global::System.String _ProsecutorCode;
    
        /// <summary>
        /// IsNullable=true here matches the true flag passed to SetValidValue below; the two must
        /// change together, or the model and the setter disagree about null.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
        /// As a nullable Boolean this flag has three states, so code reading it must treat null
        /// apart from false, for example with == true or GetValueOrDefault().
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> DisposeCharge
        {
            get
            {
                return _DisposeCharge;
            }
            set
            {
                ReportPropertyChanging("DisposeCharge");
                // The nullable value-type overload of SetValidValue is used here, so no null flag
                // is passed, and null is stored as given.
                _DisposeCharge = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DisposeCharge");
            }
        }
        private Nullable<global::System.Boolean> _DisposeCharge;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> AllowCourtPhase
        {
            get
            {
                return _AllowCourtPhase;
            }
            set
            {
                ReportPropertyChanging("AllowCourtPhase");
                _AllowCourtPhase = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowCourtPhase");
            }
        }
        private Nullable<global::System.Boolean> _AllowCourtPhase;
    
        /// <summary>
        /// Active is also a nullable Boolean, so a row can be neither active nor inactive until
        /// someone sets it.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> Active
        {
            get
            {
                return _Active;
            }
            set
            {
                ReportPropertyChanging("Active");
                _Active = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Active");
            }
        }
        private Nullable<global::System.Boolean> _Active;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String OBTSCode
        {
            get
            {
                return _OBTSCode;
            }
            set
            {
                ReportPropertyChanging("OBTSCode");
                // Stored without trimming or format checks in this class, so any string, including
                // an empty one or null, reaches the entity as given.
                _OBTSCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("OBTSCode");
            }
        }
        private global::System.String _OBTSCode;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String TCATSCode
        {
            get
            {
                return _TCATSCode;
            }
            set
            {
                ReportPropertyChanging("TCATSCode");
                _TCATSCode = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TCATSCode");
            }
        }
        private global::System.String _TCATSCode;
    
        /// <summary>
        /// Nothing in this class fills the audit fields; callers must set the user IDs and dates
        /// themselves before saving.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
                // The date is stored exactly as given; this setter does not stamp the current time
                // or change its kind.
                _CreateDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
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
        private Nullable<global::System.DateTime> _ModifyDate;

        /// <summary>
        /// Although named like a code, this is a nullable Boolean flag, separate from the
        /// ProsecutorCode string; setting one leaves the other unchanged.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [DataMemberAttribute()]
        public Nullable<global::System.Boolean> DefaultProsecutorCode
        {
            get
            {
                return _DefaultProsecutorCode;
            }
            set
            {
                ReportPropertyChanging("DefaultProsecutorCode");
                // Raising the changing notification before the store and the changed notification
                // after it gives the tracker the old and new states in order; reversing them would
                // report the edit before it happened.
                _DefaultProsecutorCode = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DefaultProsecutorCode");
            }
        }
        private Nullable<global::System.Boolean> _DefaultProsecutorCode;

    }

    #endregion 

}
