/*
 * Defines an Entity Framework entity that ties one cDocument to one cEndorsement through two
 * navigation references and carries its own nullable layout, text, page and audit values, such as
 * XLoc, YLoc, FontName, Page and SequenceNumber. Every scalar setter runs the same steps in order:
 * a partial Changing hook, ReportPropertyChanging, SetValidValue and the field store,
 * ReportPropertyChanged, then a partial Changed hook. Listeners and the change tracker therefore
 * see the old value before the store and the new value after it. Navigation properties hold no
 * fields of their own; they read and write relationship state through the RelationshipManager
 * inherited from EntityObject. cEndorsement.DocumentEndorsements reads that same state from the
 * other end of the association.
 */
using System.Data.Objects.DataClasses;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityType(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cDocumentEndorsement")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public partial class cDocumentEndorsement : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cDocumentEndorsement object.
        /// </summary>
        /// <param name="documentEndorsementID">Initial value of the DocumentEndorsementID property.</param>
        public static cDocumentEndorsement CreatecDocumentEndorsement(int documentEndorsementID)
        {
            // Uses the parameterless constructor, so every property except the key starts at its
            // default: null for each nullable and string property, and no related Document or
            // Endorsement.
            cDocumentEndorsement cDocumentEndorsement = new cDocumentEndorsement();
            // Assigns through the property rather than the field, so the key hooks and
            // notifications run. The field already holds 0, so CreatecDocumentEndorsement(0) skips
            // them all, while CreatecDocumentEndorsement(42) runs the full change sequence once.
            cDocumentEndorsement.DocumentEndorsementID = documentEndorsementID;
            // The new object is detached; a context tracks it only after the object is added or
            // attached.
            return cDocumentEndorsement;
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMember()]
        public int DocumentEndorsementID
        {
            // Returns the backing field directly; reading the key never touches the database or
            // the relationship state.
            get
            {
                return _DocumentEndorsementID;
            }
            // Only the key setter compares before writing. Assigning 7 when the key is already 7
            // raises nothing, even on a tracked entity.
            set
            {
                if (_DocumentEndorsementID != value)
                {
                    // Runs first, while the field still holds the old key. If no other part of
                    // this partial class implements the hook, the call is dropped entirely; an
                    // implementation that throws stops the assignment before any notification.
                    OnDocumentEndorsementIDChanging(value);
                    // Notifies PropertyChanging listeners and the change tracker. For an entity
                    // attached to a context in a state other than Added, Entity Framework rejects
                    // key changes at this call with an exception, so the field is never modified.
                    ReportPropertyChanging("DocumentEndorsementID");
                    // SetValidValue returns a plain int unchanged. The call only keeps this setter
                    // the same shape as the string setters, where it does check for null.
                    _DocumentEndorsementID = StructuralObject.SetValidValue(value);
                    // Must come after the store so that listeners and the state manager read the
                    // new key. The Changing and Changed calls form a pair and should stay in this
                    // order.
                    ReportPropertyChanged("DocumentEndorsementID");
                    OnDocumentEndorsementIDChanged();
                }
            }
        }
        /// <summary>
        /// Backing field for the entity key. Its non-nullable int type matches IsNullable=false in
        /// the attribute, so 0 is the value before any assignment.
        /// </summary>
        private int _DocumentEndorsementID;
        /// <summary>
        /// Partial hooks are implicitly private and return void. An implementation can observe the
        /// proposed or final value, or throw from the Changing hook, but it cannot substitute a
        /// different value.
        /// </summary>
        partial void OnDocumentEndorsementIDChanging(int value);
        partial void OnDocumentEndorsementIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> DocumentID
        {
            // Returns the stored scalar only. This class does not keep DocumentID in step with the
            // Document navigation property further down, so the two can differ unless callers or
            // the framework align them.
            get
            {
                return _DocumentID;
            }
            // This setter has no equality check, unlike the key setter. Assigning the current
            // value, even null over null, still raises both notifications and both hooks, and a
            // tracked entity is reported as changed.
            set
            {
                OnDocumentIDChanging(value);
                ReportPropertyChanging("DocumentID");
                // SetValidValue passes a Nullable<int> through unchanged, so null is stored as
                // null.
                _DocumentID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("DocumentID");
                OnDocumentIDChanged();
            }
        }
        private global::System.Nullable<int> _DocumentID;
        partial void OnDocumentIDChanging(global::System.Nullable<int> value);
        partial void OnDocumentIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> EndorsementID
        {
            get
            {
                return _EndorsementID;
            }
            // As with DocumentID, this class does not update the Endorsement navigation property
            // when this scalar changes, and it does not update the scalar when the reference
            // changes.
            set
            {
                // The hook receives the proposed value while _EndorsementID still holds the old
                // one, so an implementation can compare the two.
                OnEndorsementIDChanging(value);
                ReportPropertyChanging("EndorsementID");
                _EndorsementID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("EndorsementID");
                OnEndorsementIDChanged();
            }
        }
        private global::System.Nullable<int> _EndorsementID;
        partial void OnEndorsementIDChanging(global::System.Nullable<int> value);
        partial void OnEndorsementIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> XLoc
        {
            get
            {
                return _XLoc;
            }
            // Performs no range check, so negative or very large numbers are stored exactly as
            // given.
            set
            {
                OnXLocChanging(value);
                ReportPropertyChanging("XLoc");
                // Stored even when unchanged; both notifications follow, so a form bound to
                // PropertyChanged refreshes on every assignment.
                _XLoc = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("XLoc");
                OnXLocChanged();
            }
        }
        private global::System.Nullable<int> _XLoc;
        partial void OnXLocChanging(global::System.Nullable<int> value);
        partial void OnXLocChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> YLoc
        {
            get
            {
                return _YLoc;
            }
            // Set independently of XLoc. Changing both values raises two separate change
            // sequences, one for each property.
            set
            {
                OnYLocChanging(value);
                ReportPropertyChanging("YLoc");
                _YLoc = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("YLoc");
                OnYLocChanged();
            }
        }
        private global::System.Nullable<int> _YLoc;
        partial void OnYLocChanging(global::System.Nullable<int> value);
        partial void OnYLocChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> FontSize
        {
            get
            {
                return _FontSize;
            }
            // No validation beyond nullability applies: 0 or a negative size passes SetValidValue
            // and is kept.
            set
            {
                OnFontSizeChanging(value);
                ReportPropertyChanging("FontSize");
                _FontSize = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("FontSize");
                OnFontSizeChanged();
            }
        }
        private global::System.Nullable<int> _FontSize;
        partial void OnFontSizeChanging(global::System.Nullable<int> value);
        partial void OnFontSizeChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.String FontName
        {
            get
            {
                return _FontName;
            }
            set
            {
                OnFontNameChanging(value);
                ReportPropertyChanging("FontName");
                // The true argument declares the string nullable, so null is accepted. With false,
                // SetValidValue would reject null with a constraint exception instead of storing
                // it.
                _FontName = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("FontName");
                OnFontNameChanged();
            }
        }
        private global::System.String _FontName;
        partial void OnFontNameChanging(global::System.String value);
        partial void OnFontNameChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.String TextColor
        {
            get
            {
                return _TextColor;
            }
            // Kept as free text. Nothing here parses or checks the color format, so any string or
            // null is accepted.
            set
            {
                OnTextColorChanging(value);
                ReportPropertyChanging("TextColor");
                _TextColor = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("TextColor");
                OnTextColorChanged();
            }
        }
        private global::System.String _TextColor;
        partial void OnTextColorChanging(global::System.String value);
        partial void OnTextColorChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<bool> AddWhiteSpace
        {
            get
            {
                return _AddWhiteSpace;
            }
            // Holds three states: true, false or null. No default is applied here, so a new
            // instance reads null until a value is assigned or loaded.
            set
            {
                OnAddWhiteSpaceChanging(value);
                ReportPropertyChanging("AddWhiteSpace");
                _AddWhiteSpace = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AddWhiteSpace");
                OnAddWhiteSpaceChanged();
            }
        }
        private global::System.Nullable<bool> _AddWhiteSpace;
        partial void OnAddWhiteSpaceChanging(global::System.Nullable<bool> value);
        partial void OnAddWhiteSpaceChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<bool> PreserveOriginalImageDimensions
        {
            get
            {
                return _PreserveOriginalImageDimensions;
            }
            // Same three-state behavior as AddWhiteSpace. The two flags are independent, and
            // neither setter reads the other.
            set
            {
                OnPreserveOriginalImageDimensionsChanging(value);
                ReportPropertyChanging("PreserveOriginalImageDimensions");
                _PreserveOriginalImageDimensions = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("PreserveOriginalImageDimensions");
                OnPreserveOriginalImageDimensionsChanged();
            }
        }
        private global::System.Nullable<bool> _PreserveOriginalImageDimensions;
        partial void OnPreserveOriginalImageDimensionsChanging(global::System.Nullable<bool> value);
        partial void OnPreserveOriginalImageDimensionsChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.String PageSideToApplyAnnotation
        {
            get
            {
                return _PageSideToApplyAnnotation;
            }
            // Any text is stored because no list of allowed values is checked. Case and spelling
            // are kept exactly as given.
            set
            {
                OnPageSideToApplyAnnotationChanging(value);
                ReportPropertyChanging("PageSideToApplyAnnotation");
                _PageSideToApplyAnnotation = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("PageSideToApplyAnnotation");
                OnPageSideToApplyAnnotationChanged();
            }
        }
        private global::System.String _PageSideToApplyAnnotation;
        partial void OnPageSideToApplyAnnotationChanging(global::System.String value);
        partial void OnPageSideToApplyAnnotationChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.String AnnotationTextDirection
        {
            get
            {
                return _AnnotationTextDirection;
            }
            set
            {
                OnAnnotationTextDirectionChanging(value);
                ReportPropertyChanging("AnnotationTextDirection");
                // Nullable string store, like PageSideToApplyAnnotation; null clears the value
                // without raising an error.
                _AnnotationTextDirection = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AnnotationTextDirection");
                OnAnnotationTextDirectionChanged();
            }
        }
        private global::System.String _AnnotationTextDirection;
        partial void OnAnnotationTextDirectionChanging(global::System.String value);
        partial void OnAnnotationTextDirectionChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> CreateByUserID
        {
            get
            {
                return _CreateByUserID;
            }
            // Nothing in this class fills the creator id automatically; it stays null until a
            // caller assigns it or a query loads it.
            set
            {
                OnCreateByUserIDChanging(value);
                ReportPropertyChanging("CreateByUserID");
                _CreateByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("CreateByUserID");
                OnCreateByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _CreateByUserID;
        partial void OnCreateByUserIDChanging(global::System.Nullable<int> value);
        partial void OnCreateByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get
            {
                return _CreateDate;
            }
            // A Nullable<DateTime> passes through SetValidValue unchanged, so the DateTime kind
            // and precision supplied by the caller are kept as given.
            set
            {
                OnCreateDateChanging(value);
                ReportPropertyChanging("CreateDate");
                _CreateDate = StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> ModifyByUserID
        {
            get
            {
                return _ModifyByUserID;
            }
            // The audit pair is not updated by any other setter. Changing FontName, for example,
            // leaves ModifyByUserID and ModifyDate as they were unless a caller sets them too.
            set
            {
                OnModifyByUserIDChanging(value);
                ReportPropertyChanging("ModifyByUserID");
                _ModifyByUserID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("ModifyByUserID");
                OnModifyByUserIDChanged();
            }
        }
        private global::System.Nullable<int> _ModifyByUserID;
        partial void OnModifyByUserIDChanging(global::System.Nullable<int> value);
        partial void OnModifyByUserIDChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                return _ModifyDate;
            }
            // Same pass-through as CreateDate. This class does not check that ModifyDate is later
            // than CreateDate.
            set
            {
                OnModifyDateChanging(value);
                ReportPropertyChanging("ModifyDate");
                _ModifyDate = StructuralObject.SetValidValue(value);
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
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> SequenceNumber
        {
            get
            {
                return _SequenceNumber;
            }
            // Nothing here enforces uniqueness or ordering of sequence numbers among the
            // endorsements of one document, so duplicates such as two rows with 3 are stored as
            // given.
            set
            {
                OnSequenceNumberChanging(value);
                ReportPropertyChanging("SequenceNumber");
                _SequenceNumber = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SequenceNumber");
                OnSequenceNumberChanged();
            }
        }
        private global::System.Nullable<int> _SequenceNumber;
        partial void OnSequenceNumberChanging(global::System.Nullable<int> value);
        partial void OnSequenceNumberChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.String EndorsementText
        {
            get
            {
                return _EndorsementText;
            }
            set
            {
                OnEndorsementTextChanging(value);
                ReportPropertyChanging("EndorsementText");
                // Nullable string, accepted without length or content checks. A length limit in
                // the store can only fail when changes are saved.
                _EndorsementText = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("EndorsementText");
                OnEndorsementTextChanged();
            }
        }
        private global::System.String _EndorsementText;
        partial void OnEndorsementTextChanging(global::System.String value);
        partial void OnEndorsementTextChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> Page
        {
            get
            {
                return _Page;
            }
            set
            {
                OnPageChanging(value);
                ReportPropertyChanging("Page");
                // Accepts any int, including 0 or negative numbers, because nothing here ties Page
                // to the page count of the related document.
                _Page = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Page");
                OnPageChanged();
            }
        }
        private global::System.Nullable<int> _Page;
        partial void OnPageChanging(global::System.Nullable<int> value);
        partial void OnPageChanged();
        #endregion

        #region Navigation Properties

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnore()]
        [global::System.Xml.Serialization.SoapIgnore()]
        [global::System.Runtime.Serialization.DataMember()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationProperty("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDocumentEndorsement_tblDocument", "cDocument")]
        public cDocument Document
        {
            // Reads through the RelationshipManager on every call instead of a field. The result
            // is null when no cDocument is related or loaded, and whether reading it triggers a
            // load depends on the context's lazy-loading setting.
            get
            {
                // The first string must equal the attribute's namespace, a dot and the
                // relationship name, and "cDocument" must match the role in the attribute. A
                // mismatch is only detected at runtime.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDocument>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblDocument", "cDocument").Value;
            }
            // Assigning a cDocument relates the two entities, and assigning null removes the
            // relationship on this side. If Value is null, that is what the getter above returns.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDocument>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblDocument", "cDocument").Value = value;
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Data.Objects.DataClasses.EntityReference<cDocument> DocumentReference
        {
            // Returns the EntityReference object itself, which exposes Load, IsLoaded and
            // EntityKey. Browsable(false) keeps it out of designer property grids, and it stays a
            // DataMember.
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cDocument>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblDocument", "cDocument");
            }
            // Passes the value to InitializeRelatedReference, which is meant for setting up a
            // reference after deserialization. A null value is ignored, so the existing reference
            // is kept rather than cleared.
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cDocument>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblDocument", "cDocument", value);
                }
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnore()]
        [global::System.Xml.Serialization.SoapIgnore()]
        [global::System.Runtime.Serialization.DataMember()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationProperty("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDocumentEndorsement_tblEndorsement", "tblEndorsement")]
        public cEndorsement Endorsement
        {
            // XmlIgnore and SoapIgnore stop XML serializers from following this entity-valued
            // property, while DataContract serialization with IsReference=true can still carry it.
            // The role string here is "tblEndorsement", not the CLR type name, and must be used
            // exactly.
            get
            {
                // Returns null when no endorsement is related. The relationship name shown must
                // match the one used by cEndorsement.DocumentEndorsements, because both read the
                // same association.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblEndorsement", "tblEndorsement").Value;
            }
            // Setting a cEndorsement links this row into that endorsement's DocumentEndorsements
            // collection when both sides are tracked. Setting null detaches this side from the
            // association.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblEndorsement", "tblEndorsement").Value = value;
            }
        }

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Data.Objects.DataClasses.EntityReference<cEndorsement> EndorsementReference
        {
            // Returns the reference wrapper for the endorsement end. EndorsementReference.Load can
            // fill Endorsement explicitly when lazy loading is off.
            get
            {
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblEndorsement", "tblEndorsement");
            }
            // Mirrors DocumentReference: a non-null value initializes the reference, and null
            // leaves it untouched.
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblEndorsement", "tblEndorsement", value);
                }
            }
        }

        #endregion
    }
}
