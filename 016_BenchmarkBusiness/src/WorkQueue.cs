/*
 * Routes work queue type reads and writes through BaseBussinessHelper.Execute, passing the
 * injected repository sequence and a lambda naming one repository call. Five write methods add the
 * current user's PartyId from the base class. GetWorkQueueTypes instead takes the party from its
 * caller, and SaveWorkQueueTypes and AddDefaultWorkQueueTypes pass no party. The repository
 * sequence is the only state kept here, so calls need no set order.
 */
using System.Collections.Generic;
using Benchmark.Core;

namespace Benchmark.Business
{
    public class WorkQueue : BaseBusiness
    {
        /// <summary>
        /// The whole sequence goes to the helper on every call; no single repository is chosen
        /// here.
        /// </summary>
        private IEnumerable<IWorkQueue> _workQueueRepository;
        public WorkQueue(ConnectionInfo connection, IUser user, IEnumerable<IWorkQueue> repository, IEnumerable<ILog> log, ISetting settings, ICache cache) 
            : base(connection, user, log, settings, cache)
        {
            _workQueueRepository = repository;
        }

        /// <summary>
        /// Unlike the writes below, the party here is supplied by the caller.
        /// </summary>
        public WorkQueueTypes GetWorkQueueTypes(int partyID)
        {
            return BaseBussinessHelper.Execute(_workQueueRepository, x => x.GetWorkQueueTypes(partyID));
        }

        public void SaveWorkQueueTypes(List<WorkQueueType> items)
        {
            BaseBussinessHelper.Execute(_workQueueRepository, x => x.UpdateWorkQueueTypes(items));
        }

        public void SetWorkQueueTypeInCourt(int qshId, int workQueueTypeId)
        {
            BaseBussinessHelper.Execute(_workQueueRepository, x => x.SetWorkQueueTypeInCourt(qshId, workQueueTypeId, this.User.PartyId));
        }

        public void SetWorkQueueTypePackage(int packageId, int workQueueTypeId)
        {
            BaseBussinessHelper.Execute(_workQueueRepository, x => x.SetWorkQueueTypePackage(packageId, workQueueTypeId, this.User.PartyId));
        }
        
        public void AddWorkQueueType(string description)
        {
            BaseBussinessHelper.Execute(_workQueueRepository, x => x.AddWorkQueueType(description, this.User.PartyId));
        }

        public void RemoveWorkQueueType(int workQueueTypeId)
        {
            BaseBussinessHelper.Execute(_workQueueRepository, x => x.RemoveWorkQueueType(workQueueTypeId, this.User.PartyId));
        }

        public void UpdateWorkQueueType(int workQueueTypeId, string text)
        {
            BaseBussinessHelper.Execute(_workQueueRepository, x => x.UpdateWorkQueueType(workQueueTypeId, text, this.User.PartyId));
        }

        public void AddDefaultWorkQueueTypes()
        {
            // No party is passed, so the repository call decides which party receives the
            // defaults.
            BaseBussinessHelper.Execute(_workQueueRepository, x => x.AddDefaultWorkQueueTypes());
        }
    }
}
