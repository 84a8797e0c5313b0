/*
 * Typed collection of TemplateObjectRetrieve items, serialized as a DataContract collection
 * through its base class.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[CollectionDataContract]
	public class TemplateObjectRetrieves : Benchmark.Core.BaseItemCollection<TemplateObjectRetrieve>
	{
        
        public TemplateObjectRetrieves() : base () {}

    }
}
