/*
 * Base contract inherited by every data interface in this set, exposing read-only options, cache
 * and current user.
 */
namespace Benchmark.Core
{
	public interface IDAL
	{
		Options Option { get; }
		ICache Cache { get; }
		IUser User { get; }
	}
}
