/*
 * Maps one document record to an Entity Framework entity, cDocument, with an integer key, many
 * nullable columns, and a collection of related cDocumentEndorsement entities. Each scalar setter
 * wraps the field write between ReportPropertyChanging and ReportPropertyChanged and passes the
 * value through StructuralObject.SetValidValue. That lets the change tracker and any
 * PropertyChanging or PropertyChanged listeners see every assignment. CreatecDocument returns an
 * instance with only the key assigned, so every other column stays null until a caller sets it.
 * The endorsements collection has no backing field here; it is read from and attached to the
 * relationship manager that EntityObject supplies.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model {
    using System;
    using System.Data.Objects.DataClasses;
    using System.Runtime.Serialization;
    using System.Xml.Serialization;
    
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [EdmEntityTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="cDocument")]
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    public class cDocument : EntityObject {
        /// <summary>
        /// Create a new cDocument object.
        /// </summary>
        /// <param name="documentID">Initial value of the DocumentID property.</param>
        public static cDocument CreatecDocument(int documentID) {
            // Builds the entity through the parameterless constructor and assigns only the key, so
            // every nullable property, including both byte-array images, starts as null and no
            // navigation collection has been touched yet.
            cDocument TableMecdocument = new cDocument();
            // The key goes through the DocumentID setter, not the field, so its equality guard
            // applies. For CreatecDocument(42), the field is 0, 42 differs, and both notifications
            // fire. For CreatecDocument(0), the guard skips the notifications and the field keeps
            // its default 0.
            TableMecdocument.DocumentID = documentID;
            return TableMecdocument;
        }
        #region Primitive Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=true, IsNullable=false)]
        [DataMemberAttribute()]
        public int DocumentID {
            // Returns the backing field directly; a fresh instance reads 0 here until a key is
            // assigned.
            get {
                return _DocumentID;
            }
            set {
                // Only the key setter compares before writing, so assigning the current value
                // raises no notifications. Every other setter in this class notifies even when the
                // new value equals the old one.
                if ((_DocumentID != value)) {
                    // The changing call comes before the field write and the changed call after
                    // it, as EntityObject change tracking expects; reversing or dropping either
                    // call would leave the tracker out of step with the field.
                    this.ReportPropertyChanging("DocumentID");
                    // The key is a non-nullable int, so no null case can arise, and the int
                    // overload of SetValidValue takes no nullability flag.
                    this._DocumentID = StructuralObject.SetValidValue(value);
                    this.ReportPropertyChanged("DocumentID");
                }
            }
        }
        /// <summary>
        /// Holds the entity key; its default is 0 until the factory or the setter assigns a value.
        /// </summary>
        private int _DocumentID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string SourceTableName {
            // Returns the stored string unchanged, which may be null because the column is marked
            // nullable.
            get {
                return _SourceTableName;
            }
            set {
                // No equality check precedes the notifications, so writing the same string again
                // still reports a change for SourceTableName.
                this.ReportPropertyChanging("SourceTableName");
                // The true argument declares the column nullable and matches IsNullable=true on
                // the attribute, so null is accepted. With false, a null assignment would be
                // rejected instead of stored.
                this._SourceTableName = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("SourceTableName");
            }
        }
        /// <summary>
        /// Null until set; the class places no length or format rule on it, and an empty string is
        /// stored as given.
        /// </summary>
        private string _SourceTableName;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> SourceTableID {
            // Returns the nullable value as stored; HasValue is false until a number is assigned.
            get {
                return _SourceTableID;
            }
            set {
                // Unlike the string setters, this one needs no nullability flag, because
                // Nullable<int> already carries whether null is allowed.
                this.ReportPropertyChanging("SourceTableID");
                this._SourceTableID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("SourceTableID");
            }
        }
        /// <summary>
        /// Holds no value (HasValue false) on a new instance; reading .Value before assignment
        /// throws InvalidOperationException.
        /// </summary>
        private global::System.Nullable<int> _SourceTableID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DocumentShare {
            // Returns the stored share string as is; nothing here combines it with DocumentPath or
            // DocumentExtension.
            get {
                return _DocumentShare;
            }
            set {
                this.ReportPropertyChanging("DocumentShare");
                // Same nullable-string pattern as SourceTableName: null passes, and any string,
                // empty or not, is stored without trimming or checks.
                this._DocumentShare = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DocumentShare");
            }
        }
        private string _DocumentShare;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DocumentPath {
            // Returns the path exactly as last assigned; no normalization of separators or case
            // happens in this class.
            get {
                return _DocumentPath;
            }
            set {
                this.ReportPropertyChanging("DocumentPath");
                // Each of the share, path and extension setters raises its own pair of
                // notifications, so assigning all three produces three separate change reports.
                this._DocumentPath = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DocumentPath");
            }
        }
        /// <summary>
        /// Independent of _DocumentShare and _DocumentExtension; nothing keeps the three consistent
        /// with each other.
        /// </summary>
        private string _DocumentPath;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DocumentExtension {
            // Returns the extension text unchanged; no leading dot is added or removed here.
            get {
                return _DocumentExtension;
            }
            set {
                this.ReportPropertyChanging("DocumentExtension");
                // Accepts null through the true flag, matching the nullable attribute above.
                this._DocumentExtension = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DocumentExtension");
            }
        }
        /// <summary>
        /// Null until set, like the other nullable strings.
        /// </summary>
        private string _DocumentExtension;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public byte[] DocumentImage {
            get {
                // Unlike the scalar getters, this one passes the array through
                // StructuralObject.GetValidValue instead of returning the field. Changing bytes
                // inside a returned array raises no notification, so an edit is tracked only when
                // a whole array is assigned through the setter.
                return StructuralObject.GetValidValue(_DocumentImage);
            }
            set {
                this.ReportPropertyChanging("DocumentImage");
                // Replacing the array through this setter is what the change tracker sees; a null
                // array is accepted because of the true flag and the nullable attribute.
                this._DocumentImage = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DocumentImage");
            }
        }
        /// <summary>
        /// Null on a new instance; CreatecDocument does not allocate image data.
        /// </summary>
        private byte[] _DocumentImage;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> DocumentSequence {
            // Returns the stored sequence; no range check exists, so zero or negative values come
            // back exactly as assigned.
            get {
                return _DocumentSequence;
            }
            set {
                // Any int, or null, is accepted and reported; nothing here compares
                // DocumentSequence with PageSequence or PageCount.
                this.ReportPropertyChanging("DocumentSequence");
                this._DocumentSequence = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DocumentSequence");
            }
        }
        /// <summary>
        /// No value (HasValue false) until assigned.
        /// </summary>
        private global::System.Nullable<int> _DocumentSequence;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> PageSequence {
            // Returns the page sequence as stored, including null.
            get {
                return _PageSequence;
            }
            set {
                // As with DocumentSequence, no bounds are enforced, and the same value assigned
                // twice still raises two change reports.
                this.ReportPropertyChanging("PageSequence");
                this._PageSequence = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PageSequence");
            }
        }
        /// <summary>
        /// No value until set; independent of _PageCount.
        /// </summary>
        private global::System.Nullable<int> _PageSequence;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string OriginalDocumentShare {
            // The Original* properties repeat the share, path, extension and image set as separate
            // columns; this class never copies values between the two sets.
            get {
                return _OriginalDocumentShare;
            }
            set {
                this.ReportPropertyChanging("OriginalDocumentShare");
                // Nullable string pattern: the true flag lets null through.
                this._OriginalDocumentShare = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OriginalDocumentShare");
            }
        }
        /// <summary>
        /// Null until assigned; unrelated in code to _DocumentShare.
        /// </summary>
        private string _OriginalDocumentShare;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string OriginalDocumentPath {
            // Returns the stored path unchanged, null included.
            get {
                return _OriginalDocumentPath;
            }
            set {
                this.ReportPropertyChanging("OriginalDocumentPath");
                // A change here is reported only under OriginalDocumentPath, not under
                // DocumentPath.
                this._OriginalDocumentPath = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OriginalDocumentPath");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _OriginalDocumentPath;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string OriginalDocumentExtension {
            // Returns the stored extension as is.
            get {
                return _OriginalDocumentExtension;
            }
            set {
                this.ReportPropertyChanging("OriginalDocumentExtension");
                // Accepts null or any string, including empty.
                this._OriginalDocumentExtension = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OriginalDocumentExtension");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _OriginalDocumentExtension;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public byte[] OriginalDocumentImage {
            get {
                // Read goes through StructuralObject.GetValidValue, as with DocumentImage, and
                // element edits on the returned array raise no notification.
                return StructuralObject.GetValidValue(_OriginalDocumentImage);
            }
            set {
                this.ReportPropertyChanging("OriginalDocumentImage");
                // Whole-array replacement is the tracked operation; null is allowed.
                this._OriginalDocumentImage = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("OriginalDocumentImage");
            }
        }
        /// <summary>
        /// Null on a new instance.
        /// </summary>
        private byte[] _OriginalDocumentImage;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> eRecordID {
            // Returns the nullable id as stored; the name is kept exactly as the model defines it.
            get {
                return _eRecordID;
            }
            set {
                this.ReportPropertyChanging("eRecordID");
                // Int overload of SetValidValue, no nullability flag needed.
                this._eRecordID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("eRecordID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _eRecordID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<bool> HidePage {
            // Three states are possible: null, true and false. Code that reads .Value without
            // checking HasValue throws on null.
            get {
                return _HidePage;
            }
            set {
                // The notification fires even when the same bool is written again.
                this.ReportPropertyChanging("HidePage");
                this._HidePage = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("HidePage");
            }
        }
        /// <summary>
        /// Independent of _HiddenPages; neither is derived from the other here.
        /// </summary>
        private global::System.Nullable<bool> _HidePage;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DocumentDescription {
            // Returns the description text unchanged.
            get {
                return _DocumentDescription;
            }
            set {
                this.ReportPropertyChanging("DocumentDescription");
                // Null and empty strings are both stored as given.
                this._DocumentDescription = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DocumentDescription");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _DocumentDescription;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string ImageType {
            // Returns the stored type string; no list of allowed values is checked in this class.
            get {
                return _ImageType;
            }
            set {
                this.ReportPropertyChanging("ImageType");
                // Any string is accepted; the true flag permits null.
                this._ImageType = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("ImageType");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _ImageType;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> BatchMode {
            // Returns the stored int; the class attaches no meaning to particular numbers.
            get {
                return _BatchMode;
            }
            set {
                // Any int or null is accepted, with no range validation.
                this.ReportPropertyChanging("BatchMode");
                this._BatchMode = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("BatchMode");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _BatchMode;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> AppealID {
            // Returns the nullable id unchanged.
            get {
                return _AppealID;
            }
            set {
                // Notifies under AppealID whether or not the value actually changes.
                this.ReportPropertyChanging("AppealID");
                this._AppealID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("AppealID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _AppealID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> QCDate {
            // Returns the stored date; nothing here ties it to QCByUserID.
            get {
                return _QCDate;
            }
            set {
                // Date and user pairs such as QCDate and QCByUserID are set independently, so one
                // can hold a value while the other is null.
                this.ReportPropertyChanging("QCDate");
                this._QCDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("QCDate");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _QCDate;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> QCByUserID {
            // Returns the stored user id, or null.
            get {
                return _QCByUserID;
            }
            set {
                // Setting this does not stamp QCDate; callers must set both if both are wanted.
                this.ReportPropertyChanging("QCByUserID");
                this._QCByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("QCByUserID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _QCByUserID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> VerifyDate {
            // Returns the stored verify date, or null.
            get {
                return _VerifyDate;
            }
            set {
                // Same independent-pair rule as the QC properties: VerifyByUserID is not touched
                // here.
                this.ReportPropertyChanging("VerifyDate");
                this._VerifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("VerifyDate");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _VerifyDate;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> VerifyByUserID {
            // Returns the stored user id, or null.
            get {
                return _VerifyByUserID;
            }
            set {
                // Reported under its own name only.
                this.ReportPropertyChanging("VerifyByUserID");
                this._VerifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("VerifyByUserID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _VerifyByUserID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> RedactStatus {
            // Returns the stored status number; no enumeration constrains it here.
            get {
                return _RedactStatus;
            }
            set {
                // Any int or null is accepted.
                this.ReportPropertyChanging("RedactStatus");
                this._RedactStatus = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RedactStatus");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _RedactStatus;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> RedactID {
            // Returns the stored id, or null.
            get {
                return _RedactID;
            }
            set {
                // Independent of RedactStatus; neither setter updates the other.
                this.ReportPropertyChanging("RedactID");
                this._RedactID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("RedactID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _RedactID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<bool> Recognized {
            // Three-state flag: null means no value was recorded, distinct from false.
            get {
                return _Recognized;
            }
            set {
                // Notifies even when rewriting the same flag.
                this.ReportPropertyChanging("Recognized");
                this._Recognized = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("Recognized");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<bool> _Recognized;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> FileDate {
            // Returns the stored date, or null.
            get {
                return _FileDate;
            }
            set {
                // No comparison with CreateDate or ModifyDate takes place.
                this.ReportPropertyChanging("FileDate");
                this._FileDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("FileDate");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _FileDate;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<bool> ImageStamped {
            // Three-state flag, read as stored.
            get {
                return _ImageStamped;
            }
            set {
                // Any of null, true or false is accepted and reported.
                this.ReportPropertyChanging("ImageStamped");
                this._ImageStamped = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ImageStamped");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<bool> _ImageStamped;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> CreateByUserID {
            // Returns the creating user id, or null.
            get {
                return _CreateByUserID;
            }
            set {
                // This class does not fill creation or modification fields on its own; they change
                // only when a caller assigns them.
                this.ReportPropertyChanging("CreateByUserID");
                this._CreateByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateByUserID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _CreateByUserID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> CreateDate {
            // Returns the stored creation date, or null.
            get {
                return _CreateDate;
            }
            set {
                // Nothing checks that CreateDate precedes ModifyDate.
                this.ReportPropertyChanging("CreateDate");
                this._CreateDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CreateDate");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _CreateDate;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> ModifyByUserID {
            // Returns the modifying user id, or null.
            get {
                return _ModifyByUserID;
            }
            set {
                // Assigning this does not update ModifyDate.
                this.ReportPropertyChanging("ModifyByUserID");
                this._ModifyByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyByUserID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _ModifyByUserID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<global::System.DateTime> ModifyDate {
            // Returns the stored modification date, or null.
            get {
                return _ModifyDate;
            }
            set {
                // Reported under ModifyDate only.
                this.ReportPropertyChanging("ModifyDate");
                this._ModifyDate = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("ModifyDate");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<global::System.DateTime> _ModifyDate;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<bool> BadImage {
            // Three-state flag, read as stored.
            get {
                return _BadImage;
            }
            set {
                // Notifies on every assignment, including repeats.
                this.ReportPropertyChanging("BadImage");
                this._BadImage = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("BadImage");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<bool> _BadImage;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> FiledByUserID {
            // Returns the stored user id, or null.
            get {
                return _FiledByUserID;
            }
            set {
                // Independent of FileDate; setting one leaves the other as it was.
                this.ReportPropertyChanging("FiledByUserID");
                this._FiledByUserID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("FiledByUserID");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _FiledByUserID;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<bool> CertificationStamped {
            // Three-state flag, read as stored.
            get {
                return _CertificationStamped;
            }
            set {
                // Independent of ImageStamped; each flag has its own column and notifications.
                this.ReportPropertyChanging("CertificationStamped");
                this._CertificationStamped = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CertificationStamped");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<bool> _CertificationStamped;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string Conformance {
            // Returns the stored text; no allowed-value list is enforced here.
            get {
                return _Conformance;
            }
            set {
                this.ReportPropertyChanging("Conformance");
                // Null and any string are accepted through the true flag.
                this._Conformance = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("Conformance");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _Conformance;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<bool> OCRed {
            // Three-state flag, read as stored.
            get {
                return _OCRed;
            }
            set {
                // Reported under the name OCRed exactly as spelled in the model.
                this.ReportPropertyChanging("OCRed");
                this._OCRed = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("OCRed");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<bool> _OCRed;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> PageCount {
            // Returns the stored count; it is not computed from the images or from HiddenPages.
            get {
                return _PageCount;
            }
            set {
                // Zero, negative and null counts are all accepted, since no range check exists.
                this.ReportPropertyChanging("PageCount");
                this._PageCount = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PageCount");
            }
        }
        /// <summary>
        /// No value until assigned.
        /// </summary>
        private global::System.Nullable<int> _PageCount;
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string HiddenPages {
            // Returns the stored text as is; this class does not parse it into page numbers.
            get {
                return _HiddenPages;
            }
            set {
                this.ReportPropertyChanging("HiddenPages");
                // Any string or null is stored; nothing checks it against PageCount.
                this._HiddenPages = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("HiddenPages");
            }
        }
        /// <summary>
        /// Null until assigned.
        /// </summary>
        private string _HiddenPages;
        #endregion
        #region Navigation Properties
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [XmlIgnoreAttribute()]
        [SoapIgnoreAttribute()]
        [DataMemberAttribute()]
        [EdmRelationshipNavigationPropertyAttribute("Benchmark.Infrastructure.Data.MainModule.Model", "FK_tblDocumentEndorsement_tblDocument", "tblDocumentEndorsement")]
        public EntityCollection<cDocumentEndorsement> DocumentEndorsements {
            // EntityObject implements IEntityWithRelationships explicitly, so the cast is needed
            // to reach RelationshipManager. The relationship and role strings must match the
            // model's association and the attribute above, because a mismatch is not caught at
            // compile time.
            get {
                return ((IEntityWithRelationships)(this)).RelationshipManager.GetRelatedCollection<cDocumentEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblDocument", "tblDocumentEndorsement");
            }
            // XmlIgnore and SoapIgnore keep this collection out of XML and SOAP output, while
            // DataMember keeps it in data contract serialization.
            set {
                // A null assignment is ignored and leaves the current collection in place. A
                // non-null collection, such as one built by data contract deserialization, is
                // handed to InitializeRelatedCollection to attach it to this entity.
                if ((value != null)) {
                    ((IEntityWithRelationships)(this)).RelationshipManager.InitializeRelatedCollection<cDocumentEndorsement>("Benchmark.Infrastructure.Data.MainModule.Model.FK_tblDocumentEndorsement_tblDocument", "tblDocumentEndorsement", value);
                }
            }
        }
        #endregion
    }
}
