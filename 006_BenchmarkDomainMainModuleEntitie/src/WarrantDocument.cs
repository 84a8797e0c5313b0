namespace Benchmark.Domain.MainModule.Entities {
    using System;
    using System.CodeDom.Compiler;
    using System.Runtime.Serialization;
    using System.ComponentModel;
    using System.Xml.Serialization;
    using System.Security.Cryptography;
    using System.Diagnostics.CodeAnalysis;
    using FENRIZA.Domain.Core.Entities;
    
    
    /// <summary>
    /// There are no comments for Benchmark.Domain.MainModule.Entities.WarrantDocument in the schema.
    /// </summary>
    [GeneratedCode("STE-EF", ".NET 4.0")]
    [ExcludeFromCodeCoverage()]
    public class WarrantDocument : INotifyComplexPropertyChanging, INotifyPropertyChanged {
        private string _documentMimeType;

        private int _caseDocketID;

        private int _documentID;

        private Nullable<int> _pageSequence;
        /// <summary>
        /// There are no comments for Document in the schema.
        /// </summary>
        [DataMember()]
        public byte[] Document { get; set; }
        /// <summary>
        /// There are no comments for DocumentMimeType in the schema.
        /// </summary>
        [DataMember()]
        public string DocumentMimeType {
            get {
                return _documentMimeType;
            }
            set {
                if ((_documentMimeType != value)) {
                    OnComplexPropertyChanging();
                    _documentMimeType = value;
                    OnPropertyChanged("DocumentMimeType");
                }
            }
        }
        /// <summary>
        /// There are no comments for CaseDocketID in the schema.
        /// </summary>
        [DataMember()]
        public int CaseDocketID {
            get {
                return _caseDocketID;
            }
            set {
                if ((_caseDocketID != value)) {
                    OnComplexPropertyChanging();
                    _caseDocketID = value;
                    OnPropertyChanged("CaseDocketID");
                }
            }
        }
        /// <summary>
        /// There are no comments for DocumentID in the schema.
        /// </summary>
        [DataMember()]
        public int DocumentID {
            get {
                return _documentID;
            }
            set {
                if ((_documentID != value)) {
                    OnComplexPropertyChanging();
                    _documentID = value;
                    OnPropertyChanged("DocumentID");
                }
            }
        }
        /// <summary>
        /// There are no comments for PageSequence in the schema.
        /// </summary>
        [DataMember()]
        public Nullable<int> PageSequence {
            get {
                return _pageSequence;
            }
            set {
                if ((_pageSequence != value)) {
                    OnComplexPropertyChanging();
                    _pageSequence = value;
                    OnPropertyChanged("PageSequence");
                }
            }
        }

        private void OnComplexPropertyChanging() {
            if ((this._complexPropertyChanging != null)) {
                this._complexPropertyChanging(this, new EventArgs());
            }
        }

        event EventHandler INotifyComplexPropertyChanging.ComplexPropertyChanging {
            add {
                this._complexPropertyChanging += value;
            }
            remove {
                this._complexPropertyChanging -= value;
            }
        }

        private event EventHandler _complexPropertyChanging;
        private void OnPropertyChanged(String propertyName) {
            if ((this._propertyChanged != null)) {
                this._propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        event PropertyChangedEventHandler INotifyPropertyChanged.PropertyChanged {
            add {
                _propertyChanged += value;
            }
            remove {
                _propertyChanged -= value;
            }
        }

        private event PropertyChangedEventHandler _propertyChanged;
        /// <summary>
        /// Method for recording complex original values
        /// </summary>
        public static void RecordComplexOriginalValues(string parentPropertyName, WarrantDocument complexObject, ObjectChangeTracker changeTracker) {
            if (String.IsNullOrEmpty(parentPropertyName)) {
                throw new System.ArgumentException("String parameter cannot be null or empty.", "parentPropertyName");
            }
            if ((changeTracker == null)) {
                throw new System.ArgumentNullException("changeTracker");
            }
            changeTracker.RecordOriginalValue(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DocumentMimeType"), complexObject == null ? null : complexObject.DocumentMimeType);
            changeTracker.RecordOriginalValue(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "CaseDocketID"), complexObject == null ? null : (object)complexObject.CaseDocketID);
            changeTracker.RecordOriginalValue(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "DocumentID"), complexObject == null ? null : (object)complexObject.DocumentID);
            changeTracker.RecordOriginalValue(String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0}.{1}", parentPropertyName, "PageSequence"), complexObject == null ? null : (object)complexObject.PageSequence);
        }

        public WarrantDocument() {
        }
    }
}
