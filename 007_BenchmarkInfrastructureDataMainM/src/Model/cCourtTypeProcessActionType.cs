using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// cCourtTypeProcessActionType EDM.
    /// </summary>
    ///
    /// <seealso cref="T:System.Data.Objects.DataClasses.EntityObject"/>
    [System.Serializable]
    [System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName = "Benchmark.Infrastructure.Data.MainModule.Model", Name = "cCourtTypeProcessActionType")]
    [System.Runtime.Serialization.DataContractAttribute(IsReference = true)]
    public class cCourtTypeProcessActionType : global::System.Data.Objects.DataClasses.EntityObject
    {
        /// <summary>
        /// The court type process action type identifier.
        /// </summary>
        private int _CourtTypeProcessActionTypeID;

        /// <summary>
        /// Identifier for the court type.
        /// </summary>
        private int _CourtTypeID;

        /// <summary>
        /// The process action type identifier.
        /// </summary>
        private Nullable<int> _ProcessActionTypeID;

        /// <summary>
        /// The sequence number identifier.
        /// </summary>
        private Nullable<int> _SequenceNumberID;

        /// <summary>
        /// The court type default.
        /// </summary>
        private Nullable<bool> _CourtTypeDefault;

        /// <summary>
        /// The required signature.
        /// </summary>
        private Nullable<bool> _RequiredSignature;

        /// <summary>
        /// The initial status code.
        /// </summary>
        private string _InitialStatusCode;

        /// <summary>
        /// The finalize status code.
        /// </summary>
        private string _FinalizeStatusCode;

        /// <summary>
        /// Type of the issue to party.
        /// </summary>
        private string _IssueToPartyType;

        /// <summary>
        /// The default process action reason code.
        /// </summary>
        private string _DefaultProcessActionReasonCode;

        /// <summary>
        /// The method.
        /// </summary>
        private string _Method;

        /// <summary>
        /// The executing agency party identifier.
        /// </summary>
        private Nullable<int> _ExecutingAgencyPartyID;

        /// <summary>
        /// The executing officer party identifier.
        /// </summary>
        private Nullable<int> _ExecutingOfficerPartyID;

        /// <summary>
        /// The bond amount.
        /// </summary>
        private Nullable<decimal> _BondAmount;

        /// <summary>
        /// Options for controlling the release.
        /// </summary>
        private string _ReleaseOptions;

        /// <summary>
        /// Options for controlling the charge release.
        /// </summary>
        private string _ChargeReleaseOptions;

        /// <summary>
        /// The charge extradition radius.
        /// </summary>
        private string _ChargeExtraditionRadius;

        /// <summary>
        /// The status code triggering court type change.
        /// </summary>
        private string _StatusCodeTriggeringCourtTypeChange;

        /// <summary>
        /// Identifier for the change to court type.
        /// </summary>
        private Nullable<int> _ChangeToCourtTypeID;

        /// <summary>
        /// The create by user identifier.
        /// </summary>
        private Nullable<int> _CreateByUserID;

        /// <summary>
        /// The create date.
        /// </summary>
        private Nullable<global::System.DateTime> _CreateDate;

        /// <summary>
        /// The modify by user identifier.
        /// </summary>
        private Nullable<int> _ModifyByUserID;

        /// <summary>
        /// The modify date.
        /// </summary>
        private Nullable<global::System.DateTime> _ModifyDate;

        /// <summary>
        /// The reports to print.
        /// </summary>
        private string _ReportsToPrint;

        /// <summary>
        /// Identifier for the current status docket code.
        /// </summary>
        private Nullable<int> _CurrentStatusDocketCodeID;

        /// <summary>
        /// The scan docket codes.
        /// </summary>
        private string _ScanDocketCodes;

        /// <summary>
        /// The warrant number format.
        /// </summary>
        private string _WarrantNumberFormat;

        /// <summary>
        /// Create a new cCourtTypeProcessActionType object.
        /// </summary>
        ///
        /// <param name="courtTypeProcessActionTypeID"> The court type process action type identifier. </param>
        /// <param name="courtTypeID">                  Identifier for the court type. </param>
        ///
        /// <returns>   The new cCourtTypeProcessActionType object. </returns>
        public static cCourtTypeProcessActionType CreatecCourtTypeProcessActionType(int courtTypeProcessActionTypeID, int courtTypeID)
        {
            // The factory fills only the two non-nullable columns. Every other property stays null
            // until a caller sets it, and the new object is not attached to any context.
            cCourtTypeProcessActionType ccourtTypeProcessActionType = new cCourtTypeProcessActionType();
            // The key goes through its guarded setter, so passing 0 leaves the field unchanged and
            // raises no notification, while any other value raises Changing and Changed once.
            ccourtTypeProcessActionType.CourtTypeProcessActionTypeID = courtTypeProcessActionTypeID;
            // CourtTypeID has no guard, so it always raises both notifications here, even when the
            // argument is 0.
            ccourtTypeProcessActionType.CourtTypeID = courtTypeID;
            return ccourtTypeProcessActionType;
        }

        /// <summary>
        /// Gets or sets the court type process action type identifier.
        /// </summary>
        ///
        /// <value> The court type process action type identifier. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = true, IsNullable = false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int CourtTypeProcessActionTypeID
        {
            get
            {
                // Getters return the backing field directly and report nothing, so reads never
                // affect change tracking.
                return _CourtTypeProcessActionTypeID;
            }
            set
            {
                // Only the key setter compares before reporting. Entity Framework rejects a
                // reported change to a key member of an entity it is tracking, so assigning the
                // value the key already holds must not reach ReportPropertyChanging. A side effect
                // is that a new object given key 0 reports nothing, because the field already
                // starts at 0.
                if (_CourtTypeProcessActionTypeID != value)
                {
                    // ReportPropertyChanging has to run before the field is written so the change
                    // tracker can capture the original value. Reporting Changed without a
                    // preceding Changing makes Entity Framework throw, so the two calls must stay
                    // paired and in this order.
                    ReportPropertyChanging("CourtTypeProcessActionTypeID");
                    // For a non-nullable int, SetValidValue returns the value as passed. The only
                    // rule kept here is the one the type already enforces: the key can never be
                    // null.
                    _CourtTypeProcessActionTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // The name string must match the property name exactly. Entity Framework looks
                    // the member up by this string, and a mismatch throws once the entity is
                    // attached to a context.
                    ReportPropertyChanged("CourtTypeProcessActionTypeID");
                }
            }
        }

        /// <summary>
        /// Gets or sets the identifier for the court type.
        /// </summary>
        ///
        /// <value> The court type identifier. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int CourtTypeID
        {
            get
            {
                return _CourtTypeID;
            }
            set
            {
                // Unlike the key, this setter reports a change even when the new value equals the
                // old one. Reassigning an unchanged value on a tracked entity therefore still
                // marks the property as modified and puts it into the next update.
                ReportPropertyChanging("CourtTypeID");
                // As with the key, a non-nullable int cannot hold null, so a court type is always
                // present. A value of 0 is accepted as is, and nothing in this class checks that
                // it refers to an existing court type.
                _CourtTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeID");
            }
        }

        /// <summary>
        /// Gets or sets the process action type identifier.
        /// </summary>
        ///
        /// <value> The process action type identifier. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ProcessActionTypeID
        {
            get
            {
                return _ProcessActionTypeID;
            }
            set
            {
                ReportPropertyChanging("ProcessActionTypeID");
                // Null is accepted and stored as null, which matches IsNullable = true on the EDM
                // attribute. The value is never checked against any other table here.
                _ProcessActionTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ProcessActionTypeID");
            }
        }

        /// <summary>
        /// Gets or sets the sequence number identifier.
        /// </summary>
        ///
        /// <value> The sequence number identifier. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> SequenceNumberID
        {
            get
            {
                return _SequenceNumberID;
            }
            set
            {
                ReportPropertyChanging("SequenceNumberID");
                _SequenceNumberID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SequenceNumberID");
            }
        }

        /// <summary>
        /// Gets or sets the court type default.
        /// </summary>
        ///
        /// <value> The court type default. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> CourtTypeDefault
        {
            get
            {
                return _CourtTypeDefault;
            }
            set
            {
                ReportPropertyChanging("CourtTypeDefault");
                // Null is kept as null and is not turned into false, so this column has three
                // states: true, false and unset.
                _CourtTypeDefault = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CourtTypeDefault");
            }
        }

        /// <summary>
        /// Gets or sets the required signature.
        /// </summary>
        ///
        /// <value> The required signature. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> RequiredSignature
        {
            get
            {
                return _RequiredSignature;
            }
            set
            {
                ReportPropertyChanging("RequiredSignature");
                // Like CourtTypeDefault, this flag keeps null apart from false. Code that reads it
                // has to decide what an unset value means.
                _RequiredSignature = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("RequiredSignature");
            }
        }

        /// <summary>
        /// Gets or sets the initial status code.
        /// </summary>
        ///
        /// <value> The initial status code. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string InitialStatusCode
        {
            get
            {
                return _InitialStatusCode;
            }
            set
            {
                ReportPropertyChanging("InitialStatusCode");
                // The second argument tells SetValidValue that the column accepts null. With
                // false, a null string would raise a constraint error instead of being stored, so
                // this flag must agree with IsNullable = true on the EDM attribute above.
                _InitialStatusCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("InitialStatusCode");
            }
        }

        /// <summary>
        /// Gets or sets the finalize status code.
        /// </summary>
        ///
        /// <value> The finalize status code. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FinalizeStatusCode
        {
            get
            {
                return _FinalizeStatusCode;
            }
            set
            {
                ReportPropertyChanging("FinalizeStatusCode");
                _FinalizeStatusCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FinalizeStatusCode");
            }
        }

        /// <summary>
        /// Gets or sets the type of the issue to party.
        /// </summary>
        ///
        /// <value> The type of the issue to party. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string IssueToPartyType
        {
            get
            {
                return _IssueToPartyType;
            }
            set
            {
                ReportPropertyChanging("IssueToPartyType");
                _IssueToPartyType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("IssueToPartyType");
            }
        }

        /// <summary>
        /// Gets or sets the default process action reason code.
        /// </summary>
        ///
        /// <value> The default process action reason code. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string DefaultProcessActionReasonCode
        {
            get
            {
                return _DefaultProcessActionReasonCode;
            }
            set
            {
                ReportPropertyChanging("DefaultProcessActionReasonCode");
                _DefaultProcessActionReasonCode = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("DefaultProcessActionReasonCode");
            }
        }

        /// <summary>
        /// Gets or sets the method.
        /// </summary>
        ///
        /// <value> The method. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Method
        {
            get
            {
                return _Method;
            }
            set
            {
                ReportPropertyChanging("Method");
                _Method = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Method");
            }
        }

        /// <summary>
        /// Gets or sets the identifier of the executing agency party.
        /// </summary>
        ///
        /// <value> The identifier of the executing agency party. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ExecutingAgencyPartyID
        {
            get
            {
                return _ExecutingAgencyPartyID;
            }
            set
            {
                ReportPropertyChanging("ExecutingAgencyPartyID");
                _ExecutingAgencyPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExecutingAgencyPartyID");
            }
        }

        /// <summary>
        /// Gets or sets the identifier of the executing officer party.
        /// </summary>
        ///
        /// <value> The identifier of the executing officer party. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ExecutingOfficerPartyID
        {
            get
            {
                return _ExecutingOfficerPartyID;
            }
            set
            {
                ReportPropertyChanging("ExecutingOfficerPartyID");
                _ExecutingOfficerPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ExecutingOfficerPartyID");
            }
        }

        /// <summary>
        /// Gets or sets the bond amount.
        /// </summary>
        ///
        /// <value> The bond amount. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> BondAmount
        {
            get
            {
                return _BondAmount;
            }
            set
            {
                ReportPropertyChanging("BondAmount");
                // No range or sign check happens here. A zero or negative amount is stored exactly
                // as given, and null means no amount was set.
                _BondAmount = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("BondAmount");
            }
        }

        /// <summary>
        /// Gets or sets the options for controlling the release.
        /// </summary>
        ///
        /// <value> Options that control the release. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReleaseOptions
        {
            get
            {
                return _ReleaseOptions;
            }
            set
            {
                ReportPropertyChanging("ReleaseOptions");
                _ReleaseOptions = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReleaseOptions");
            }
        }

        /// <summary>
        /// Gets or sets the options for controlling the charge release.
        /// </summary>
        ///
        /// <value> Options that control the charge release. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ChargeReleaseOptions
        {
            get
            {
                return _ChargeReleaseOptions;
            }
            set
            {
                ReportPropertyChanging("ChargeReleaseOptions");
                _ChargeReleaseOptions = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ChargeReleaseOptions");
            }
        }

        /// <summary>
        /// Gets or sets the charge extradition radius.
        /// </summary>
        ///
        /// <value> The charge extradition radius. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ChargeExtraditionRadius
        {
            get
            {
                return _ChargeExtraditionRadius;
            }
            set
            {
                ReportPropertyChanging("ChargeExtraditionRadius");
                _ChargeExtraditionRadius = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ChargeExtraditionRadius");
            }
        }

        /// <summary>
        /// Gets or sets the status code triggering court type change.
        /// </summary>
        ///
        /// <value> The status code triggering court type change. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string StatusCodeTriggeringCourtTypeChange
        {
            get
            {
                return _StatusCodeTriggeringCourtTypeChange;
            }
            set
            {
                ReportPropertyChanging("StatusCodeTriggeringCourtTypeChange");
                // Like the other string columns, this code is stored as given. It is not compared
                // with InitialStatusCode or FinalizeStatusCode, and it is not checked against any
                // list of codes.
                _StatusCodeTriggeringCourtTypeChange = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("StatusCodeTriggeringCourtTypeChange");
            }
        }

        /// <summary>
        /// Gets or sets the identifier for the change to court type.
        /// </summary>
        ///
        /// <value> The change to court type identifier. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> ChangeToCourtTypeID
        {
            get
            {
                return _ChangeToCourtTypeID;
            }
            set
            {
                ReportPropertyChanging("ChangeToCourtTypeID");
                // This is a plain nullable id. No navigation property is declared in this class,
                // so nothing here checks that the id names an existing court type, or that it
                // differs from CourtTypeID.
                _ChangeToCourtTypeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ChangeToCourtTypeID");
            }
        }

        /// <summary>
        /// Gets or sets the create by user identifier.
        /// </summary>
        ///
        /// <value> The create by user identifier. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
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
                // Nothing in this class fills the audit columns CreateByUserID, CreateDate,
                // ModifyByUserID or ModifyDate. Callers must set them, and any value left unset is
                // saved as null.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
            }
        }

        /// <summary>
        /// Gets or sets the create date.
        /// </summary>
        ///
        /// <value> The create date. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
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
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }

        /// <summary>
        /// Gets or sets the modify by user identifier.
        /// </summary>
        ///
        /// <value> The modify by user identifier. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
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
                // Setting ModifyByUserID or ModifyDate is itself a reported change. Stamping them
                // on an entity that has no other edits still produces an update.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }

        /// <summary>
        /// Gets or sets the modify date.
        /// </summary>
        ///
        /// <value> The modify date. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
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
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }

        /// <summary>
        /// Gets or sets the reports to print.
        /// </summary>
        ///
        /// <value> The reports to print. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ReportsToPrint
        {
            get
            {
                return _ReportsToPrint;
            }
            set
            {
                ReportPropertyChanging("ReportsToPrint");
                _ReportsToPrint = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ReportsToPrint");
            }
        }

        /// <summary>
        /// Gets or sets the identifier for the current status docket code.
        /// </summary>
        ///
        /// <value> The identifier of the current status docket code. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CurrentStatusDocketCodeID
        {
            get
            {
                return _CurrentStatusDocketCodeID;
            }
            set
            {
                ReportPropertyChanging("CurrentStatusDocketCodeID");
                _CurrentStatusDocketCodeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CurrentStatusDocketCodeID");
            }
        }

        /// <summary>
        /// Gets or sets the scan docket codes.
        /// </summary>
        ///
        /// <value> The scan docket codes. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ScanDocketCodes
        {
            get
            {
                return _ScanDocketCodes;
            }
            set
            {
                ReportPropertyChanging("ScanDocketCodes");
                _ScanDocketCodes = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ScanDocketCodes");
            }
        }

        /// <summary>
        /// Gets or sets the warrant number format.
        /// </summary>
        ///
        /// <value> The warrant number format. </value>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string WarrantNumberFormat
        {
            get
            {
                return _WarrantNumberFormat;
            }
            set
            {
                ReportPropertyChanging("WarrantNumberFormat");
                // The format string is stored unchanged and is not parsed or validated in this
                // class, so a malformed format is only found by whatever code later reads it.
                _WarrantNumberFormat = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("WarrantNumberFormat");
            }
        }
    }
}
