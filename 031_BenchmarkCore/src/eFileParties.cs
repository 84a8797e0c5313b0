/*
 * Keeps an e-filing's parties, and UpdateParties removes every party whose added flag is false.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core 
{
    [Serializable]
    [CollectionDataContract()]
    public class eFileParties : BaseItemCollection<eFileParty> 
    {
        public void UpdateParties()
        {
            this.RemoveAll(x => x.added == false);
        }
    }
}
