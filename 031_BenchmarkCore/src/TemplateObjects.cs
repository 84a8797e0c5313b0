/*
 * Typed TemplateObject collection; the second constructor hands a sequence to the base constructor
 * to fill it.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[CollectionDataContract]
	public class TemplateObjects : Benchmark.Core.BaseItemCollection<TemplateObject>
	{
		public TemplateObjects() : base(){}

        public TemplateObjects(IEnumerable<TemplateObject> objects) : base(objects) { }
    }
}
