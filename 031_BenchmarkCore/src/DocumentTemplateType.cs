/*
 * Template kinds with explicit numbers. The value 2 is skipped, so the numbers are not contiguous.
 */
namespace Benchmark.Core
{
	public enum DocumentTemplateType
	{
		Case = 0,
		EFile = 1,
        Application = 3,
        Notice = 4,
        Order = 5,
        Summons = 6
	}
}
