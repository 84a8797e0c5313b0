/*
 * Adds a fixed table name and an integer ID, read from StatuteID, to the generated statute entity.
 */
using FENRIZA.Domain.Core.Entities;
using FENRIZA.Utilities;

namespace Benchmark.Domain.MainModule.Entities
{
    public partial class cStatute
    {
        public g GlobalClass { get; set; }
        public string TableName
        {
            get { return "tblStatute"; }
        }
        public int ID
        {
            get
            {
                int returnId = 0;
                // StatuteID goes through its string form and back; returnId stays 0 if parsing
                // fails.
                int.TryParse(this.StatuteID.ToString(), out returnId);
                return returnId;
            }
        }
    }
}
