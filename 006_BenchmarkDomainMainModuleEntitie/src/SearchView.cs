/*
 * Exposes creator, modifier, date and parent-table properties with no backing storage: the integer
 * properties always read 0, the others always read null, and assignments have no effect.
 */
using System;

namespace Benchmark.Domain.MainModule.Entities
{
    public class SearchView
    {
        public Int32? CreateByUserID
        {
            get { return 0; }
            set { }
        }

        public Int32? ModifyByUserID
        {
            get { return 0; }
            set { }
        }

        public DateTime? CreateDate
        {
            get { return null; }
            set { }
        }

        public DateTime? ModifyDate
        {
            get { return null; }
            set { }
        }

        public String ParentTableName
        {
            get { return null; }
            set { }
        }

        public Int32? ParentTableID
        {
            get { return 0; }
            set { }
        }
    }
}
