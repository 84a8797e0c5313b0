/*
 * Provides read-only audit lookups, either by a string of event ids or by a template id, and hands
 * each query to BaseBussinessHelper.Execute with the injected IAudit repositories. Unlike the
 * annotation lookups, these calls pass no user PartyId.
 */
using System.Collections.Generic;
using Benchmark.Core;

namespace Benchmark.Business
{
    public class AuditInfo : BaseBusiness
    {
        IEnumerable<IAudit> _auditRepository;
        public AuditInfo(ConnectionInfo connection, IUser user, IEnumerable<IAudit> repository, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _auditRepository = repository;
        }

        public Audits GetAuditForEvent(string eventIds)
        {
            return BaseBussinessHelper.Execute<IAudit, Audits>(_auditRepository,
                x => x.GetAuditForEvent(eventIds));
        }

        public Audits GetAuditForDocumentTemplateVersion(int templateId)
        {
            return BaseBussinessHelper.Execute<IAudit, Audits>(_auditRepository,
                x => x.GetAuditForDocumentTemplateVersion(templateId));
        }
    }
}
