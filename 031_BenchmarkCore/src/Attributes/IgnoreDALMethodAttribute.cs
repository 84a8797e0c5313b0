/*
 * Declares an attribute with no members, so only its presence on a target can carry meaning.
 */
using System;

namespace Benchmark.Core.Attributes
{
	public class IgnoreDALMethodAttribute : System.Attribute
	{

	}
}
