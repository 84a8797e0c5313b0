/*
 * Reads and edits work queue types for a party. Each write is marked DataService and first offers
 * the same call to ExecuteDataService through a lambda; when that returns true the method stops,
 * otherwise it runs the named stored procedure with an anonymous parameter set. Reads go straight
 * to Get. UpdateWorkQueueTypes and AddDefaultWorkQueueTypes take the party from User.PartyId,
 * while the other methods use their partyId argument.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;

namespace Benchmark.Data
{
    public class dalWorkQueue : baseDal, IWorkQueue
    {
        public dalWorkQueue(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        {
        }

        public WorkQueueTypes GetWorkQueueTypes(int partyID)
        {
            return Get<WorkQueueTypes, WorkQueueType>("Web_GetWorkQueueTypes", new { PartyID = partyID });
        }

        [DataService]
        public void SetWorkQueueTypeInCourt(int qshId, int workQueueTypeId, int partyId)
        {
            // The early return keeps the procedure from also running after ExecuteDataService
            // reports that it handled the call.
            if (ExecuteDataService(x => x.SetWorkQueueTypeInCourt(qshId, workQueueTypeId, partyId))) return;
            Exec("Web_SetWorkQueueTypeInCourt", new { QueuedSaveHistoryID = qshId, WorkQueueTypeID = workQueueTypeId, PartyID = partyId });
        }

        [DataService]
        public void SetWorkQueueTypePackage(int packageId, int workQueueTypeId, int partyId)
        {
            if (ExecuteDataService(x => x.SetWorkQueueTypePackage(packageId, workQueueTypeId, partyId))) return;
            Exec("Web_SetWorkQueueTypePackage", new { PackageID = packageId, WorkQueueTypeID = workQueueTypeId, PartyID = partyId });
        }

        [DataService]
        public void AddWorkQueueType(string description, int partyId)
        {
            if (ExecuteDataService(x => x.AddWorkQueueType(description, partyId))) return;
            Exec("Web_AddWorkQueueType_2_7", new { Description = description, PartyID = partyId });
        }

        [DataService]
        public void UpdateWorkQueueType(int workQueueTypeId, string text, int partyId)
        {
            if (ExecuteDataService(x => x.UpdateWorkQueueType(workQueueTypeId, text, partyId))) return;
            Exec("Web_UpdateWorkQueueType", new { WorkQueueTypeID = workQueueTypeId, Description = text, PartyId = partyId });
        }

        [DataService]
        public void RemoveWorkQueueType(int workQueueTypeId, int partyId)
        {
            if (ExecuteDataService(x => x.RemoveWorkQueueType(workQueueTypeId, partyId))) return;
            Exec("Web_RemoveWorkQueueType", new { WorkQueueTypeId = workQueueTypeId, PartyID = partyId });
        }

        [DataService]
        public void UpdateWorkQueueTypes(List<WorkQueueType> items)
        {
            if (ExecuteDataService(x => x.UpdateWorkQueueTypes(items))) return;
            // The list is flattened into strings: IDs sorted by Order, the first item flagged
            // Default, and the IDs with PromptEmail in list order. Items {ID 4, Order 2, Default}
            // and {ID 7, Order 1, PromptEmail} give "7,4", 4 and "7"; an empty list gives empty
            // strings and a null default.
            Exec("Web_UpdateWorkQueueTypes_2_7", new
            {
                WorkQueueTypeIDS = string.Join(",", items.OrderBy(x => x.Order).Select(x => x.WorkQueueTypeID)),
                DefaultWorkQueueTypeID = items.FirstOrDefault(x => x.Default)?.WorkQueueTypeID,
                EmailWorkQueueTypeIDS = string.Join(",", items.Where(x => x.PromptEmail).Select(x => x.WorkQueueTypeID)),
                PartyID  = User.PartyId
            });
        }

        [DataService]
        public void AddDefaultWorkQueueTypes()
        {
            if (ExecuteDataService(x => x.AddDefaultWorkQueueTypes())) return;
            Exec("Web_AddDefaultWorkQueueTypes", new { PartyId = User.PartyId });
        }
    }
}
