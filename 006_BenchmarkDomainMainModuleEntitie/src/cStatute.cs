/*
 * Implements IPublisher's parent link as fixed values: ParentTableName is always null,
 * ParentTableID is always 0, and setting either does nothing.
 */
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Entities
{
    public partial class cStatute : IPublisher
    { 
        public string ParentTableName
        {
            get { return null; }
            set { }
        }
        public int? ParentTableID
        {
            get { return 0; }
            set { }
        }
    }
}
