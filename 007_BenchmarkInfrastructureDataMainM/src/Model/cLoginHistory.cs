/*
 * Records one login attempt as an Entity Framework EntityObject: the user number, the host
 * address, whether the attempt failed and where it came from, plus who created the row and when.
 * Only the key and UserId are non-nullable, so the factory takes exactly those two and leaves the
 * rest null. Every setter reports the change to the change tracker before and after writing, and
 * only the key setter skips reporting when the value is unchanged. Unlike the other entities here,
 * it has no modification audit pair and no navigation property, so the user is held only as a
 * number.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    /// <summary>
    /// With DataContract IsReference=true, repeated references in one serialized graph are written
    /// once; Serializable also allows binary serialization.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cLoginHistory")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public class cLoginHistory : global::System.Data.Objects.DataClasses.EntityObject {
        private int _LoginHistoryID;
        
        /// <summary>
        /// Required user number. It is a plain int that is never null, unlike the audit user field
        /// below.
        /// </summary>
        private int _UserId;
        
        private string _HostAddress;
        
        /// <summary>
        /// A three-state flag: true, false, or null when no outcome is stored.
        /// </summary>
        private global::System.Nullable<bool> _LoginFailed;
        
        private string _LoginSource;
        
        private global::System.Nullable<int> _CreateByUserID;
        
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        #region Factory Method
        
        /// <summary>
        /// Create a new cLoginHistory object.
        /// </summary>
        /// <param name="loginHistoryID">Initial value of the LoginHistoryID property.</param>
        /// <param name="userId">Initial value of the UserId property.</param>
        public static cLoginHistory CreatecLoginHistory(int loginHistoryID, int userId) {
            // For example, CreatecLoginHistory(0, 15) leaves the key at 0 with no notification,
            // because the key setter sees no change. It sets UserId to 15 with both notifications.
            cLoginHistory cLoginHistory = new cLoginHistory();
            cLoginHistory.LoginHistoryID = loginHistoryID;
            cLoginHistory.UserId = userId;
            return cLoginHistory;
        }
        #endregion
        
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int LoginHistoryID {
            get {
                return _LoginHistoryID;
            }
            set {
                // The equality guard makes reassigning the same key a no-op. No other setter in
                // this class has this check.
                if (_LoginHistoryID != value) {
                    // Changing comes before the write so the tracker can capture the old key, and
                    // Changed comes after it.
                    ReportPropertyChanging("LoginHistoryID");
                    _LoginHistoryID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("LoginHistoryID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int UserId {
            get {
                return _UserId;
            }
            set {
                // Reports a change even when the new user number equals the old one.
                ReportPropertyChanging("UserId");
                _UserId = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("UserId");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string HostAddress {
            get {
                return _HostAddress;
            }
            set {
                ReportPropertyChanging("HostAddress");
                // The address is stored as given. No format check is done here; the only rule is
                // the nullability passed as true.
                _HostAddress = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("HostAddress");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> LoginFailed {
            get {
                return _LoginFailed;
            }
            set {
                ReportPropertyChanging("LoginFailed");
                // Null, true and false are all accepted, so callers testing for failure must
                // handle the null case separately from false.
                _LoginFailed = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("LoginFailed");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string LoginSource {
            get {
                return _LoginSource;
            }
            set {
                ReportPropertyChanging("LoginSource");
                // Free-text source with null allowed and no check on its content.
                _LoginSource = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("LoginSource");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID {
            get {
                return _CreateByUserID;
            }
            set {
                ReportPropertyChanging("CreateByUserID");
                // There is no matching modifying-user field, so this is the only user number kept
                // besides UserId.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate {
            get {
                return _CreateDate;
            }
            set {
                ReportPropertyChanging("CreateDate");
                // The creation time is whatever the caller or the loaded row supplies; the setter
                // does not stamp the current time.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        #endregion
    }
}
