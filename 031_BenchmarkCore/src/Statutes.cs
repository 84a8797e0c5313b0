/*
 * Typed Statute collection serialized as a DataContract collection; the constructor only defers to
 * the base.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[CollectionDataContract]
	public class Statutes : Benchmark.Core.BaseItemCollection<Statute>
	{
        public Statutes() : base(){}

	}
}
