using System;
using System.Data.SqlClient;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing CheckOutListItem information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CheckOutListItem : BaseItem<CheckOutListItem>
    {

        #region CheckOutListItem

        /// <summary>
        /// No DataMember attributes, so a data contract serializer skips these properties.
        /// </summary>
        public string CaseNumber { get; set; }

        public string CaseStyle { get; set; }

		public DateTime CheckOutDate { get; set; }

		#endregion
	}
}
