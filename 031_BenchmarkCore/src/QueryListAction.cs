using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Represents an action within a Query List.
    /// </summary>
    [Serializable]
    [DataContract]
    public class QueryListAction : BaseItem<QueryListAction>
    {
        /// <summary>
        /// The Query Action Identifier.
        /// </summary>
        public int QueryActionId { get; set; }

        /// <summary>
        /// The Action Identifier.
        /// </summary>
        public int ActionId { get; set; }

        /// <summary>
        /// The Query Identifier for the Query List this Action is in.
        /// </summary>
        public int QueryId { get; set; }

        /// <summary>
        /// The Action Key that will be used when calling for action.
        /// </summary>
        public string ActionKey { get; set; }

        /// <summary>
        /// Name published for list of actions
        /// </summary>
        public string Description { get; set; }

        /// <summary>
        /// Name of the group the action will appear in.
        /// </summary>
        public string GroupName { get; set; }
    }

    /// <summary>
    /// Its properties carry no DataMember attributes, so under the data contract serializer they
    /// are not sent.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    public class QueryListActions : BaseItemCollection<QueryListAction>
    {
    }
}
