using System;
using System.Data.SqlClient;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing PendingRequestItem information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class PendingRequestItem : BaseItem<PendingRequestItem>
    {

        #region PendingRequestItem
        

        #endregion

    }
}
