/*
 * Typed WebCasePartyType collection; it adds nothing beyond a default constructor over the base
 * collection.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[CollectionDataContract]
	public class WebCasePartyTypes : Benchmark.Core.BaseItemCollection<WebCasePartyType>
	{
        public WebCasePartyTypes() : base(){}

    }
}
