/*
 * Defines an Entity Framework entity for a right record: an integer key, four nullable descriptive
 * strings, and create/modify audit fields. The static factory sets only the key, and each setter
 * reports the change to the base EntityObject so the context tracks edits. The data contract and
 * serializable attributes let the same instances be sent over the wire.
 */
using System;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    #region Metadata
    
    /// <summary>
    /// With IsReference=true, an instance reached twice in one graph is serialized once and
    /// referenced afterwards, so identity is kept.
    /// </summary>
    [System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cRight")]
    public class cRight : EntityObject
    {
        /// <summary>
        /// Assigns the key through the property setter, so the key guard applies; since a new
        /// instance already holds 0, CreatecRight(0) raises no notifications, while
        /// CreatecRight(12) reports one change and leaves every other field null.
        /// </summary>
        public static cRight CreatecRight(global::System.Int32 rightID)
        {
            cRight cRight = new cRight();
            cRight.RightID = rightID;
            return cRight;
        }

        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public global::System.Int32 RightID
        {
            get
            {
                return _RightID;
            }
            set
            {
                // Only a new value reaches the tracking calls, because a tracked entity's key must
                // not change and a same-value assignment should be a no-op.
                if (_RightID != value)
                {
                    ReportPropertyChanging("RightID");
                    _RightID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("RightID");
                }
            }
        }
        private global::System.Int32 _RightID;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RightDescription
        {
            get
            {
                return _RightDescription;
            }
            set
            {
                // The true flag accepts null, matching IsNullable=true on the attribute; the
                // setter has no equality check, so repeated equal assignments still raise
                // notifications.
                ReportPropertyChanging("RightDescription");
                _RightDescription = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RightDescription");
            }
        }
        private global::System.String _RightDescription;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RightType
        {
            get
            {
                return _RightType;
            }
            set
            {
                // The type, name and category are free strings with no validation here, so any
                // value, empty or null, is stored as given.
                ReportPropertyChanging("RightType");
                _RightType = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RightType");
            }
        }
        private global::System.String _RightType;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RightName
        {
            get
            {
                return _RightName;
            }
            set
            {
                ReportPropertyChanging("RightName");
                _RightName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RightName");
            }
        }
        private global::System.String _RightName;
    
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.String RightCategory
        {
            get
            {
                return _RightCategory;
            }
            set
            {
                ReportPropertyChanging("RightCategory");
                _RightCategory = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("RightCategory");
            }
        }
        private global::System.String _RightCategory;
    
        /// <summary>
        /// The audit user IDs and dates are plain nullable fields that callers must fill; this
        /// class never sets them.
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
                // The date goes through the nullable value-type overload of SetValidValue, so null
                // is kept and no nullability flag is needed.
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
                // Every non-key setter in this class follows the same changing, store, changed
                // order, which the change tracker relies on to see each edit.
                _ModifyDate = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;
    }

    #endregion 

}
