/*
 * Serializable collection of DocumentAnnotation items.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;


namespace Benchmark.Core.Entities
{
    [Serializable]
    [CollectionDataContract]
    public class DocumentAnnotations : BaseItemCollection<DocumentAnnotation>
    {
        public DocumentAnnotations() { }
        /// <summary>
        /// The base collection is built empty, then AddRange copies the given annotations in.
        /// </summary>
        public DocumentAnnotations(IEnumerable<DocumentAnnotation> annotations)
        {
            this.AddRange(annotations);
        }
    }
}
