// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseMaintenance/eFileFees.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [Serializable]
    [CollectionDataContract]
    public class eFileFees : BaseItemCollection<eFileFee>
    {
        /// <summary>
        /// Adds to the private caseFees list, not to the collection's own items, so this
        /// collection's count does not change.
        /// </summary>
        public void Add(CourtCaseFee fee)
        {
            caseFees.Add(fee);
        }

        /// <summary>
        /// Returns the live list, so changes the caller makes show up here.
        /// </summary>
        public List<CourtCaseFee> CaseFees()
        {
            return this.caseFees;
        }

        #region Fields

        /// <summary>
        /// Is not a data member, so the collection contract does not carry these fees.
        /// </summary>
        private List<CourtCaseFee> caseFees = new List<CourtCaseFee>();

        #endregion
    }
}
