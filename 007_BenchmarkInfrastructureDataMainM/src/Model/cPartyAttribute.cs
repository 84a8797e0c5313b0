/*
 * Holds one party attribute entity for the Entity Framework object layer. It has an integer key,
 * two nullable integer IDs, thirty text slots, twenty slots each of nullable date, decimal,
 * integer and boolean values, the CreateByUserID/CreateDate/ModifyByUserID/ModifyDate fields, and
 * two navigation references. Each scalar property keeps its value in a private field and sends
 * writes through the base class pair: ReportPropertyChanging before the assignment and
 * ReportPropertyChanged after it. This lets an attached context record original and current
 * values. Navigation properties keep no field and go through the relationship manager by
 * relationship and role name. Only the key setter skips notifications when the value is unchanged.
 */
using System;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Serializable()]
    [global::System.Data.Objects.DataClasses.EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cPartyAttribute")]
    [global::System.Runtime.Serialization.DataContractAttribute(IsReference=true)]
    public class cPartyAttribute : global::System.Data.Objects.DataClasses.EntityObject
    {
        #region Factory Method
    
        /// <summary>
        /// Create a new cPartyAttribute object.
        /// </summary>
        /// <param name="partyAttributeID">Initial value of the PartyAttributeID property.</param>
        public static cPartyAttribute CreatecPartyAttribute(int partyAttributeID)
        {
            // Builds the entity with only the key set. The object initializer runs the
            // PartyAttributeID setter, and the field starts at 0. So CreatecPartyAttribute(7)
            // passes the inequality check and raises both change notifications, while
            // CreatecPartyAttribute(0) skips them. Every other scalar keeps its default, which is
            // null for the nullable and string members. No relationship is set, and the object is
            // not attached to any context here.
            return new cPartyAttribute()
            {
                PartyAttributeID = partyAttributeID
            };
        }

        #endregion
        #region Primitive Properties
        
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public int PartyAttributeID
        {
            get
            {
                // Returns the stored key without touching the change tracker. An instance built
                // with the parameterless constructor reports 0 until the setter or the factory
                // assigns a value.
                return _PartyAttributeID;
            }
            set
            {
                // Unlike every other setter in this class, the key setter compares first.
                // Assigning 12 when the field already holds 12 sends no notifications and leaves
                // the field alone. Assigning 13 runs the full changing, store and changed
                // sequence.
                if (_PartyAttributeID != value)
                {
                    // Raised before the field is overwritten, so the change tracker can still read
                    // the old key value. The string must match the property name in the model,
                    // because the tracker finds the member by it.
                    this.ReportPropertyChanging("PartyAttributeID");
                    // For a non-nullable int, SetValidValue returns the same value. Any int,
                    // including negatives and 0, is stored as given, with no range check here.
                    _PartyAttributeID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                    // Raised only after the new key is in the field, so listeners that read the
                    // property see the updated value.
                    this.ReportPropertyChanged("PartyAttributeID");
                }
            }
        }
        /// <summary>
        /// Backing store for the entity key. It holds 0 on a fresh instance, which is why the
        /// factory's initializer skips notifications for a key of 0.
        /// </summary>
        private int _PartyAttributeID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> PartyID
        {
            get
            {
                // Returns the stored value directly. Null means nothing has been stored, and the
                // getter does not read it from the Party navigation property.
                return _PartyID;
            }
            set
            {
                // No equality check comes before this call. Writing the current value again, for
                // example 4 over 4, still reports a change. The changing call comes first so the
                // old value can be captured.
                this.ReportPropertyChanging("PartyID");
                // SetValidValue returns a nullable int unchanged, so null and any integer are both
                // accepted. Null and 0 stay distinct values.
                _PartyID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PartyID");
            }
        }
        /// <summary>
        /// Null on a new instance. Nothing in this class copies values between this field and the
        /// Party reference, so code that sets one must decide whether to set the other.
        /// </summary>
        private Nullable<int> _PartyID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> PartyNameID
        {
            get
            {
                // Reads the backing field as it is. The getter never consults PartyName or
                // PartyNameReference.
                return _PartyNameID;
            }
            set
            {
                // Announces the change before the store. The name passed here must stay identical
                // to the property name, or the tracker cannot find the member it is told about.
                this.ReportPropertyChanging("PartyNameID");
                // Null clears the value. SetValidValue leaves a nullable int as it is, so no check
                // against related party name rows happens here.
                _PartyNameID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PartyNameID");
            }
        }
        /// <summary>
        /// Starts as null. It is separate from the PartyName navigation property, which keeps no
        /// field of its own in this class.
        /// </summary>
        private Nullable<int> _PartyNameID;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text1
        {
            get
            {
                return _Text1;
            }
            set
            {
                // Text setters have no equality check, so writing "abc" over "abc" still raises
                // this call and the changed call below. Calling it first lets the tracker keep the
                // prior string as the original value.
                this.ReportPropertyChanging("Text1");
                // The true argument tells SetValidValue that null is allowed. Clearing the text
                // with null therefore stores null instead of raising the constraint exception used
                // for non-nullable strings.
                _Text1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text1");
            }
        }
        /// <summary>
        /// Null until assigned, because the factory sets no text slot.
        /// </summary>
        private string _Text1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text2
        {
            get
            {
                // Returns the stored reference. Strings are immutable, so callers cannot alter the
                // entity's value through it.
                return _Text2;
            }
            set
            {
                this.ReportPropertyChanging("Text2");
                // An empty string is stored as an empty string, not turned into null, so "" and
                // null remain different values.
                _Text2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text2");
            }
        }
        /// <summary>
        /// Written only by the setter above within this class, so every change to it passes through
        /// the notification pair.
        /// </summary>
        private string _Text2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text3
        {
            get
            {
                return _Text3;
            }
            set
            {
                // The literal "Text3" must match the property name exactly, because the tracker
                // uses it to find which member is changing.
                this.ReportPropertyChanging("Text3");
                // No trimming or length check is applied, so leading and trailing spaces reach the
                // field unchanged.
                _Text3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text3");
            }
        }
        private string _Text3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text4
        {
            get
            {
                return _Text4;
            }
            set
            {
                // Like every scalar setter after the key, this one reports unconditionally.
                // Callers that do not want Text4 reported as changed must compare before
                // assigning.
                this.ReportPropertyChanging("Text4");
                _Text4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                // Comes after the store so that a PropertyChanged listener reading Text4 gets the
                // new string, not the old one.
                this.ReportPropertyChanged("Text4");
            }
        }
        /// <summary>
        /// Null on a fresh instance. The getter returns it without any conversion.
        /// </summary>
        private string _Text4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text5
        {
            get
            {
                return _Text5;
            }
            set
            {
                // The DataMember attribute sits on the property, not the field, so data contract
                // deserialization writes through this setter and triggers this notification pair.
                this.ReportPropertyChanging("Text5");
                // Same nullable-string rule as the other text slots. Null, "", and any longer
                // string are all stored exactly as passed.
                _Text5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text5");
            }
        }
        private string _Text5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text6
        {
            get
            {
                // No fallback value is substituted, so an unset Text6 reads as null and callers
                // must handle that.
                return _Text6;
            }
            set
            {
                // Changing is reported first and the assignment follows. Reversing the order would
                // hand the tracker the new value as the original one.
                this.ReportPropertyChanging("Text6");
                _Text6 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text6");
            }
        }
        /// <summary>
        /// Backing field for Text6. It is never read or written by any other member of this class.
        /// </summary>
        private string _Text6;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text7
        {
            get
            {
                return _Text7;
            }
            set
            {
                // Assigning a string equal to the current one still reports a change, because
                // there is no comparison before this call.
                this.ReportPropertyChanging("Text7");
                // The string is stored by reference as passed. There is no case folding or
                // normalisation.
                _Text7 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text7");
            }
        }
        private string _Text7;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text8
        {
            get
            {
                return _Text8;
            }
            set
            {
                // The property name string ties this notification to Text8 in the model. Copying
                // this setter to make a new slot requires changing all three name literals
                // together.
                this.ReportPropertyChanging("Text8");
                // Passing null is legal here because the nullable flag is true, which matches
                // IsNullable=true on the attribute above.
                _Text8 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text8");
            }
        }
        /// <summary>
        /// Starts as null. Only the setter writes it.
        /// </summary>
        private string _Text8;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text9
        {
            get
            {
                return _Text9;
            }
            set
            {
                // Fired before the assignment whatever the incoming value is, including null over
                // null.
                this.ReportPropertyChanging("Text9");
                // A whitespace-only string is kept as it is, because nothing here checks for blank
                // values.
                _Text9 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text9");
            }
        }
        private string _Text9;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text10
        {
            get
            {
                // Returns exactly what the setter last stored, or null if it has never been set.
                return _Text10;
            }
            set
            {
                // With an attached context this call lets the tracker capture the old Text10
                // value. The changed call afterwards completes the report.
                this.ReportPropertyChanging("Text10");
                _Text10 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text10");
            }
        }
        /// <summary>
        /// Backing field for Text10. It has no initializer, so it is null at construction.
        /// </summary>
        private string _Text10;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text11
        {
            get
            {
                return _Text11;
            }
            set
            {
                // Unconditional notification. Setting Text11 to its current value still counts as
                // a change report.
                this.ReportPropertyChanging("Text11");
                // The flag true permits null, so clearing Text11 does not throw.
                _Text11 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text11");
            }
        }
        private string _Text11;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text12
        {
            get
            {
                // Returns the field. No lazy work or tracking happens on read.
                return _Text12;
            }
            set
            {
                this.ReportPropertyChanging("Text12");
                // No maximum length is enforced in this setter, whatever the column allows.
                _Text12 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                // Raised after the field holds the new string, so observers see the updated
                // Text12.
                this.ReportPropertyChanged("Text12");
            }
        }
        private string _Text12;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text13
        {
            get
            {
                return _Text13;
            }
            set
            {
                // The name literal must stay in step with the property name "Text13", or the
                // notification refers to a member the tracker does not know.
                this.ReportPropertyChanging("Text13");
                // An empty string stays empty and is not treated as null.
                _Text13 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text13");
            }
        }
        /// <summary>
        /// Null until set through the property.
        /// </summary>
        private string _Text13;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text14
        {
            get
            {
                return _Text14;
            }
            set
            {
                // Reported before the store so the old Text14 remains readable to the tracker
                // during the call.
                this.ReportPropertyChanging("Text14");
                // Strings pass through unchanged, including embedded line breaks or trailing
                // spaces.
                _Text14 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text14");
            }
        }
        private string _Text14;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text15
        {
            get
            {
                // The getter has no side effects and can be read repeatedly without reporting
                // anything.
                return _Text15;
            }
            set
            {
                // No equality guard: writing "x" twice in a row produces two changing/changed
                // pairs.
                this.ReportPropertyChanging("Text15");
                _Text15 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text15");
            }
        }
        /// <summary>
        /// Default null. The factory leaves it unset.
        /// </summary>
        private string _Text15;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text16
        {
            get
            {
                return _Text16;
            }
            set
            {
                // Deserialization through the data contract also runs this line, because the
                // DataMember attribute is on the property.
                this.ReportPropertyChanging("Text16");
                // Because the flag is true, null is a valid stored value for Text16.
                _Text16 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text16");
            }
        }
        private string _Text16;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text17
        {
            get
            {
                // Reads the backing field directly without any conversion.
                return _Text17;
            }
            set
            {
                // Reported unconditionally before the assignment, like the other text slots.
                this.ReportPropertyChanging("Text17");
                // Any string, including "", is accepted and kept as passed.
                _Text17 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text17");
            }
        }
        private string _Text17;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text18
        {
            get
            {
                // Returns null until something assigns Text18.
                return _Text18;
            }
            set
            {
                // The literal passed here names the member being changed and must equal "Text18"
                // for the tracker to find it.
                this.ReportPropertyChanging("Text18");
                // SetValidValue with the true flag returns the string itself, so null does not
                // throw.
                _Text18 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text18");
            }
        }
        private string _Text18;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text19
        {
            get
            {
                // The getter only returns the field and raises no notification.
                return _Text19;
            }
            set
            {
                // Calling the setter with the current value still reports a change, because no
                // comparison is made.
                this.ReportPropertyChanging("Text19");
                _Text19 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text19");
            }
        }
        /// <summary>
        /// Backing field, null on a fresh instance.
        /// </summary>
        private string _Text19;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text20
        {
            get
            {
                return _Text20;
            }
            set
            {
                // Reporting the change before storing lets the tracker read the previous Text20 as
                // the original value.
                this.ReportPropertyChanging("Text20");
                // No trimming, so "  a  " is stored with its spaces.
                _Text20 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                // Completes the pair after the store. Listeners reading Text20 now get the new
                // value.
                this.ReportPropertyChanged("Text20");
            }
        }
        private string _Text20;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date1
        {
            get
            {
                // Returns a copy of the nullable DateTime, because it is a value type. Changing
                // the returned value does not alter the entity.
                return _Date1;
            }
            set
            {
                // Date setters also report without checking for equality, so assigning the same
                // instant again still sends both notifications.
                this.ReportPropertyChanging("Date1");
                // SetValidValue returns a nullable DateTime unchanged. The Kind (local, UTC or
                // unspecified) and the time of day are kept as given.
                _Date1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date1");
            }
        }
        /// <summary>
        /// Null until a date is assigned. The factory does not set it.
        /// </summary>
        private Nullable<global::System.DateTime> _Date1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date2
        {
            get
            {
                // The getter never substitutes a default date, so an unset Date2 reads as null.
                return _Date2;
            }
            set
            {
                // Raised before the assignment so the previous Date2 is still the current value
                // while the tracker records it.
                this.ReportPropertyChanging("Date2");
                // No range check runs here, so DateTime.MinValue is stored as given.
                _Date2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date2");
            }
        }
        private Nullable<global::System.DateTime> _Date2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date3
        {
            get
            {
                // Returns the stored nullable date as it is.
                return _Date3;
            }
            set
            {
                // The string "Date3" must match the property name for the tracker to locate the
                // member.
                this.ReportPropertyChanging("Date3");
                // Null clears the date. Any non-null value is kept with its full precision.
                _Date3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date3");
            }
        }
        /// <summary>
        /// Backing field, written only by the setter within this class.
        /// </summary>
        private Nullable<global::System.DateTime> _Date3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date4
        {
            get
            {
                return _Date4;
            }
            set
            {
                // Notifications fire even when the new date equals the old one, because there is
                // no comparison.
                this.ReportPropertyChanging("Date4");
                // No time zone conversion happens here. A UTC value stays UTC and a local value
                // stays local.
                _Date4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date4");
            }
        }
        /// <summary>
        /// Starts as null.
        /// </summary>
        private Nullable<global::System.DateTime> _Date4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date5
        {
            get
            {
                return _Date5;
            }
            set
            {
                // Because the DataMember attribute is on the property, deserializing runs this
                // setter and these notifications.
                this.ReportPropertyChanging("Date5");
                // SetValidValue passes the nullable date through without validation.
                _Date5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date5");
            }
        }
        private Nullable<global::System.DateTime> _Date5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date6
        {
            get
            {
                // The getter reports nothing to the tracker and only returns the field.
                return _Date6;
            }
            set
            {
                // Changing comes first so an attached context can capture the prior Date6 as its
                // original value.
                this.ReportPropertyChanging("Date6");
                // A date with a time component, for example 10:30, keeps that time and is not cut
                // to midnight.
                _Date6 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date6");
            }
        }
        /// <summary>
        /// Null by default.
        /// </summary>
        private Nullable<global::System.DateTime> _Date6;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date7
        {
            get
            {
                return _Date7;
            }
            set
            {
                // No guard on unchanged values, so assigning the current Date7 still produces a
                // changing/changed pair.
                this.ReportPropertyChanging("Date7");
                // Null is accepted and simply clears the stored date.
                _Date7 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date7");
            }
        }
        private Nullable<global::System.DateTime> _Date7;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date8
        {
            get
            {
                // Returns the value the setter last stored, or null if it was never set.
                return _Date8;
            }
            set
            {
                // The name literal must stay equal to "Date8" or the notification points at an
                // unknown member.
                this.ReportPropertyChanging("Date8");
                // No normalisation of the DateTime value is done here.
                _Date8 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date8");
            }
        }
        /// <summary>
        /// Default null. The factory leaves it unset.
        /// </summary>
        private Nullable<global::System.DateTime> _Date8;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date9
        {
            get
            {
                return _Date9;
            }
            set
            {
                // Reported before the store, after which the changed call confirms the new value.
                this.ReportPropertyChanging("Date9");
                // Any DateTime within the type's range is accepted unchanged.
                _Date9 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date9");
            }
        }
        private Nullable<global::System.DateTime> _Date9;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date10
        {
            get
            {
                // Reads the backing field without side effects.
                return _Date10;
            }
            set
            {
                // This setter reports unconditionally, like the other date slots.
                this.ReportPropertyChanging("Date10");
                // The date is stored exactly, including ticks below a second.
                _Date10 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date10");
            }
        }
        /// <summary>
        /// Backing field, null until set.
        /// </summary>
        private Nullable<global::System.DateTime> _Date10;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date11
        {
            get
            {
                return _Date11;
            }
            set
            {
                // Calling this before assigning lets the tracker read the old Date11.
                this.ReportPropertyChanging("Date11");
                // Passing null clears Date11. No exception is raised for null.
                _Date11 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date11");
            }
        }
        private Nullable<global::System.DateTime> _Date11;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date12
        {
            get
            {
                // The getter returns a copy of the value-type date, so callers cannot change the
                // entity through it.
                return _Date12;
            }
            set
            {
                // No equality test, so even identical dates trigger both notifications.
                this.ReportPropertyChanging("Date12");
                _Date12 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date12");
            }
        }
        /// <summary>
        /// Starts as null.
        /// </summary>
        private Nullable<global::System.DateTime> _Date12;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date13
        {
            get
            {
                return _Date13;
            }
            set
            {
                // The string "Date13" names the changing member and must match the property name.
                this.ReportPropertyChanging("Date13");
                // Stored as given, with no check that it is earlier or later than any other date
                // slot.
                _Date13 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date13");
            }
        }
        private Nullable<global::System.DateTime> _Date13;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date14
        {
            get
            {
                // Returns the field directly and never computes a date.
                return _Date14;
            }
            set
            {
                // Reported before assignment so the tracker still sees the previous value.
                this.ReportPropertyChanging("Date14");
                _Date14 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date14");
            }
        }
        /// <summary>
        /// Null on a new instance.
        /// </summary>
        private Nullable<global::System.DateTime> _Date14;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date15
        {
            get
            {
                return _Date15;
            }
            set
            {
                // Deserialization through the data contract also goes through this setter.
                this.ReportPropertyChanging("Date15");
                // Kind and time of day are preserved because SetValidValue leaves the value as
                // passed.
                _Date15 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date15");
            }
        }
        private Nullable<global::System.DateTime> _Date15;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date16
        {
            get
            {
                // The getter reports nothing and only returns what is stored.
                return _Date16;
            }
            set
            {
                // Unconditional report: assigning the same Date16 twice gives two notification
                // pairs.
                this.ReportPropertyChanging("Date16");
                _Date16 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date16");
            }
        }
        /// <summary>
        /// Backing field for Date16, null until set.
        /// </summary>
        private Nullable<global::System.DateTime> _Date16;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date17
        {
            get
            {
                return _Date17;
            }
            set
            {
                // Fired before the store so an attached context keeps the old Date17 as its
                // original value.
                this.ReportPropertyChanging("Date17");
                // Null is a valid value and clears the date.
                _Date17 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date17");
            }
        }
        private Nullable<global::System.DateTime> _Date17;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date18
        {
            get
            {
                // Returns null until a value is assigned.
                return _Date18;
            }
            set
            {
                // The literal must equal the property name "Date18" so the tracker can map it.
                this.ReportPropertyChanging("Date18");
                // No range or ordering checks are made on this date.
                _Date18 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date18");
            }
        }
        private Nullable<global::System.DateTime> _Date18;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date19
        {
            get
            {
                // Reads the field without any conversion.
                return _Date19;
            }
            set
            {
                // The changing call comes before the store, the changed call after it.
                this.ReportPropertyChanging("Date19");
                _Date19 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Date19");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<global::System.DateTime> _Date19;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<global::System.DateTime> Date20
        {
            get
            {
                return _Date20;
            }
            set
            {
                // Like every date setter, this one reports even when the value does not change.
                this.ReportPropertyChanging("Date20");
                // The passed DateTime, or null, is stored unchanged.
                _Date20 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                // Raised after the store, so observers reading Date20 see the new date.
                this.ReportPropertyChanged("Date20");
            }
        }
        private Nullable<global::System.DateTime> _Date20;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money1
        {
            get
            {
                // Returns a copy of the nullable decimal as stored. Null means unset, which is
                // different from 0m.
                return _Money1;
            }
            set
            {
                // Decimal setters have no equality check. Assigning 1.5m over 1.5m, or 1.50m over
                // 1.5m, still reports a change.
                this.ReportPropertyChanging("Money1");
                // SetValidValue returns the nullable decimal unchanged, so 10.125m keeps its three
                // decimal places and is not rounded here.
                _Money1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money1");
            }
        }
        /// <summary>
        /// Null until assigned. The factory does not set any money slot.
        /// </summary>
        private Nullable<decimal> _Money1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money2
        {
            get
            {
                // The getter returns the field without rounding or scaling.
                return _Money2;
            }
            set
            {
                // Reported before the assignment so the tracker can record the old Money2.
                this.ReportPropertyChanging("Money2");
                // Negative amounts such as -3.20m are accepted, because no sign check is made.
                _Money2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money2");
            }
        }
        private Nullable<decimal> _Money2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money3
        {
            get
            {
                // Reads the stored nullable decimal with no side effects.
                return _Money3;
            }
            set
            {
                // The name literal must match "Money3" for the tracker to find the member.
                this.ReportPropertyChanging("Money3");
                // The scale of the decimal is kept. 2.0m and 2.00m are stored as passed.
                _Money3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money3");
            }
        }
        /// <summary>
        /// Backing field, null on a fresh instance.
        /// </summary>
        private Nullable<decimal> _Money3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money4
        {
            get
            {
                return _Money4;
            }
            set
            {
                // No comparison is made, so writing the current amount again still sends both
                // notifications.
                this.ReportPropertyChanging("Money4");
                // Null clears the amount, and 0m stores a real zero.
                _Money4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money4");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<decimal> _Money4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money5
        {
            get
            {
                return _Money5;
            }
            set
            {
                // Deserialization runs this setter because the DataMember attribute is on the
                // property.
                this.ReportPropertyChanging("Money5");
                // No precision limit is applied in this setter.
                _Money5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money5");
            }
        }
        private Nullable<decimal> _Money5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money6
        {
            get
            {
                // Returns the stored value or null when unset.
                return _Money6;
            }
            set
            {
                // Changing first, store second, changed third: this order lets the tracker keep
                // the prior value as original.
                this.ReportPropertyChanging("Money6");
                // Any decimal value is accepted as it is.
                _Money6 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money6");
            }
        }
        /// <summary>
        /// Null until set.
        /// </summary>
        private Nullable<decimal> _Money6;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money7
        {
            get
            {
                return _Money7;
            }
            set
            {
                // Reported unconditionally, like the other money slots.
                this.ReportPropertyChanging("Money7");
                // No rounding: 0.3333m remains 0.3333m.
                _Money7 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money7");
            }
        }
        /// <summary>
        /// Backing field for Money7, written only by this setter within the class.
        /// </summary>
        private Nullable<decimal> _Money7;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money8
        {
            get
            {
                return _Money8;
            }
            set
            {
                // The literal "Money8" must stay in step with the property name.
                this.ReportPropertyChanging("Money8");
                // Null is accepted and stored as null, with no conversion to zero.
                _Money8 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money8");
            }
        }
        private Nullable<decimal> _Money8;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money9
        {
            get
            {
                // The getter performs no conversion and raises nothing.
                return _Money9;
            }
            set
            {
                // Assigning the same amount twice still produces two notification pairs.
                this.ReportPropertyChanging("Money9");
                _Money9 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money9");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<decimal> _Money9;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money10
        {
            get
            {
                return _Money10;
            }
            set
            {
                // Fired before the store so the previous Money10 is still readable during the
                // call.
                this.ReportPropertyChanging("Money10");
                // Negative, zero and positive amounts are all stored unchanged.
                _Money10 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money10");
            }
        }
        /// <summary>
        /// Null on a fresh instance.
        /// </summary>
        private Nullable<decimal> _Money10;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money11
        {
            get
            {
                return _Money11;
            }
            set
            {
                // No equality guard before this notification.
                this.ReportPropertyChanging("Money11");
                // The decimal keeps its scale and value. No currency formatting happens here.
                _Money11 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money11");
            }
        }
        private Nullable<decimal> _Money11;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money12
        {
            get
            {
                // Returns exactly what was last assigned.
                return _Money12;
            }
            set
            {
                // The property name passed must match "Money12" for the notification to refer to
                // the right member.
                this.ReportPropertyChanging("Money12");
                _Money12 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money12");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<decimal> _Money12;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money13
        {
            get
            {
                return _Money13;
            }
            set
            {
                // Reported before assigning, so the tracker records Money13's old value first.
                this.ReportPropertyChanging("Money13");
                // SetValidValue passes the nullable decimal through without validation.
                _Money13 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money13");
            }
        }
        private Nullable<decimal> _Money13;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money14
        {
            get
            {
                // Reading the property has no side effects.
                return _Money14;
            }
            set
            {
                // Reports a change even when the new amount equals the old one.
                this.ReportPropertyChanging("Money14");
                _Money14 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money14");
            }
        }
        /// <summary>
        /// Backing field, null by default.
        /// </summary>
        private Nullable<decimal> _Money14;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money15
        {
            get
            {
                return _Money15;
            }
            set
            {
                // Data contract deserialization goes through this setter because the DataMember
                // attribute is on the property.
                this.ReportPropertyChanging("Money15");
                // Null clears Money15, and any decimal is stored as given.
                _Money15 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money15");
            }
        }
        private Nullable<decimal> _Money15;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money16
        {
            get
            {
                // Returns null until set.
                return _Money16;
            }
            set
            {
                // The changing notification precedes the store, as in every scalar setter here.
                this.ReportPropertyChanging("Money16");
                _Money16 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money16");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<decimal> _Money16;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money17
        {
            get
            {
                return _Money17;
            }
            set
            {
                // The literal must equal "Money17", the name of this property.
                this.ReportPropertyChanging("Money17");
                // No range check, so decimal.MaxValue is stored as given.
                _Money17 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money17");
            }
        }
        private Nullable<decimal> _Money17;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money18
        {
            get
            {
                // The getter reads the field without rounding.
                return _Money18;
            }
            set
            {
                // No comparison with the current value is made before reporting.
                this.ReportPropertyChanging("Money18");
                _Money18 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money18");
            }
        }
        /// <summary>
        /// Null on a new instance.
        /// </summary>
        private Nullable<decimal> _Money18;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money19
        {
            get
            {
                return _Money19;
            }
            set
            {
                // Reported before the assignment so an attached context keeps the prior value.
                this.ReportPropertyChanging("Money19");
                // Amounts are stored as passed, including their trailing zeros in scale.
                _Money19 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Money19");
            }
        }
        private Nullable<decimal> _Money19;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<decimal> Money20
        {
            get
            {
                return _Money20;
            }
            set
            {
                // Unconditional notification, as in the other money slots.
                this.ReportPropertyChanging("Money20");
                // Null is a valid stored value.
                _Money20 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                // Raised after the store so listeners see the new Money20.
                this.ReportPropertyChanged("Money20");
            }
        }
        private Nullable<decimal> _Money20;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer1
        {
            get
            {
                // Returns the stored nullable int. Null and 0 are distinct, so callers should
                // check HasValue rather than compare with 0.
                return _Integer1;
            }
            set
            {
                // Integer setters have no equality check, so assigning 5 over 5 still sends both
                // notifications.
                this.ReportPropertyChanging("Integer1");
                // SetValidValue returns the nullable int unchanged. No arithmetic is done, so no
                // overflow can occur here.
                _Integer1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer1");
            }
        }
        /// <summary>
        /// Null until set. The factory does not set any integer slot.
        /// </summary>
        private Nullable<int> _Integer1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer2
        {
            get
            {
                // The getter returns the field without side effects.
                return _Integer2;
            }
            set
            {
                // Reported before storing so the tracker can read the previous Integer2.
                this.ReportPropertyChanging("Integer2");
                // Negative values such as -1 are accepted, because no range check is made.
                _Integer2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer2");
            }
        }
        private Nullable<int> _Integer2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer3
        {
            get
            {
                // Returns null until a value is assigned.
                return _Integer3;
            }
            set
            {
                // The literal "Integer3" must match the property name for the tracker to locate
                // the member.
                this.ReportPropertyChanging("Integer3");
                _Integer3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer3");
            }
        }
        /// <summary>
        /// Backing field, written only through the setter within this class.
        /// </summary>
        private Nullable<int> _Integer3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer4
        {
            get
            {
                return _Integer4;
            }
            set
            {
                // Unconditional report, so repeating the current value still notifies.
                this.ReportPropertyChanging("Integer4");
                // Any int from int.MinValue to int.MaxValue is stored unchanged.
                _Integer4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer4");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<int> _Integer4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer5
        {
            get
            {
                return _Integer5;
            }
            set
            {
                // The DataMember attribute is on the property, so deserializing writes through
                // here and raises these notifications.
                this.ReportPropertyChanging("Integer5");
                // Null clears the value, and 0 stores a real zero.
                _Integer5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer5");
            }
        }
        private Nullable<int> _Integer5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer6
        {
            get
            {
                // Reads the field directly and computes nothing.
                return _Integer6;
            }
            set
            {
                // Changing comes before the store so the tracker captures the original value.
                this.ReportPropertyChanging("Integer6");
                _Integer6 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer6");
            }
        }
        /// <summary>
        /// Null on a fresh instance.
        /// </summary>
        private Nullable<int> _Integer6;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer7
        {
            get
            {
                return _Integer7;
            }
            set
            {
                // No equality guard before this call.
                this.ReportPropertyChanging("Integer7");
                // The value is stored as given, with no lookup or validation against other tables.
                _Integer7 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer7");
            }
        }
        private Nullable<int> _Integer7;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer8
        {
            get
            {
                // Returns exactly what the setter last stored.
                return _Integer8;
            }
            set
            {
                // The property name literal must stay equal to "Integer8".
                this.ReportPropertyChanging("Integer8");
                _Integer8 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer8");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<int> _Integer8;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer9
        {
            get
            {
                return _Integer9;
            }
            set
            {
                // Reported before assigning, in the same order as every scalar setter here.
                this.ReportPropertyChanging("Integer9");
                // SetValidValue passes the nullable int through unchanged.
                _Integer9 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer9");
            }
        }
        private Nullable<int> _Integer9;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer10
        {
            get
            {
                // Reading Integer10 raises no notification.
                return _Integer10;
            }
            set
            {
                // Assigning the same number again still reports a change.
                this.ReportPropertyChanging("Integer10");
                _Integer10 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer10");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<int> _Integer10;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer11
        {
            get
            {
                return _Integer11;
            }
            set
            {
                // Fired before the field changes so the old Integer11 can be recorded.
                this.ReportPropertyChanging("Integer11");
                // Null and any integer are accepted.
                _Integer11 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer11");
            }
        }
        private Nullable<int> _Integer11;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer12
        {
            get
            {
                // Returns null until set.
                return _Integer12;
            }
            set
            {
                // The literal must match "Integer12" for the notification to refer to this
                // property.
                this.ReportPropertyChanging("Integer12");
                _Integer12 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer12");
            }
        }
        /// <summary>
        /// Backing field for Integer12.
        /// </summary>
        private Nullable<int> _Integer12;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer13
        {
            get
            {
                return _Integer13;
            }
            set
            {
                // No comparison with the stored value precedes this report.
                this.ReportPropertyChanging("Integer13");
                // Stored as given, with no clamping to any range.
                _Integer13 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer13");
            }
        }
        private Nullable<int> _Integer13;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer14
        {
            get
            {
                // The getter performs no conversion.
                return _Integer14;
            }
            set
            {
                // Changing first lets the tracker keep the pre-assignment value as original.
                this.ReportPropertyChanging("Integer14");
                _Integer14 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer14");
            }
        }
        /// <summary>
        /// Null on a new instance.
        /// </summary>
        private Nullable<int> _Integer14;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer15
        {
            get
            {
                return _Integer15;
            }
            set
            {
                // Deserialization writes through this setter because of the DataMember attribute
                // on the property.
                this.ReportPropertyChanging("Integer15");
                // Null clears Integer15.
                _Integer15 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer15");
            }
        }
        private Nullable<int> _Integer15;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer16
        {
            get
            {
                // Reads the field and nothing else.
                return _Integer16;
            }
            set
            {
                // Reports even when the value does not change.
                this.ReportPropertyChanging("Integer16");
                _Integer16 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer16");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<int> _Integer16;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer17
        {
            get
            {
                return _Integer17;
            }
            set
            {
                // The name literal "Integer17" ties this notification to the property.
                this.ReportPropertyChanging("Integer17");
                // Any int, including 0 and negatives, is stored unchanged.
                _Integer17 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer17");
            }
        }
        private Nullable<int> _Integer17;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer18
        {
            get
            {
                // Returns the last assigned value, or null.
                return _Integer18;
            }
            set
            {
                // Reported before storing, as in the other integer slots.
                this.ReportPropertyChanging("Integer18");
                _Integer18 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer18");
            }
        }
        /// <summary>
        /// Null until set.
        /// </summary>
        private Nullable<int> _Integer18;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer19
        {
            get
            {
                return _Integer19;
            }
            set
            {
                // Unconditional notification.
                this.ReportPropertyChanging("Integer19");
                // SetValidValue leaves the nullable int unchanged.
                _Integer19 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Integer19");
            }
        }
        private Nullable<int> _Integer19;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> Integer20
        {
            get
            {
                return _Integer20;
            }
            set
            {
                // Fired before the field is overwritten.
                this.ReportPropertyChanging("Integer20");
                // Null is accepted and simply clears Integer20.
                _Integer20 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                // Raised after the store so observers see the new Integer20.
                this.ReportPropertyChanged("Integer20");
            }
        }
        private Nullable<int> _Integer20;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean1
        {
            get
            {
                // Returns a three-state value: true, false or null. A test such as Boolean1 ==
                // true is false when the value is null.
                return _Boolean1;
            }
            set
            {
                // Boolean setters have no equality check, so assigning false over false still
                // reports a change.
                this.ReportPropertyChanging("Boolean1");
                // SetValidValue returns the nullable bool unchanged, so false and null stay
                // distinct.
                _Boolean1 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean1");
            }
        }
        /// <summary>
        /// Null until set. The factory does not set any boolean slot.
        /// </summary>
        private Nullable<bool> _Boolean1;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean2
        {
            get
            {
                // Reads the field directly. Null does not mean false.
                return _Boolean2;
            }
            set
            {
                // Reported before storing so the tracker can record the previous Boolean2.
                this.ReportPropertyChanging("Boolean2");
                // Null clears the flag back to its unset state.
                _Boolean2 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean2");
            }
        }
        private Nullable<bool> _Boolean2;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean3
        {
            get
            {
                // Returns null until a value is assigned.
                return _Boolean3;
            }
            set
            {
                // The literal "Boolean3" must match the property name for the tracker.
                this.ReportPropertyChanging("Boolean3");
                _Boolean3 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean3");
            }
        }
        /// <summary>
        /// Backing field for Boolean3, written only through the setter within this class.
        /// </summary>
        private Nullable<bool> _Boolean3;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean4
        {
            get
            {
                return _Boolean4;
            }
            set
            {
                // No guard on unchanged values, so repeating true still notifies.
                this.ReportPropertyChanging("Boolean4");
                // Any of the three states is stored as passed.
                _Boolean4 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean4");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<bool> _Boolean4;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean5
        {
            get
            {
                return _Boolean5;
            }
            set
            {
                // Deserialization writes through this setter because of the DataMember attribute
                // on the property.
                this.ReportPropertyChanging("Boolean5");
                // The value is stored without conversion, so null is not turned into false.
                _Boolean5 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean5");
            }
        }
        private Nullable<bool> _Boolean5;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean6
        {
            get
            {
                // The getter raises nothing and only returns the field.
                return _Boolean6;
            }
            set
            {
                // Changing precedes the store so the original value can be captured.
                this.ReportPropertyChanging("Boolean6");
                _Boolean6 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean6");
            }
        }
        /// <summary>
        /// Null on a fresh instance.
        /// </summary>
        private Nullable<bool> _Boolean6;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean7
        {
            get
            {
                return _Boolean7;
            }
            set
            {
                // Reports unconditionally, like the other boolean slots.
                this.ReportPropertyChanging("Boolean7");
                // Null is accepted and stored.
                _Boolean7 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean7");
            }
        }
        private Nullable<bool> _Boolean7;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean8
        {
            get
            {
                // Returns exactly what was last assigned.
                return _Boolean8;
            }
            set
            {
                // The literal must stay equal to "Boolean8".
                this.ReportPropertyChanging("Boolean8");
                _Boolean8 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean8");
            }
        }
        /// <summary>
        /// Null until set.
        /// </summary>
        private Nullable<bool> _Boolean8;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean9
        {
            get
            {
                return _Boolean9;
            }
            set
            {
                // Reported before assigning, in the same order as the other scalar setters.
                this.ReportPropertyChanging("Boolean9");
                // SetValidValue leaves the nullable bool unchanged.
                _Boolean9 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean9");
            }
        }
        private Nullable<bool> _Boolean9;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean10
        {
            get
            {
                // Callers reading Boolean10 must handle null as well as true and false.
                return _Boolean10;
            }
            set
            {
                // Assigning the current value again still sends both notifications.
                this.ReportPropertyChanging("Boolean10");
                _Boolean10 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean10");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<bool> _Boolean10;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean11
        {
            get
            {
                return _Boolean11;
            }
            set
            {
                // Fired before the store so the tracker still sees the old flag.
                this.ReportPropertyChanging("Boolean11");
                // True, false and null are all valid stored values.
                _Boolean11 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean11");
            }
        }
        private Nullable<bool> _Boolean11;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean12
        {
            get
            {
                // Reading the flag raises no notification.
                return _Boolean12;
            }
            set
            {
                // The name "Boolean12" passed here identifies the changing member.
                this.ReportPropertyChanging("Boolean12");
                _Boolean12 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean12");
            }
        }
        /// <summary>
        /// Backing field for Boolean12.
        /// </summary>
        private Nullable<bool> _Boolean12;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean13
        {
            get
            {
                return _Boolean13;
            }
            set
            {
                // No equality check precedes this call.
                this.ReportPropertyChanging("Boolean13");
                // Stored as passed, with no default applied when null.
                _Boolean13 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean13");
            }
        }
        private Nullable<bool> _Boolean13;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean14
        {
            get
            {
                // Returns null until set.
                return _Boolean14;
            }
            set
            {
                // Changing first keeps the pre-assignment value available as original.
                this.ReportPropertyChanging("Boolean14");
                _Boolean14 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean14");
            }
        }
        /// <summary>
        /// Null on a new instance.
        /// </summary>
        private Nullable<bool> _Boolean14;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean15
        {
            get
            {
                return _Boolean15;
            }
            set
            {
                // Deserialization runs through this setter and its notifications.
                this.ReportPropertyChanging("Boolean15");
                // Null clears Boolean15.
                _Boolean15 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean15");
            }
        }
        private Nullable<bool> _Boolean15;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean16
        {
            get
            {
                // Reads the field without side effects.
                return _Boolean16;
            }
            set
            {
                // Unconditional report, even for an unchanged flag.
                this.ReportPropertyChanging("Boolean16");
                _Boolean16 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean16");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private Nullable<bool> _Boolean16;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean17
        {
            get
            {
                return _Boolean17;
            }
            set
            {
                // The literal must match "Boolean17" for the notification to be mapped.
                this.ReportPropertyChanging("Boolean17");
                // Any of the three states is kept unchanged.
                _Boolean17 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean17");
            }
        }
        private Nullable<bool> _Boolean17;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean18
        {
            get
            {
                // Returns the stored three-state value.
                return _Boolean18;
            }
            set
            {
                // Reported before storing the new flag.
                this.ReportPropertyChanging("Boolean18");
                _Boolean18 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean18");
            }
        }
        /// <summary>
        /// Null until set.
        /// </summary>
        private Nullable<bool> _Boolean18;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean19
        {
            get
            {
                return _Boolean19;
            }
            set
            {
                // No comparison is made before notifying.
                this.ReportPropertyChanging("Boolean19");
                // SetValidValue passes the nullable bool through as it is.
                _Boolean19 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Boolean19");
            }
        }
        private Nullable<bool> _Boolean19;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<bool> Boolean20
        {
            get
            {
                return _Boolean20;
            }
            set
            {
                // Fired before the field changes, like every other scalar setter here.
                this.ReportPropertyChanging("Boolean20");
                // Null is accepted and stored.
                _Boolean20 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                // Raised after the store so listeners read the new Boolean20.
                this.ReportPropertyChanged("Boolean20");
            }
        }
        private Nullable<bool> _Boolean20;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public Nullable<int> CreateByUserID
        {
            get
            {
                // Returns the stored value. Nothing in this class fills it automatically, so it
                // stays null unless a caller sets it.
                return _CreateByUserID;
            }
            set
            {
                // No equality check, so assigning the same user ID again still reports a change.
                this.ReportPropertyChanging("CreateByUserID");
                // Any nullable int is accepted. No check against existing users is made here.
                _CreateByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }
        /// <summary>
        /// Null on a new instance. Neither the constructor nor the factory sets it.
        /// </summary>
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
                // Returns null until a caller assigns it. This class does not stamp the current
                // time.
                return _CreateDate;
            }
            set
            {
                // Reported before storing, so the tracker can keep the previous CreateDate.
                this.ReportPropertyChanging("CreateDate");
                // The DateTime is stored with its Kind and time of day as given. No conversion to
                // UTC happens here.
                _CreateDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }
        /// <summary>
        /// Backing field, null by default.
        /// </summary>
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
                // No member of this class updates ModifyByUserID when other properties change, so
                // callers must set it themselves.
                return _ModifyByUserID;
            }
            set
            {
                // Unconditional notification, in the same order as the other setters.
                this.ReportPropertyChanging("ModifyByUserID");
                // Null and any integer are stored unchanged.
                _ModifyByUserID = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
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
                // Returns the stored value. Writing other properties does not refresh ModifyDate.
                return _ModifyDate;
            }
            set
            {
                // Reported before the assignment so an attached context keeps the old ModifyDate
                // as original.
                this.ReportPropertyChanging("ModifyDate");
                // The date is stored exactly as passed, including its Kind.
                _ModifyDate = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private Nullable<global::System.DateTime> _ModifyDate;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text21
        {
            get
            {
                return _Text21;
            }
            set
            {
                // Text21 works the same way as Text1 to Text20. The changing call comes first and
                // there is no equality check.
                this.ReportPropertyChanging("Text21");
                // The true flag lets null through without a constraint exception.
                _Text21 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text21");
            }
        }
        /// <summary>
        /// Null until set.
        /// </summary>
        private string _Text21;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text22
        {
            get
            {
                // Returns the stored string or null.
                return _Text22;
            }
            set
            {
                // The literal "Text22" must match the property name for the tracker.
                this.ReportPropertyChanging("Text22");
                // Empty and whitespace strings are kept as passed.
                _Text22 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text22");
            }
        }
        /// <summary>
        /// Backing field for Text22.
        /// </summary>
        private string _Text22;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text23
        {
            get
            {
                return _Text23;
            }
            set
            {
                // Reported even when the new string equals the old one.
                this.ReportPropertyChanging("Text23");
                // No length limit or trimming is applied.
                _Text23 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text23");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private string _Text23;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text24
        {
            get
            {
                return _Text24;
            }
            set
            {
                // Changing before the store lets the tracker read the previous Text24.
                this.ReportPropertyChanging("Text24");
                // Null is a legal value because the nullable flag is true.
                _Text24 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text24");
            }
        }
        /// <summary>
        /// Null on a fresh instance.
        /// </summary>
        private string _Text24;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text25
        {
            get
            {
                return _Text25;
            }
            set
            {
                // Data contract deserialization also reaches this line, because the DataMember
                // attribute is on the property.
                this.ReportPropertyChanging("Text25");
                // The string is stored by reference as given.
                _Text25 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text25");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _Text25;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text26
        {
            get
            {
                return _Text26;
            }
            set
            {
                // No comparison precedes this call, so writing the same text twice reports twice.
                this.ReportPropertyChanging("Text26");
                // "" stays "" and null stays null.
                _Text26 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text26");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private string _Text26;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text27
        {
            get
            {
                return _Text27;
            }
            set
            {
                // The name "Text27" passed here must stay equal to the property name.
                this.ReportPropertyChanging("Text27");
                // SetValidValue with true returns the string itself, so null does not throw.
                _Text27 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text27");
            }
        }
        /// <summary>
        /// Backing field for Text27.
        /// </summary>
        private string _Text27;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text28
        {
            get
            {
                return _Text28;
            }
            set
            {
                // Reported before the assignment, as in every text slot.
                this.ReportPropertyChanging("Text28");
                // No normalisation of case or whitespace happens here.
                _Text28 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text28");
            }
        }
        /// <summary>
        /// Null until set.
        /// </summary>
        private string _Text28;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text29
        {
            get
            {
                return _Text29;
            }
            set
            {
                // The setter reports unconditionally, including null over null.
                this.ReportPropertyChanging("Text29");
                // Any string is accepted as passed.
                _Text29 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Text29");
            }
        }
        /// <summary>
        /// Default null.
        /// </summary>
        private string _Text29;
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Data.Objects.DataClasses.EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public string Text30
        {
            get
            {
                return _Text30;
            }
            set
            {
                // Last scalar setter in the class. It uses the same changing, store and changed
                // order as the others.
                this.ReportPropertyChanging("Text30");
                // Null is accepted because the nullable flag is true.
                _Text30 = global::System.Data.Objects.DataClasses.StructuralObject.SetValidValue(value, true);
                // Raised after the store so observers reading Text30 see the new value.
                this.ReportPropertyChanged("Text30");
            }
        }
        /// <summary>
        /// Null on a new instance.
        /// </summary>
        private string _Text30;

        #endregion

        #region Navigation Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyAttribute_tblParty", "cParty")]
        public cParty Party
        {
            get
            {
                // On each read, fetches the EntityReference for relationship
                // FK_tblPartyAttribute_tblParty and role cParty, then returns its Value. The
                // result is null when the reference holds no party. The relationship name and role
                // strings must match the model exactly.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblParty", "cParty").Value;
            }
            // Assigning a party sets the reference's Value, which relates this entity to that
            // party. Assigning null removes the relationship, unlike the PartyReference setter,
            // which ignores null. The XmlIgnore and SoapIgnore attributes keep this property out
            // of those serializers, while DataMember keeps it in data contract serialization.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblParty", "cParty").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cParty> PartyReference
        {
            get
            {
                // Returns the EntityReference object itself rather than the related party, so
                // callers can reach members such as Load and IsLoaded. Browsable(false) hides it
                // from designer property grids.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblParty", "cParty");
            }
            set
            {
                // A null value is ignored. A non-null one is passed to InitializeRelatedReference,
                // which attaches that reference object to this entity's relationship manager, for
                // example a reference rebuilt by data contract deserialization.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cParty>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblParty", "cParty", value);
                }
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Xml.Serialization.XmlIgnoreAttribute()]
        [global::System.Xml.Serialization.SoapIgnoreAttribute()]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        [global::System.Data.Objects.DataClasses.EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblPartyAttribute_tblPartyName", "cPartyName")]
        public cPartyName PartyName
        {
            get
            {
                // Works like Party, but for relationship FK_tblPartyAttribute_tblPartyName and
                // role cPartyName. It returns the related entity, or null when the reference holds
                // none.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPartyName>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblPartyName", "cPartyName").Value;
            }
            // Setting null clears the relationship to the party name. A non-null entity becomes
            // the related end. This does not write PartyNameID within this class.
            set
            {
                ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPartyName>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblPartyName", "cPartyName").Value = value;
            }
        }
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.ComponentModel.BrowsableAttribute(false)]
        [global::System.Runtime.Serialization.DataMemberAttribute()]
        public global::System.Data.Objects.DataClasses.EntityReference<cPartyName> PartyNameReference
        {
            get
            {
                // Returns the EntityReference for the party name relationship so callers can work
                // with the reference directly rather than its Value.
                return ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.GetRelatedReference<cPartyName>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblPartyName", "cPartyName");
            }
            set
            {
                // Only a non-null reference is passed on to InitializeRelatedReference. Assigning
                // null leaves the existing reference as it was, unlike the PartyName setter.
                if ((value != null))
                {
                    ((global::System.Data.Objects.DataClasses.IEntityWithRelationships)this).RelationshipManager.InitializeRelatedReference<cPartyName>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblPartyAttribute_tblPartyName", "cPartyName", value);
                }
            }
        }

        #endregion
    }
}
