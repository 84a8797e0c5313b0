/*
 * Describes one processed item by a type string plus source and target ids. The constructor sets
 * all three, and setters allow later changes.
 */
namespace BenchmarkWeb.Models
{
    public class DataProcessorResponseModel
    {
        public DataProcessorResponseModel(string type, long source_id, long target_id)
        {
            Type = type;
            SourceId = source_id;
            TargetId = target_id;
        }
        public long SourceId { get; set; }
        public long TargetId { get; set; }
        public string Type { get; set; }
    }
}
