/*
 * Marker attribute with no members; only its presence on a target carries information.
 */
namespace Benchmark.Core
{
    public class OfflineExportAttribute : System.Attribute
	{
		public OfflineExportAttribute() { }
	}
}
