/*
 * Holds one endorsement record as a change-tracked entity: a key, nullable layout, text and audit
 * settings, and a collection of linked cDocumentEndorsement items. When a scalar setter receives a
 * different value, it calls PublishChanged from the Publisher base and, except for the key,
 * records the prior value with the ObjectChangeTracker. It then stores the value and calls
 * OnPropertyChanged, which marks the entity Modified and raises INotifyPropertyChanged. Adding or
 * removing DocumentEndorsements items runs a fixup that sets or clears each item's Endorsement
 * back-reference and records the change with the tracker. Deserialization suspends that fixup and
 * enables tracking once it finishes, and a switch to the Deleted state empties the collection.
 */
using System;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    #region Entity Extensions
    /// <summary>
    /// Endorsement object for Entity Framework.
    /// </summary>
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true), KnownType(typeof(cDocumentEndorsement))]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("STE-EF", ".NET 4.0")]
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverageAttribute()]
    public class cEndorsement : Publisher, global::FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker, global::System.ComponentModel.INotifyPropertyChanged
    {
        /// <summary>
        /// Backing field for GlobalClass; it starts null and carries no DataMember attribute, so
        /// the data contract serializer neither writes nor restores it.
        /// </summary>
        private g _globalclass = null;
        public g GlobalClass
        {
            get
            {
                return _globalclass;
            }
            set
            {
                // Assignment is skipped when the value compares equal under !=; unlike the
                // data-member properties below, no PublishChanged, tracker or change event is
                // involved.
                if (_globalclass != value)
                {
                    _globalclass = value;
                }
            }
        }

        public string TableName
        {
            get
            {
                // Fixed name returned for every instance, independent of any field value.
                return "tblEndorsement";
            }
        }

        public int ID
        {
            get
            {
                // Round-trips the key through its text form: an EndorsementID of 42 becomes "42"
                // and parses back to 42; result falls back to 0 only if the parse fails.
                int result = int.TryParse(EndorsementID.ToString(), out result) == true ? result : 0;
                return result;
            }
        }

        #endregion

        #region Primitive Properties
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int EndorsementID
        {
            get
            {
                return _endorsementID;
            }
            set
            {
                // An equal value returns early, so re-assigning the current key neither publishes,
                // checks tracking nor raises events.
                if (_endorsementID != value)
                {
                    // PublishChanged runs before the key check below, so it is reached even when
                    // that check then throws.
                    this.PublishChanged("EndorsementID", _endorsementID, value);
    
                    // The key may change only while tracking is off or the entity is Added; for
                    // example, an Unchanged entity with tracking enabled throws here and keeps its
                    // old key.
                    if (ChangeTracker.ChangeTrackingEnabled && ChangeTracker.State != global::FENRIZA.Domain.Core.Entities.ObjectState.Added)
                    {
                        throw new global::System.InvalidOperationException("The property 'EndorsementID' is part of the object's key and cannot be changed. Changes to key properties can only be made when the object is not being tracked or is in the Added state.");
                    }
                    // Unlike the other scalar setters, no original value is recorded with the
                    // tracker for the key.
                    _endorsementID = value;
                    OnPropertyChanged("EndorsementID");
                }
            }
        }
        private int _endorsementID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> XLoc
        {
            get
            {
                return _xLoc;
            }
            set
            {
                // Lifted comparison on Nullable<int>: null to null counts as equal and is skipped,
                // while null to 5 or 5 to null counts as a change.
                if (_xLoc != value)
                {
                    this.PublishChanged("XLoc", _xLoc, value);

        			// Records the value before it is overwritten, so this call must stay ahead of
        			// the assignment on the next line for the tracker to see the prior value.
        			ChangeTracker.RecordOriginalValue("XLoc", _xLoc);
                    _xLoc = value;
                    // Raised last, after the field holds the new value, so handlers reading XLoc
                    // see the update.
                    OnPropertyChanged("XLoc");
                }
            }
        }
        private global::System.Nullable<int> _xLoc;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> YLoc
        {
            get
            {
                return _yLoc;
            }
            set
            {
                if (_yLoc != value)
                {
                    this.PublishChanged("YLoc", _yLoc, value);

        			ChangeTracker.RecordOriginalValue("YLoc", _yLoc);
                    _yLoc = value;
                    OnPropertyChanged("YLoc");
                }
            }
        }
        private global::System.Nullable<int> _yLoc;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> FontSize
        {
            get
            {
                return _fontSize;
            }
            set
            {
                if (_fontSize != value)
                {
                    this.PublishChanged("FontSize", _fontSize, value);

        			ChangeTracker.RecordOriginalValue("FontSize", _fontSize);
                    _fontSize = value;
                    OnPropertyChanged("FontSize");
                }
            }
        }
        private global::System.Nullable<int> _fontSize;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string FontName
        {
            get
            {
                return _fontName;
            }
            set
            {
                // String != compares content rather than reference, so an equal string from
                // another source is a no-op; null and the empty string count as different.
                if (_fontName != value)
                {
                    this.PublishChanged("FontName", _fontName, value);

        			ChangeTracker.RecordOriginalValue("FontName", _fontName);
                    _fontName = value;
                    OnPropertyChanged("FontName");
                }
            }
        }
        private string _fontName;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string TextColor
        {
            get
            {
                return _textColor;
            }
            set
            {
                if (_textColor != value)
                {
                    this.PublishChanged("TextColor", _textColor, value);

        			ChangeTracker.RecordOriginalValue("TextColor", _textColor);
                    _textColor = value;
                    OnPropertyChanged("TextColor");
                }
            }
        }
        private string _textColor;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> AddWhiteSpace
        {
            get
            {
                return _addWhiteSpace;
            }
            set
            {
                // Nullable<bool> has three values, so going from null to false counts as a change
                // and is published and tracked.
                if (_addWhiteSpace != value)
                {
                    this.PublishChanged("AddWhiteSpace", _addWhiteSpace, value);

        			ChangeTracker.RecordOriginalValue("AddWhiteSpace", _addWhiteSpace);
                    _addWhiteSpace = value;
                    OnPropertyChanged("AddWhiteSpace");
                }
            }
        }
        private global::System.Nullable<bool> _addWhiteSpace;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> PreserveOriginalImageDimensions
        {
            get
            {
                return _preserveOriginalImageDimensions;
            }
            set
            {
                if (_preserveOriginalImageDimensions != value)
                {
                    this.PublishChanged("PreserveOriginalImageDimensions", _preserveOriginalImageDimensions, value);

        			ChangeTracker.RecordOriginalValue("PreserveOriginalImageDimensions", _preserveOriginalImageDimensions);
                    _preserveOriginalImageDimensions = value;
                    OnPropertyChanged("PreserveOriginalImageDimensions");
                }
            }
        }
        private global::System.Nullable<bool> _preserveOriginalImageDimensions;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string PageSideToApplyAnnotation
        {
            get
            {
                return _pageSideToApplyAnnotation;
            }
            set
            {
                if (_pageSideToApplyAnnotation != value)
                {
                    this.PublishChanged("PageSideToApplyAnnotation", _pageSideToApplyAnnotation, value);

        			ChangeTracker.RecordOriginalValue("PageSideToApplyAnnotation", _pageSideToApplyAnnotation);
                    _pageSideToApplyAnnotation = value;
                    OnPropertyChanged("PageSideToApplyAnnotation");
                }
            }
        }
        private string _pageSideToApplyAnnotation;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string AnnotationTextDirection
        {
            get
            {
                return _annotationTextDirection;
            }
            set
            {
                if (_annotationTextDirection != value)
                {
                    this.PublishChanged("AnnotationTextDirection", _annotationTextDirection, value);

        			ChangeTracker.RecordOriginalValue("AnnotationTextDirection", _annotationTextDirection);
                    _annotationTextDirection = value;
                    OnPropertyChanged("AnnotationTextDirection");
                }
            }
        }
        private string _annotationTextDirection;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Code
        {
            get
            {
                return _code;
            }
            set
            {
                if (_code != value)
                {
                    this.PublishChanged("Code", _code, value);

        			ChangeTracker.RecordOriginalValue("Code", _code);
                    _code = value;
                    OnPropertyChanged("Code");
                }
            }
        }
        private string _code;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID
        {
            get
            {
                return _createByUserID;
            }
            set
            {
                if (_createByUserID != value)
                {
                    this.PublishChanged("CreateByUserID", _createByUserID, value);

        			ChangeTracker.RecordOriginalValue("CreateByUserID", _createByUserID);
                    _createByUserID = value;
                    OnPropertyChanged("CreateByUserID");
                }
            }
        }
        private global::System.Nullable<int> _createByUserID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate
        {
            get 
            {
                // A never-set CreateDate reads as the current local time, computed anew at each
                // read, so two reads can differ while the field itself stays null.
                return _createDate==null ? DateTime.Now : _createDate;
            }
            set
            {
                // Compares the stored field, not the getter's fallback: setting null while the
                // field is null is a no-op, and setting any date on a null field counts as a
                // change.
                if (_createDate != value)
                {
                    this.PublishChanged("CreateDate", _createDate, value);

        			ChangeTracker.RecordOriginalValue("CreateDate", _createDate);
                    _createDate = value;
                    OnPropertyChanged("CreateDate");
                }
            }
        }
        private global::System.Nullable<global::System.DateTime> _createDate;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID
        {
            get
            {
                return _modifyByUserID;
            }
            set
            {
                if (_modifyByUserID != value)
                {
                    this.PublishChanged("ModifyByUserID", _modifyByUserID, value);

        			ChangeTracker.RecordOriginalValue("ModifyByUserID", _modifyByUserID);
                    _modifyByUserID = value;
                    OnPropertyChanged("ModifyByUserID");
                }
            }
        }
        private global::System.Nullable<int> _modifyByUserID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate
        {
            get
            {
                // Same fallback as CreateDate: a null field reads as the current local time on
                // each access.
                return _modifyDate==null ? DateTime.Now : _modifyDate;
            }
            set
            {
                if (_modifyDate != value)
                {
                    this.PublishChanged("ModifyDate", _modifyDate, value);

        			ChangeTracker.RecordOriginalValue("ModifyDate", _modifyDate);
                    _modifyDate = value;
                    OnPropertyChanged("ModifyDate");
                }
            }
        }
        private global::System.Nullable<global::System.DateTime> _modifyDate;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string EndorsementText
        {
            get
            {
                return _endorsementText;
            }
            set
            {
                if (_endorsementText != value)
                {
                    this.PublishChanged("EndorsementText", _endorsementText, value);

        			ChangeTracker.RecordOriginalValue("EndorsementText", _endorsementText);
                    _endorsementText = value;
                    OnPropertyChanged("EndorsementText");
                }
            }
        }
        private string _endorsementText;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> Enabled
        {
            get
            {
                return _enabled;
            }
            set
            {
                if (_enabled != value)
                {
                    this.PublishChanged("Enabled", _enabled, value);

        			ChangeTracker.RecordOriginalValue("Enabled", _enabled);
                    _enabled = value;
                    OnPropertyChanged("Enabled");
                }
            }
        }
        private global::System.Nullable<bool> _enabled;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<short> SpecialUseCode
        {
            get
            {
                return _specialUseCode;
            }
            set
            {
                // Nullable<short> compares by value, so replacing 3 with 3 skips all
                // notifications.
                if (_specialUseCode != value)
                {
                    this.PublishChanged("SpecialUseCode", _specialUseCode, value);

        			ChangeTracker.RecordOriginalValue("SpecialUseCode", _specialUseCode);
                    _specialUseCode = value;
                    OnPropertyChanged("SpecialUseCode");
                }
            }
        }
        private global::System.Nullable<short> _specialUseCode;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> SequenceNumber
        {
            get
            {
                return _sequenceNumber;
            }
            set
            {
                if (_sequenceNumber != value)
                {
                    this.PublishChanged("SequenceNumber", _sequenceNumber, value);

        			ChangeTracker.RecordOriginalValue("SequenceNumber", _sequenceNumber);
                    _sequenceNumber = value;
                    OnPropertyChanged("SequenceNumber");
                }
            }
        }
        private global::System.Nullable<int> _sequenceNumber;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<int> AnnotationImagePartyID
        {
            get
            {
                return _annotationImagePartyID;
            }
            set
            {
                if (_annotationImagePartyID != value)
                {
                    this.PublishChanged("AnnotationImagePartyID", _annotationImagePartyID, value);

        			ChangeTracker.RecordOriginalValue("AnnotationImagePartyID", _annotationImagePartyID);
                    _annotationImagePartyID = value;
                    OnPropertyChanged("AnnotationImagePartyID");
                }
            }
        }
        private global::System.Nullable<int> _annotationImagePartyID;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<decimal> AnnotationImageHeight
        {
            get
            {
                return _annotationImageHeight;
            }
            set
            {
                // Decimal equality ignores trailing zeros, so 1.0 replacing 1.00 counts as equal
                // and nothing is published or recorded.
                if (_annotationImageHeight != value)
                {
                    this.PublishChanged("AnnotationImageHeight", _annotationImageHeight, value);

        			ChangeTracker.RecordOriginalValue("AnnotationImageHeight", _annotationImageHeight);
                    _annotationImageHeight = value;
                    OnPropertyChanged("AnnotationImageHeight");
                }
            }
        }
        private global::System.Nullable<decimal> _annotationImageHeight;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string AnnotationImagePosition
        {
            get
            {
                return _annotationImagePosition;
            }
            set
            {
                if (_annotationImagePosition != value)
                {
                    this.PublishChanged("AnnotationImagePosition", _annotationImagePosition, value);

        			ChangeTracker.RecordOriginalValue("AnnotationImagePosition", _annotationImagePosition);
                    _annotationImagePosition = value;
                    OnPropertyChanged("AnnotationImagePosition");
                }
            }
        }
        private string _annotationImagePosition;
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Nullable<bool> StampFirstPageOnly
        {
            get
            {
                return _stampFirstPageOnly;
            }
            set
            {
                if (_stampFirstPageOnly != value)
                {
                    this.PublishChanged("StampFirstPageOnly", _stampFirstPageOnly, value);

        			ChangeTracker.RecordOriginalValue("StampFirstPageOnly", _stampFirstPageOnly);
                    _stampFirstPageOnly = value;
                    OnPropertyChanged("StampFirstPageOnly");
                }
            }
        }
        private global::System.Nullable<bool> _stampFirstPageOnly;

        #endregion
    
        #region Navigation Properties
    
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::FENRIZA.Domain.Core.Entities.TrackableCollection<cDocumentEndorsement> DocumentEndorsements
        {
            get
            {
                // Created lazily on first read, with the fixup handler attached at the same
                // moment, so items added through this instance get their back-reference set.
                if (_documentEndorsements == null)
                {
                    _documentEndorsements = new global::FENRIZA.Domain.Core.Entities.TrackableCollection<cDocumentEndorsement>();
                	_documentEndorsements.CollectionChanged += FixupDocumentEndorsements;
                }
                return _documentEndorsements;
            }
            set
            {
                // Assigning the collection instance already held is ignored before the tracking
                // check, so it never throws.
                if (!ReferenceEquals(_documentEndorsements, value))
                {
                	// A different collection may be assigned only while
                	// ChangeTracker.ChangeTrackingEnabled is false.
                	if (ChangeTracker.ChangeTrackingEnabled)
                	{
                		throw new InvalidOperationException("Cannot set the FixupChangeTrackingCollection when ChangeTracking is enabled");
                	}

                    // Detaches the fixup from the outgoing collection so later edits to it no
                    // longer touch this entity.
                    if (_documentEndorsements != null)
                    {
           				_documentEndorsements.CollectionChanged -= FixupDocumentEndorsements;
                    }
                		_documentEndorsements = value;
                    // A null value is stored as is; the next read of the getter then builds a new
                    // empty collection.
                    if (_documentEndorsements != null)
                    {
                   		_documentEndorsements.CollectionChanged += FixupDocumentEndorsements;
                    }
                    // The swap itself raises no CollectionChanged, so items already inside the new
                    // collection do not get their Endorsement back-reference set here.
                    OnNavigationPropertyChanged("DocumentEndorsements");
                }
            }
        }
        private global::FENRIZA.Domain.Core.Entities.TrackableCollection<cDocumentEndorsement> _documentEndorsements;
    
        #endregion

        #region ChangeTracking
        
        /// <summary>
        /// Called by every scalar setter after its field holds the new value.
        /// </summary>
        protected virtual void OnPropertyChanged(String propertyName)
        {
            // Added and Deleted are kept as they are; any other state, such as Unchanged, becomes
            // Modified after a scalar change. Reading ChangeTracker here creates a tracker if none
            // exists.
            if (ChangeTracker.State != global::FENRIZA.Domain.Core.Entities.ObjectState.Added && ChangeTracker.State != global::FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
            {
                ChangeTracker.State = global::FENRIZA.Domain.Core.Entities.ObjectState.Modified;
            }
            // The event is raised only when at least one handler is subscribed.
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    
        /// <summary>
        /// Raises the same event as OnPropertyChanged but leaves the tracker state untouched, so
        /// replacing the collection does not mark the entity Modified.
        /// </summary>
        protected virtual void OnNavigationPropertyChanged(String propertyName)
        {
            if (_propertyChanged != null)
            {
                _propertyChanged(this, new global::System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    
        /// <summary>
        /// Explicit interface implementation: callers reach the event only through an
        /// INotifyPropertyChanged reference, and both accessors forward to the private delegate
        /// below.
        /// </summary>
        event global::System.ComponentModel.PropertyChangedEventHandler global::System.ComponentModel.INotifyPropertyChanged.PropertyChanged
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
        event global::System.ComponentModel.PropertyChangedEventHandler _propertyChanged;

    	[global::System.Runtime.Serialization.DataMemberAttribute()]
    	public global::FENRIZA.Domain.Core.Entities.ObjectChangeTracker ChangeTracker
        {
            get
            {
                // Created on first access with the state-change handler wired, so every setter and
                // fixup can rely on a non-null tracker.
                if (_changeTracker == null)
                {
                    _changeTracker = new global::FENRIZA.Domain.Core.Entities.ObjectChangeTracker();
        			_changeTracker.ObjectStateChanging += HandleObjectStateChanging;
                }
                return _changeTracker;
            }
            set
    		{
            	// Unhooks the handler from the previous tracker before swapping, so a replaced
            	// tracker moving to Deleted no longer clears this entity's collection.
            	if(_changeTracker != null)
            	{
               		_changeTracker.ObjectStateChanging -= HandleObjectStateChanging;
            	}
    				_changeTracker = value;
    			// Null is accepted and stored; the next get then creates a fresh tracker with the
    			// handler attached.
    			if(_changeTracker != null)
    			{
    				_changeTracker.ObjectStateChanging += HandleObjectStateChanging;
    			}
    		}
        }
        private global::FENRIZA.Domain.Core.Entities.ObjectChangeTracker _changeTracker;
    	
        /// <summary>
        /// Handler for the tracker's ObjectStateChanging event, attached in the ChangeTracker
        /// accessors.
        /// </summary>
        private void HandleObjectStateChanging(object sender, global::FENRIZA.Domain.Core.Entities.ObjectStateChangingEventArgs e)
        {
        	// Only a move to Deleted clears navigation; every other transition passes through
        	// unchanged.
        	if(e.NewState == global::FENRIZA.Domain.Core.Entities.ObjectState.Deleted)
        	{
        		ClearNavigationProperties();
        	}
        }
    
        /// <summary>
        /// True only between the OnDeserializing and OnDeserialized callbacks;
        /// FixupDocumentEndorsements checks it to skip work while the serializer fills the
        /// collection.
        /// </summary>
        protected bool IsDeserializing { get; private set; }
        
        [global::System.Runtime.Serialization.OnDeserializing()]
        public void OnDeserializingMethod(global::System.Runtime.Serialization.StreamingContext context)
        {
            IsDeserializing = true;
        }
        
        [global::System.Runtime.Serialization.OnDeserialized()]
        public void OnDeserializedMethod(global::System.Runtime.Serialization.StreamingContext context)
        {
            IsDeserializing = false;
            // Tracking is switched on once the object is fully read; reading ChangeTracker here
            // creates a tracker if none was deserialized.
            ChangeTracker.ChangeTrackingEnabled = true;
        }
    
        protected virtual void ClearNavigationProperties()
        {
            // Goes through the DocumentEndorsements getter, so a null collection is first created;
            // any CollectionChanged notification the clear raises is handled by
            // FixupDocumentEndorsements.
            DocumentEndorsements.Clear();
        }
        #endregion
    
        #region Association Fixup
        
        private void FixupDocumentEndorsements(object sender, global::System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // While IsDeserializing is true, added or removed items are left untouched and nothing
            // is recorded with the tracker.
            if (IsDeserializing)
            {
                return;
            }
        
            // NewItems is null on notifications that carry no added items, so this block is then
            // skipped.
            if (e.NewItems != null)
            {
                foreach (global::Benchmark.Domain.MainModule.Entities.cDocumentEndorsement item in e.NewItems)
                {
                    // The back-reference is set first, whether or not tracking is enabled on this
                    // entity.
                    item.Endorsement = this;
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
            			// An untracked item joining a tracked parent starts tracking, so both ends
            			// of the link record later changes.
            			if (!item.ChangeTracker.ChangeTrackingEnabled)
            			{
                			((global::FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker)(item)).StartTracking();
            			}
                        // Recorded under the collection's name so the tracker can report this item
                        // as added to DocumentEndorsements.
                        ChangeTracker.RecordAdditionToCollectionProperties("DocumentEndorsements", item);
                    }
                }
            }
            
            if (e.OldItems != null)
            {
                foreach (global::Benchmark.Domain.MainModule.Entities.cDocumentEndorsement item in e.OldItems)
                {
                    // The back-reference is cleared only if it still points here; an item already
                    // moved to another endorsement keeps its new parent.
                    if (ReferenceEquals(item.Endorsement, this))
                    {
                        item.Endorsement = null;
                    }
                    if (ChangeTracker.ChangeTrackingEnabled)
                    {
            			// Removal is recorded whenever tracking is on, even when the
            			// back-reference was left in place above.
            			ChangeTracker.RecordRemovalFromCollectionProperties("DocumentEndorsements", item);
                    }
                }
            }
        }
        
        #endregion

        public string ParentTableName
        {
        	get
        	{
            	// Always null for this entity; the setter below discards whatever is assigned.
            	return null ;
        	}
        	set
        	{
        	}
        }
    
        public int? ParentTableID
        {
        	get
        	{
    	    	// Always 0 even though the type is nullable; assigned values are discarded, so
    	    	// callers never read back what they set.
    	    	return 0 ;
        	}
            set
            {
            }
        }
    }
}
