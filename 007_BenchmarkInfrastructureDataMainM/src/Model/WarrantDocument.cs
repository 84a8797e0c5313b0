/*
 * Describes one stored document page as an Entity Framework complex type, with two required
 * integer identifiers, a nullable page order and a nullable MIME type string.
 * CreateWarrantDocument builds an instance with both required IDs set, since those properties are
 * non-nullable in the model and have no null form; the other two start out null. The setters
 * follow the same announce, validate and report sequence used by the other generated complex
 * types.
 */
using System;
using System.Data.Objects.DataClasses;
using System.Runtime.Serialization;
using FENRIZA.Domain.Core.Entities;

using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    [Serializable()]
    [DataContractAttribute(IsReference=true)]
    [EdmComplexTypeAttribute(NamespaceName="Benchmark.Infrastructure.Data.MainModule.Model", Name="WarrantDocument")]
    public partial class WarrantDocument : ComplexObject
    {
        #region Factory Method
        
        /// <summary>
        /// Create a new WarrantDocument object.
        /// </summary>
        /// <param name="caseDocketID">Initial value of the CaseDocketID property.</param>
        /// <param name="documentID">Initial value of the DocumentID property.</param>
        public static WarrantDocument CreateWarrantDocument(global::System.Int32 caseDocketID, global::System.Int32 documentID)
        {
            // Built with the parameterless constructor, then the required IDs are assigned through
            // their setters, so change reports fire even for this new, unattached instance.
            WarrantDocument WarrantDocument = new WarrantDocument();
            WarrantDocument.CaseDocketID = caseDocketID;
            WarrantDocument.DocumentID = documentID;
            return WarrantDocument;
        }
        #endregion
        #region Simple Properties
        
        /// <summary>
        /// Stored without any check against the document content or a list of known types.
        /// </summary>
        private string _DocumentMimeType;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public string DocumentMimeType
        {
            get
            {
                return _DocumentMimeType;
            }
            set
            {
                this.ReportPropertyChanging("DocumentMimeType");
                _DocumentMimeType = StructuralObject.SetValidValue(value, true);
                this.ReportPropertyChanged("DocumentMimeType");
            }
        }
        
        /// <summary>
        /// Non-nullable int: a WarrantDocument made with new instead of the factory holds 0 here,
        /// and 0 is a real stored value, not a missing one.
        /// </summary>
        private int _CaseDocketID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public int CaseDocketID
        {
            get
            {
                return _CaseDocketID;
            }
            set
            {
                this.ReportPropertyChanging("CaseDocketID");
                _CaseDocketID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("CaseDocketID");
            }
        }
        
        private int _DocumentID;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=false)]
        [DataMemberAttribute()]
        public int DocumentID
        {
            get
            {
                return _DocumentID;
            }
            set
            {
                this.ReportPropertyChanging("DocumentID");
                _DocumentID = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("DocumentID");
            }
        }
        
        /// <summary>
        /// Null means no sequence was set, which differs from 0. Nothing here keeps sequence
        /// numbers unique or contiguous across documents.
        /// </summary>
        private global::System.Nullable<int> _PageSequence;
        [EdmScalarPropertyAttribute(EntityKeyProperty=false, IsNullable=true)]
        [DataMemberAttribute()]
        public global::System.Nullable<int> PageSequence
        {
            get
            {
                return _PageSequence;
            }
            set
            {
                this.ReportPropertyChanging("PageSequence");
                _PageSequence = StructuralObject.SetValidValue(value);
                this.ReportPropertyChanged("PageSequence");
            }
        }

        #endregion

    }
}
