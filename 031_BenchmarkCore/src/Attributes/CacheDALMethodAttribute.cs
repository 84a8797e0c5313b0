/*
 * Attribute with two include flags and a TimeSeconds value whose constructor default is 20.
 */
using System;

namespace Benchmark.Core.Attributes
{
    public class CacheDALMethodAttribute : System.Attribute
    {
		public CacheDALMethodAttribute()
		{
			TimeSeconds = 20;
		}

		public bool IncludeParty { get; set; }
        public bool IncludeRole { get; set; }

        public int TimeSeconds { get; set; }
    }
}
