/*
 * Defines an Entity Framework entity for one row that links a bond status entry, a bond action,
 * flags for allowing the action and its undo, and the statuses that result from each, plus who
 * created or modified it and when. Each scalar property keeps its value in a private backing
 * field. The setter is wrapped in ReportPropertyChanging and ReportPropertyChanged calls, so the
 * base EntityObject and its change tracker see each edit. The BondTypeBondStatus navigation
 * members read and write one related cBondTypeBondStatus through the RelationshipManager rather
 * than a field. DataContract with IsReference=true lets a graph of linked entities serialize with
 * shared references instead of copies.
 */
using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cBondStatusBondAction")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    [global::System.Serializable()]
    public class cBondStatusBondAction : global::System.Data.Objects.DataClasses.EntityObject
    {
        /// <summary>
        /// Create a new cBondStatusBondAction object.
        /// </summary>
        /// <param name="bondStatusBondActionID">Initial value of the BondStatusBondActionID property.</param>
        public static cBondStatusBondAction CreatecBondStatusBondAction(int bondStatusBondActionID)
        {
            // The factory sets only the key, so every nullable column starts as null and the
            // navigation reference starts empty until the caller sets them or the object is
            // attached and loaded.
            cBondStatusBondAction cBondStatusBondAction = new cBondStatusBondAction();
            // Going through the property rather than the field raises the change notifications, so
            // a tracked instance records the key as set.
            cBondStatusBondAction.BondStatusBondActionID = bondStatusBondActionID;
            return cBondStatusBondAction;
        }
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int BondStatusBondActionID
        {
            get
            {
                // Reads the backing field directly, so reading never raises change notifications.
                return _BondStatusBondActionID;
            }
            set
            {
                // Only the key setter skips equal values. Assigning 5 when the key is already 5
                // raises no notifications, while assigning 6 runs the changing, store and changed
                // sequence.
                if (_BondStatusBondActionID != value)
                {
                    // ReportPropertyChanging must come before the field is written so the tracker
                    // can capture the old value. ReportPropertyChanged after the write then
                    // records the new value.
                    ReportPropertyChanging("BondStatusBondActionID");
                    // SetValidValue is passed the int and its result is stored. The key property
                    // is declared non-nullable in the attribute above.
                    _BondStatusBondActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("BondStatusBondActionID");
                }
            }
        }
        /// <summary>
        /// Defaults to 0 when the object is built by the parameterless constructor and not by the
        /// factory.
        /// </summary>
        private int _BondStatusBondActionID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> BondTypeBondStatusID
        {
            get
            {
                // Null means the column has no value for this row. The field is never given a
                // default other than null.
                return _BondTypeBondStatusID;
            }
            set
            {
                // Unlike the key setter, this setter has no equality check, so assigning the
                // current value still raises both notifications. The same holds for every nullable
                // property below.
                ReportPropertyChanging("BondTypeBondStatusID");
                // For a Nullable<int>, a null value passes through and is stored as null.
                _BondTypeBondStatusID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondTypeBondStatusID");
            }
        }
        private Nullable<int> _BondTypeBondStatusID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> BondActionID
        {
            get
            {
                return _BondActionID;
            }
            set
            {
                ReportPropertyChanging("BondActionID");
                _BondActionID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondActionID");
            }
        }
        private Nullable<int> _BondActionID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> AllowAction
        {
            get
            {
                // This is a three-state flag: true, false, or null when no value was stored.
                return _AllowAction;
            }
            set
            {
                ReportPropertyChanging("AllowAction");
                _AllowAction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowAction");
            }
        }
        private Nullable<bool> _AllowAction;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ResultBondStatusID
        {
            get
            {
                // An int with no relationship declared in this class. Any link to a status record
                // lives outside the shown code.
                return _ResultBondStatusID;
            }
            set
            {
                ReportPropertyChanging("ResultBondStatusID");
                _ResultBondStatusID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ResultBondStatusID");
            }
        }
        private Nullable<int> _ResultBondStatusID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> AllowUndoAction
        {
            get
            {
                // Like AllowAction, this three-state flag is stored apart from the status value it
                // pairs with, ResultUndoBondStatusID. Nothing here forces the two to agree.
                return _AllowUndoAction;
            }
            set
            {
                ReportPropertyChanging("AllowUndoAction");
                _AllowUndoAction = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AllowUndoAction");
            }
        }
        private Nullable<bool> _AllowUndoAction;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ResultUndoBondStatusID
        {
            get
            {
                return _ResultUndoBondStatusID;
            }
            set
            {
                ReportPropertyChanging("ResultUndoBondStatusID");
                _ResultUndoBondStatusID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ResultUndoBondStatusID");
            }
        }
        private Nullable<int> _ResultUndoBondStatusID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            set
            {
                ReportPropertyChanging("CreateByUserID");
                // The audit fields are plain settable columns. Nothing in this class fills them
                // automatically when the entity is created or saved.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        private Nullable<int> _CreateByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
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
                // SetValidValue is called with the nullable DateTime and its result is stored. Any
                // range limits the database column applies are not checked here.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        private Nullable<global::System.DateTime> _CreateDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ModifyByUserID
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
        private Nullable<int> _ModifyByUserID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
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
                // Writes to ModifyDate, like every other property, are only reported to the
                // tracker. Whether they reach the database depends on the context that saves the
                // entity.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        private Nullable<global::System.DateTime> _ModifyDate;

        #endregion
        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnore()]
        [global::System.Xml.Serialization.SoapIgnore()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondTypeBondStatu")]
        public cBondTypeBondStatus BondTypeBondStatus
        {
            get
            {
                // Value is the single related cBondTypeBondStatus. It is null when no related
                // entity is set or loaded. Reading it does not set BondTypeBondStatusID, which is
                // a separate scalar property in this class.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondTypeBondStatu").Value;
            }
            // Assigning Value on the EntityReference changes the relationship through the
            // RelationshipManager. Assigning null clears it. The association name and the role
            // "tblBondTypeBondStatu" must match the model exactly, or the lookup fails.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondTypeBondStatu").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cBondTypeBondStatus> BondTypeBondStatusReference
        {
            // Returns the EntityReference wrapper itself, which lets callers work on the
            // relationship, for example loading it or reading its EntityKey, without going through
            // Value.
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondTypeBondStatu");
            }
            // The setter exists so the reference can be supplied as a whole, as during data
            // contract deserialization, where this member is a DataMember.
            set
            {
                // A null reference is ignored silently. Assigning null here leaves the current
                // reference as it is, and does not clear it.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cBondTypeBondStatus>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblBondStatusBondAction_tblBondTypeBondStatus", "tblBondTypeBondStatu", value);
                }
            }
        }

        #endregion
    }
}
