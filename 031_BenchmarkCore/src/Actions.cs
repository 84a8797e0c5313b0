using System;

namespace Benchmark.Core
{
    public partial class Actions : BaseItemCollection<Action>
    {

	}
}
