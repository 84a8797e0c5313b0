/*
 * Represents one stored image tied to a jail booking as an Entity Framework EntityObject. It holds
 * the image bytes, its type, description and extension, plus creation and modification audit
 * fields. Callers create an instance through the static factory, which fills the key and the one
 * required booking number, and then set the optional values through properties. Every setter wraps
 * its field write between ReportPropertyChanging and ReportPropertyChanged, so the object
 * context's change tracker sees the old value first and the new one after. The JailBooking and
 * JailBookingReference navigation properties reach the same related booking through the entity's
 * RelationshipManager.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    /// <summary>
    /// Serializable lets the entity take part in binary serialization, and the DataContract lets it
    /// take part in data contract serialization. With IsReference=true, an object reached twice in
    /// one graph, such as this image and its related booking, is written once and referenced after
    /// that instead of being duplicated.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cJailBookingPartyImage")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public class cJailBookingPartyImage : global::System.Data.Objects.DataClasses.EntityObject {
        /// <summary>
        /// Backing field for the entity key. It stays at 0 until the factory or the setter assigns
        /// a value.
        /// </summary>
        private int _JailBookingPartyImageID;
        
        private int _JailBookingID;
        
        /// <summary>
        /// Nullable, so a row can exist with no party number even though a booking number is always
        /// required.
        /// </summary>
        private global::System.Nullable<int> _JailBookingPartyID;
        
        private string _ImageType;
        
        private string _Description;
        
        /// <summary>
        /// Raw image bytes. They are reached only through ImageBlob, whose getter and setter both
        /// pass them through StructuralObject helpers.
        /// </summary>
        private byte[] _ImageBlob;
        
        private string _Extension;
        
        /// <summary>
        /// Nothing in this class fills the four audit fields from here down, so they stay null
        /// unless a caller sets them or they are loaded with the entity.
        /// </summary>
        private global::System.Nullable<int> _CreateByUserID;
        
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        
        private global::System.Nullable<int> _ModifyByUserID;
        
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        #region Factory Method
        
        /// <summary>
        /// Create a new cJailBookingPartyImage object.
        /// </summary>
        /// <param name="jailBookingPartyImageID">Initial value of the JailBookingPartyImageID property.</param>
        /// <param name="jailBookingID">Initial value of the JailBookingID property.</param>
        public static cJailBookingPartyImage CreatecJailBookingPartyImage(int jailBookingPartyImageID, int jailBookingID) {
            // The factory takes only the two non-nullable scalars, and every other property keeps
            // its default of null. For example, CreatecJailBookingPartyImage(7, 42) gives an
            // entity with key 7, JailBookingID 42, no image bytes and no party number.
            cJailBookingPartyImage cJailBookingPartyImage = new cJailBookingPartyImage();
            // Assigning through the property rather than the field raises change notifications.
            // With an ID of 0 the setter's equality guard skips them, because the new field
            // already holds 0.
            cJailBookingPartyImage.JailBookingPartyImageID = jailBookingPartyImageID;
            cJailBookingPartyImage.JailBookingID = jailBookingID;
            return cJailBookingPartyImage;
        }
        #endregion
        
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int JailBookingPartyImageID {
            get {
                return _JailBookingPartyImageID;
            }
            set {
                // Only the key setter compares before reporting, so assigning the current key is a
                // no-op with no notifications. The other setters report a change on every
                // assignment, even when the value is identical.
                if (_JailBookingPartyImageID != value) {
                    // Changing is reported before the write so the change tracker can still read
                    // the old value. Changed is reported after the write so the new value is
                    // recorded.
                    ReportPropertyChanging("JailBookingPartyImageID");
                    // For a plain int, SetValidValue returns the value as given.
                    _JailBookingPartyImageID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("JailBookingPartyImageID");
                }
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int JailBookingID {
            get {
                return _JailBookingID;
            }
            set {
                // There is no equality guard here, so assigning the same booking number still
                // raises both notifications.
                ReportPropertyChanging("JailBookingID");
                _JailBookingID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JailBookingID");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> JailBookingPartyID {
            get {
                return _JailBookingPartyID;
            }
            set {
                // Accepts null, matching IsNullable=true on the attribute. A null here means no
                // party number is stored.
                ReportPropertyChanging("JailBookingPartyID");
                _JailBookingPartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("JailBookingPartyID");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string ImageType {
            get {
                return _ImageType;
            }
            set {
                ReportPropertyChanging("ImageType");
                // The second argument, true, permits null. With false, SetValidValue would reject
                // null for a non-nullable column.
                _ImageType = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ImageType");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Description {
            get {
                return _Description;
            }
            set {
                ReportPropertyChanging("Description");
                // Same pattern as ImageType: free text with null allowed and no length or content
                // check in this setter.
                _Description = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Description");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public byte[] ImageBlob {
            get {
                // Unlike the other getters, this one does not return the field directly. It passes
                // the stored array through StructuralObject.GetValidValue.
                return global::System.Data.Objects.DataClasses.StructuralObject.GetValidValue(_ImageBlob);
            }
            set {
                ReportPropertyChanging("ImageBlob");
                // Null is accepted, so an image row can be saved with no bytes at all.
                _ImageBlob = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("ImageBlob");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Extension {
            get {
                return _Extension;
            }
            set {
                ReportPropertyChanging("Extension");
                // The extension is stored exactly as given; this setter applies no format rule,
                // such as requiring a leading dot.
                _Extension = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Extension");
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
                // The user number is optional; null is stored as given.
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
                // The creation time is only what the caller assigns; no clock is read here.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateDate");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID {
            get {
                return _ModifyByUserID;
            }
            set {
                ReportPropertyChanging("ModifyByUserID");
                // The modifying user is not updated automatically when other properties change; it
                // changes only when assigned.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            get {
                return _ModifyDate;
            }
            set {
                ReportPropertyChanging("ModifyDate");
                // Like ModifyByUserID, this value changes only when assigned, not when other
                // properties are set.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyDate");
            }
        }
        #endregion
        
        #region Navigation Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblJailBookingPartyImage_tblJail" +
            "Booking", "tblJailBooking")]
        public cJailBooking JailBooking {
            // Looks up the related booking by relationship name and the target role
            // tblJailBooking, then returns its Value. The Value is null when no booking is loaded
            // or attached.
            get {
                // The relationship name is split across two literals that join to the same full
                // name used in the attribute and in JailBookingReference, so all three address one
                // association.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingPartyImage_tblJailBook" +
                        "ing", "tblJailBooking").Value;
            }
            // Setting Value links this image to the given booking inside the relationship manager.
            // Assigning null removes that link.
            set {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingPartyImage_tblJailBook" +
                        "ing", "tblJailBooking").Value = value;
            }
        }
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cJailBooking> JailBookingReference {
            // Returns the EntityReference itself rather than its Value, so callers can check
            // IsLoaded or call Load to fetch the booking.
            get {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.GetRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingPartyImage_tblJail" +
                        "Booking", "tblJailBooking");
            }
            set {
                // A null assignment is ignored, so this setter can only initialize the reference
                // with an existing one, as during deserialization. It never clears the link.
                if ((value != null)) {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedReference<cJailBooking>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblJailBookingPartyImage_tblJail" +
                            "Booking", "tblJailBooking", value);
                }
            }
        }
        #endregion
    }
}
