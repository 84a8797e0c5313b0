/*
 * Plain email type record with subject, body, description and addresses. It carries no
 * serialization attributes.
 */
namespace Benchmark.Core.Entities
{
    public class EmailType
    {
        public int EmailTypeID { get; set; }
        public string Subject { get; set; }
        public string Body { get; set; }
        public string Description { get; set; }
        public string FromAddress { get; set; }
        public string ProgramControl { get; set; }
        public string ToAddress { get; set; }
    }
}
