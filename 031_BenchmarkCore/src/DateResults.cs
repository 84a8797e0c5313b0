// DataLayers/Shared/Data/CODE/Benchmark.Core/HearingAppearances/DateResults.cs
namespace Benchmark.Core
{

    /// <summary>
    /// Collection of DateResult items with no members of its own.
    /// </summary>
    public class DateResults : BaseItemCollection<DateResult>
    {
    }
}
