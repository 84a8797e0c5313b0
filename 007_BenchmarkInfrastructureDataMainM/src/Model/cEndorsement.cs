/*
 * Defines the cEndorsement entity: an EndorsementID key plus nullable layout, text, flag, image
 * and audit values. Many of these values share names with properties on cDocumentEndorsement, but
 * nothing here copies values between the two types. Each scalar setter runs a partial Changing
 * hook, ReportPropertyChanging, SetValidValue with the field store, ReportPropertyChanged and a
 * partial Changed hook, in that order. Only the key setter skips equal values.
 * DocumentEndorsements exposes the many side of the FK_tblDocumentEndorsement_tblEndorsement
 * association, whose single side is cDocumentEndorsement.Endorsement. Both read the same
 * relationship state through the RelationshipManager, so adding to the collection and setting that
 * reference describe one link.
 */
using System.Data.Objects.DataClasses;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityType(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cEndorsement")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public partial class cEndorsement : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cEndorsement object.
        /// </summary>
        /// <param name="endorsementID">Initial value of the EndorsementID property.</param>
        public static cEndorsement CreatecEndorsement(int endorsementID)
        {
            // The new instance starts with every nullable and string property at null and an
            // empty, unloaded DocumentEndorsements collection.
            cEndorsement cEndorsement = new cEndorsement();
            // Goes through the setter, so the key hooks fire only for a non-zero argument.
            // CreatecEndorsement(0) leaves _EndorsementID at 0 silently, while
            // CreatecEndorsement(3) raises the full sequence once.
            cEndorsement.EndorsementID = endorsementID;
            // The returned entity is detached until it is added to or attached to a context.
            return cEndorsement;
        }
        #endregion
        #region Primitive Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMember()]
        public int EndorsementID
        {
            // Returns the stored key directly, with no lookup.
            get
            {
                return _EndorsementID;
            }
            // The equality guard makes reassigning the same key a no-op. A different key on an
            // entity tracked in a state other than Added is rejected by ReportPropertyChanging
            // with an exception before the field changes.
            set
            {
                if (_EndorsementID != value)
                {
                    // An implementation of this hook sees the proposed key while the old one is
                    // still in the field; throwing here stops the whole assignment.
                    OnEndorsementIDChanging(value);
                    ReportPropertyChanging("EndorsementID");
                    // Returns an int unchanged; it is kept so that every setter follows the same
                    // pattern.
                    _EndorsementID = StructuralObject.SetValidValue(value);
                    ReportPropertyChanged("EndorsementID");
                    // Runs last, after listeners have seen the new key, so code in this hook can
                    // rely on the final state.
                    OnEndorsementIDChanged();
                }
            }
        }
        /// <summary>
        /// Key field. 0 means never assigned, because the factory and the constructor leave it at 0
        /// unless another value is given.
        /// </summary>
        private int _EndorsementID;
        partial void OnEndorsementIDChanging(int value);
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
            // This setter has no equality guard, so assigning 10 over 10 still reports a change,
            // and a tracked entity is marked modified.
            set
            {
                OnXLocChanging(value);
                ReportPropertyChanging("XLoc");
                _XLoc = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("XLoc");
                OnXLocChanged();
            }
        }
        /// <summary>
        /// Stored without range checks, so any int or null is kept.
        /// </summary>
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
            // Independent of XLoc; each coordinate raises its own Changing and Changed pair.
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
            // Any size passes through, including 0 or negative values; no minimum is applied here.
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
                // The true argument marks the value nullable, so null is stored. Passing false
                // would make SetValidValue throw a constraint exception on null.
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
            set
            {
                OnTextColorChanging(value);
                ReportPropertyChanging("TextColor");
                // Color text is stored as given, without parsing or normalizing its format.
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
            // Null, true and false are all distinct stored states. Nothing here turns null into
            // false.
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
            // Another independent three-state flag; its setter neither reads nor changes
            // AddWhiteSpace.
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
            set
            {
                OnPageSideToApplyAnnotationChanging(value);
                ReportPropertyChanging("PageSideToApplyAnnotation");
                // Any string is kept because no set of allowed sides is enforced in this class.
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
                // Accepts null or any text, just like PageSideToApplyAnnotation.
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
        public global::System.String Code
        {
            get
            {
                return _Code;
            }
            // Nothing here enforces uniqueness of Code across endorsements, so two instances may
            // hold the same string until the store rejects it.
            set
            {
                OnCodeChanging(value);
                ReportPropertyChanging("Code");
                _Code = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("Code");
                OnCodeChanged();
            }
        }
        private global::System.String _Code;
        partial void OnCodeChanging(global::System.String value);
        partial void OnCodeChanged();
    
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
            // Not filled automatically; a caller or a loaded row must supply the creator id.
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
            // Nullable DateTime passed through unchanged; the caller's value is kept, including
            // its kind.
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
            // Changing other properties does not touch the modify audit fields, so callers that
            // want them current must set ModifyByUserID and ModifyDate themselves.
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
            // No ordering check against CreateDate is made; any DateTime or null is accepted.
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
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.String EndorsementText
        {
            get
            {
                return _EndorsementText;
            }
            // The text is stored as given. A change here does not propagate to the EndorsementText
            // values of the related cDocumentEndorsement instances.
            set
            {
                OnEndorsementTextChanging(value);
                ReportPropertyChanging("EndorsementText");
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
        public global::System.Nullable<bool> Enabled
        {
            get
            {
                return _Enabled;
            }
            // No default is applied, so a factory-made instance reports null rather than false
            // until Enabled is set.
            set
            {
                OnEnabledChanging(value);
                ReportPropertyChanging("Enabled");
                _Enabled = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("Enabled");
                OnEnabledChanged();
            }
        }
        private global::System.Nullable<bool> _Enabled;
        partial void OnEnabledChanging(global::System.Nullable<bool> value);
        partial void OnEnabledChanged();
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<global::System.Int16> SpecialUseCode
        {
            get
            {
                return _SpecialUseCode;
            }
            // Nullable Int16. A caller converting a larger int needs an explicit cast, which wraps
            // in an unchecked context: for example (short)40000 becomes -25536 before it reaches
            // this setter.
            set
            {
                OnSpecialUseCodeChanging(value);
                ReportPropertyChanging("SpecialUseCode");
                _SpecialUseCode = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("SpecialUseCode");
                OnSpecialUseCodeChanged();
            }
        }
        private global::System.Nullable<global::System.Int16> _SpecialUseCode;
        partial void OnSpecialUseCodeChanging(global::System.Nullable<global::System.Int16> value);
        partial void OnSpecialUseCodeChanged();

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
            // Independent of the SequenceNumber on cDocumentEndorsement; the two are stored
            // separately, and duplicates are not rejected here.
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
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty = false, IsNullable = true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<int> AnnotationImagePartyID
        {
            get
            {
                return _AnnotationImagePartyID;
            }
            // A plain nullable int with no navigation property behind it in this class, so nothing
            // here checks that a matching party exists.
            set
            {
                OnAnnotationImagePartyIDChanging(value);
                ReportPropertyChanging("AnnotationImagePartyID");
                _AnnotationImagePartyID = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AnnotationImagePartyID");
                OnAnnotationImagePartyIDChanged();
            }
        }
        private global::System.Nullable<int> _AnnotationImagePartyID;
        partial void OnAnnotationImagePartyIDChanging(global::System.Nullable<int> value);
        partial void OnAnnotationImagePartyIDChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<global::System.Decimal> AnnotationImageHeight
        {
            get
            {
                return _AnnotationImageHeight;
            }
            // Decimal keeps fractional heights exactly; 1.25 stays 1.25. SetValidValue returns the
            // value unchanged, so negative heights are also kept.
            set
            {
                OnAnnotationImageHeightChanging(value);
                ReportPropertyChanging("AnnotationImageHeight");
                _AnnotationImageHeight = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("AnnotationImageHeight");
                OnAnnotationImageHeightChanged();
            }
        }
        private global::System.Nullable<global::System.Decimal> _AnnotationImageHeight;
        partial void OnAnnotationImageHeightChanging(global::System.Nullable<global::System.Decimal> value);
        partial void OnAnnotationImageHeightChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.String AnnotationImagePosition
        {
            get
            {
                return _AnnotationImagePosition;
            }
            // Nullable string taken as free text, with no check of allowed positions.
            set
            {
                OnAnnotationImagePositionChanging(value);
                ReportPropertyChanging("AnnotationImagePosition");
                _AnnotationImagePosition = StructuralObject.SetValidValue(value, true);
                ReportPropertyChanged("AnnotationImagePosition");
                OnAnnotationImagePositionChanged();
            }
        }
        private global::System.String _AnnotationImagePosition;
        partial void OnAnnotationImagePositionChanging(global::System.String value);
        partial void OnAnnotationImagePositionChanged();

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarProperty(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMember()]
        public global::System.Nullable<bool> StampFirstPageOnly
        {
            get
            {
                return _StampFirstPageOnly;
            }
            // A three-state flag, like Enabled. Nothing in this class reads it, so its effect
            // depends entirely on the code that consumes it.
            set
            {
                OnStampFirstPageOnlyChanging(value);
                ReportPropertyChanging("StampFirstPageOnly");
                _StampFirstPageOnly = StructuralObject.SetValidValue(value);
                ReportPropertyChanged("StampFirstPageOnly");
                OnStampFirstPageOnlyChanged();
            }
        }
        private global::System.Nullable<bool> _StampFirstPageOnly;
        partial void OnStampFirstPageOnlyChanging(global::System.Nullable<bool> value);
        partial void OnStampFirstPageOnlyChanged();
        #endregion

        #region Navigation Properties

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnore()]
        [global::System.Xml.Serialization.SoapIgnore()]
        [global::System.Runtime.Serialization.DataMember()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationProperty("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDocumentEndorsement_tblEndorsement", "tblDocumentEndorsement")]
        public global::System.Data.Objects.DataClasses.EntityCollection<cDocumentEndorsement> DocumentEndorsements
        {
            // The attribute uses the role "tblDocumentEndorsement" under the same relationship
            // name that cDocumentEndorsement.Endorsement uses. Both strings must stay identical on
            // the two sides, or the ends no longer share state.
            get
            {
                // Returns the live EntityCollection for this association. Adding a
                // cDocumentEndorsement to it also sets that item's Endorsement reference, and
                // removing the item clears it. Items not yet loaded are absent unless Load runs or
                // lazy loading fetches them.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedCollection<cDocumentEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblEndorsement", "tblDocumentEndorsement");
            }
            // Intended for initializing the collection after deserialization. A null value is
            // ignored, so the current collection is kept rather than replaced with nothing.
            set
            {
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedCollection<cDocumentEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblEndorsement", "tblDocumentEndorsement", value);
                }
            }
        }

        #endregion

    }
}
