/*
 * Describes work queue types, each with an ID, a description, Base and Default flags, an Order
 * number and an email prompt flag; WorkQueueTypes collects them.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Description for WorkQueueType.
    /// </summary>
    [DataContract]
    [Serializable]
    public class WorkQueueType : BaseItem<WorkQueueType>
    {

        #region WorkQueueTypeID
 
        [DataMember]
        public int WorkQueueTypeID { get; set; }
        #endregion
    
        #region Description
    
        [DataMember]
        public string Description { get; set; }
        #endregion

        #region Base
        [DataMember]
        public bool Base { get; set; }
        #endregion

        #region Default
 
        [DataMember]
        public bool Default { get; set; }
 
        #endregion

        #region Order
        /// <summary>
        /// Order is a plain int that this class never uses to sort the collection.
        /// </summary>
        [DataMember]
        public int Order { get; set; }
        
        #endregion

        #region PromptEmail
   

        [DataMember]
        public bool PromptEmail { get; set; }
      
        #endregion
    }

    /// <summary>
    /// Description for WorkQueueTypes.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class WorkQueueTypes : BaseItemCollection<WorkQueueType>
    {
        public WorkQueueTypes()
        {
        }

        /// <summary>
        /// Unlike in CourtTypeApplications, the parameterless base constructor runs first and the
        /// items are then added through AddRange.
        /// </summary>
        public WorkQueueTypes(IEnumerable<WorkQueueType> workqueues)
        {
            this.AddRange(workqueues);
        }
    }
}
