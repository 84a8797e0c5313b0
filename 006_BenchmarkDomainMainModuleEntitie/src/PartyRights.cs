/*
 * Holds one right as it applies to a role, and turns its short permission level into an
 * ePermission value and a set of Can* flags. Every data property setter follows one pattern: it
 * skips equal values, raises ComplexPropertyChanging before the write, stores the value, then
 * raises PropertyChanged with the property's name. So listeners hear of a change once before it
 * and once after it. Both events are reachable only through their interfaces.
 * RecordComplexOriginalValues copies each data property into an ObjectChangeTracker under a key
 * prefixed with a parent property name, and records nulls when no object is given.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics.CodeAnalysis;
    using System.Globalization;
    using System.Runtime.Serialization;

    using FENRIZA.Domain.Core.Entities;

    /// <summary>
    /// The class is excluded from code coverage. It implements both notification interfaces so that
    /// a holder can watch it as a complex value.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class PartyRights : INotifyComplexPropertyChanging, INotifyPropertyChanged
    {
        #region Private Fields
        private int _rightID;

        private string _rightName;

        private string _rightCategory;

        private string _rightType;

        private string _rightDescription;

        private short _rightPermission;

        private global::System.Nullable<int> _roleID;

        private string _roleDescription;

        private string _roleName;

        private global::System.Nullable<bool> _roleActive;

        #endregion


        #region Public Properties

        public ePermission Permission
        {
            get
            {
                // Comparing a nullable int with 1 is false when RoleID is null. Only a role whose
                // ID is exactly 1 gets full permission, whatever RightPermission holds.
                if (this.RoleID == 1)
                {
                    return ePermission.View_Update_Add_Delete;
                }
                else
                {
                    // Levels 0 to 4 map one to one. Any other value, such as 7 or -1, finds no
                    // case and falls through to the NoAccess return below.
                    switch (RightPermission)
                    {
                        case 0:
                            return ePermission.NoAccess;
                        case 1:
                            return ePermission.ViewOnly;
                        case 2:
                            return ePermission.View_Update;
                        case 3:
                            return ePermission.View_Update_Add;
                        case 4:
                            return ePermission.View_Update_Add_Delete;
                    }
                }
                return ePermission.NoAccess;
            }
        }

        /// <summary>
        /// Returns a bool value that determines whether the user has access to the right.
        /// </summary>
        public bool CanAccess
        {
            get
            {
                // Reads only RightPermission and ignores RoleID. Any nonzero value counts,
                // negatives included, so -1 gives true here but false from CanRead.
                return this.RightPermission != 0;
            }
        }

        /// <summary>
        /// Returns a bool value that determines whether the user has read access to the right.
        /// </summary>
        public bool CanRead
        {
            get
            {
                // A strict positive test, so 0 and negative levels give false.
                return this.RightPermission > 0;
            }
        }

        /// <summary>
        /// Returns a bool value that determines whether the user has update access to the right.
        /// </summary>
        public bool CanUpdate
        {
            get
            {
                // A threshold test, so levels 2, 3 and 4 qualify, and so does any larger stored
                // value.
                return this.RightPermission >= 2;
            }
        }

        /// <summary>
        /// Returns a bool value that determines whether the user has add access to the right.
        /// </summary>
        public bool CanAdd
        {
            get
            {
                // A threshold test, so levels 3 and 4 qualify.
                return this.RightPermission >= 3;
            }
        }

        /// <summary>
        /// Returns a bool value that determines whether the user has delete access to the right.
        /// </summary>
        public bool CanDelete
        {
            get
            {
                // An exact match rather than a threshold. Only level 4 qualifies, so a stored 5
                // passes CanUpdate and CanAdd but not this check.
                return this.RightPermission == 4;
            }
        }

        public string ParentTableName
        {
            get
            {
                // Always null. The setter below discards whatever is assigned.
                return null;
            }
            set
            {
            }
        }

        public global::System.Nullable<int> ParentTableID 
        {
            get
            {
                // Returns 0, not null, even though the type is nullable. Writes are discarded.
                return 0;
            }
            set
            { 
            }
        }
        
        #endregion

        #region Properties

        /// <summary>
        /// DataMember marks the property for data contract serialization. The same attribute sits
        /// on each persisted property below.
        /// </summary>
        [DataMemberAttribute()]
        public int RightID
        {
            get
            {
                return _rightID;
            }
            set
            {
                // The equality check keeps both events from firing when the same value is assigned
                // again.
                if (_rightID != value)
                {
                    // Raised before the field changes, so a listener can still read the old value
                    // at this point.
                    OnComplexPropertyChanging();
                    _rightID = value;
                    // The name passed here must match the property name exactly, or bound
                    // listeners will not see the change.
                    OnPropertyChanged("RightID");
                }
            }
        }

        [DataMemberAttribute()]
        public string RightName
        {
            get
            {
                return _rightName;
            }
            set
            {
                // String inequality compares contents. Two distinct string instances with the same
                // text therefore raise no events.
                if (_rightName != value)
                {
                    OnComplexPropertyChanging();
                    _rightName = value;
                    OnPropertyChanged("RightName");
                }
            }
        }

        [DataMemberAttribute()]
        public string RightCategory
        {
            get
            {
                return _rightCategory;
            }
            set
            {
                if (_rightCategory != value)
                {
                    OnComplexPropertyChanging();
                    _rightCategory = value;
                    OnPropertyChanged("RightCategory");
                }
            }
        }

        [DataMemberAttribute()]
        public string RightType
        {
            get
            {
                return _rightType;
            }
            set
            {
                if (_rightType != value)
                {
                    OnComplexPropertyChanging();
                    _rightType = value;
                    OnPropertyChanged("RightType");
                }
            }
        }

        [DataMemberAttribute()]
        public string RightDescription
        {
            get
            {
                return _rightDescription;
            }
            set
            {
                if (_rightDescription != value)
                {
                    OnComplexPropertyChanging();
                    _rightDescription = value;
                    OnPropertyChanged("RightDescription");
                }
            }
        }

        [DataMemberAttribute()]
        public short RightPermission
        {
            get
            {
                return _rightPermission;
            }
            set
            {
                // RightPermission feeds Permission and every Can* flag, but changing it raises
                // PropertyChanged only for "RightPermission", not for those derived properties.
                if (_rightPermission != value)
                {
                    OnComplexPropertyChanging();
                    _rightPermission = value;
                    OnPropertyChanged("RightPermission");
                }
            }
        }

        [DataMemberAttribute()]
        public global::System.Nullable<int> RoleID
        {
            get
            {
                return _roleID;
            }
            set
            {
                // Nullable comparison: null to null counts as no change, while null to 0 counts as
                // a change and raises both events.
                if (_roleID != value)
                {
                    OnComplexPropertyChanging();
                    _roleID = value;
                    OnPropertyChanged("RoleID");
                }
            }
        }

        [DataMemberAttribute()]
        public string RoleDescription
        {
            get
            {
                return _roleDescription;
            }
            set
            {
                if (_roleDescription != value)
                {
                    OnComplexPropertyChanging();
                    _roleDescription = value;
                    OnPropertyChanged("RoleDescription");
                }
            }
        }

        [DataMemberAttribute()]
        public string RoleName
        {
            get
            {
                return _roleName;
            }
            set
            {
                if (_roleName != value)
                {
                    OnComplexPropertyChanging();
                    _roleName = value;
                    OnPropertyChanged("RoleName");
                }
            }
        }

        [DataMemberAttribute()]
        public global::System.Nullable<bool> RoleActive
        {
            get
            {
                return _roleActive;
            }
            set
            {
                // The same lifted comparison applies to bool?, so null, false and true are three
                // distinct states.
                if (_roleActive != value)
                {
                    OnComplexPropertyChanging();
                    _roleActive = value;
                    OnPropertyChanged("RoleActive");
                }
            }
        }

        #endregion

        #region INotifyComplexPropertyChanging

        /// <summary>
        /// The attribute targets the compiler-created delegate field, so subscribers are not
        /// serialized along with the entity.
        /// </summary>
        [field: NonSerializedAttribute()]
        private event EventHandler _complexPropertyChanging;

        private void OnComplexPropertyChanging()
        {
            // With no subscribers the delegate is null and nothing is raised.
            if (this._complexPropertyChanging != null)
            {
                // Plain EventArgs carry no property name. A listener only learns that some member
                // of this object is about to change.
                _complexPropertyChanging(this, new EventArgs());
            }
        }

        /// <summary>
        /// Explicit implementation: callers must cast to INotifyComplexPropertyChanging to
        /// subscribe.
        /// </summary>
        event EventHandler INotifyComplexPropertyChanging.ComplexPropertyChanging
        {
            add
            {
                _complexPropertyChanging += value;
            }
            remove
            {
                _complexPropertyChanging -= value;
            }
        }

        #endregion

        #region INotifyPropertyChanged

        [field: NonSerializedAttribute()]
        private event PropertyChangedEventHandler _propertyChanged;

        private void OnPropertyChanged(string propertyName)
        {
            if (this._propertyChanged != null)
            {
                // A new PropertyChangedEventArgs is built for each notification, carrying the name
                // given by the setter.
                this._propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        /// <summary>
        /// Also explicit, so handlers attach through an INotifyPropertyChanged reference.
        /// </summary>
        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged
        {
            add
            {
                _propertyChanged += value;
            }
            remove
            {
                _propertyChanged -= value;
            }
        }

        #endregion

        #region Custom Tracking
        /// <summary>
        /// Initializes the original values of a complex object property that is being tracked for changes.
        /// </summary>
        /// <param name="parentPropertyName">The name of the parent property being tracked that contains the complex object.</param>
        /// <param name="complexObject">The complex object instance that the parent property returns.</param>
        /// <param name="changeTracker">The ObjectChangeTracker whose original values will be updated.</param>
        /// <exception cref="System.ArgumentException">The specified parent property name is null or empty.</exception> 
        /// <exception cref="System.ArgumentNullException">The specified ObjectChangeTracker is null.</exception>
        public static void RecordComplexOriginalValues(string parentPropertyName, PartyRights complexObject, ObjectChangeTracker changeTracker)
        {
            // Both arguments are checked before anything is recorded, so a failed call leaves the
            // tracker untouched.
            if (String.IsNullOrEmpty(parentPropertyName))
            {
                throw new ArgumentException("String parameter cannot be null or empty.", "parentPropertyName");
            }
            if (changeTracker == null)
            {
                throw new ArgumentNullException("changeTracker");
            }
    
            // With parentPropertyName "Rights" the key becomes "Rights.RightID". The invariant
            // culture keeps the key the same on every machine. The int is cast to int? so that a
            // null complexObject records null instead of a default 0.
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RightID", parentPropertyName), (complexObject == null ? (int?)null : complexObject.RightID));
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RightName", parentPropertyName), (complexObject == null ? (string)null : complexObject.RightName));
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RightCategory", parentPropertyName), (complexObject == null ? (string)null : complexObject.RightCategory));
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RightType", parentPropertyName), (complexObject == null ? (string)null : complexObject.RightType));
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RightDescription", parentPropertyName), (complexObject == null ? (string)null : complexObject.RightDescription));
            // RightPermission is widened to short? for the same reason, so a missing object
            // records null rather than level 0.
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RightPermission", parentPropertyName), (complexObject == null ? (short?)null : complexObject.RightPermission));
            // RoleID is already nullable, so an object whose RoleID is null records the same value
            // as a missing object.
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RoleID", parentPropertyName), (complexObject == null ? (int?)null : complexObject.RoleID));
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RoleDescription", parentPropertyName), (complexObject == null ? (string)null : complexObject.RoleDescription));
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RoleName", parentPropertyName), (complexObject == null ? (string)null : complexObject.RoleName));
            // The last of the ten keys, one per data property. A missing object records null for
            // each key.
            changeTracker.RecordOriginalValue(string.Format(CultureInfo.InvariantCulture, "{0}.RoleActive", parentPropertyName), (complexObject == null ? (bool?)null : complexObject.RoleActive));
        }
        #endregion
    }
}
