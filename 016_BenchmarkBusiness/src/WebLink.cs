/*
 * Manages web links through the ILink repository collection. Add, edit, remove and list each go
 * through BaseBussinessHelper.Execute, and add and edit are stamped with the current user's
 * PartyId.
 */
using Benchmark.Core;
using System.Collections.Generic;

namespace Benchmark.Business
{
    public class WebLink : BaseBusiness
    {
        private IEnumerable<IReport> _repository;
        private IEnumerable<ISettings> _settingsRepository;
        private IEnumerable<ILink> _linkRep;

        public WebLink(ConnectionInfo connection, IUser user, IEnumerable<IReport> repository, IEnumerable<ISettings> settingsRepository,
            IEnumerable<ILog> log, IEnumerable<ILink> linkRep, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _settingsRepository = settingsRepository;
            _linkRep = linkRep;
        }

        /// <summary>
        /// Returns the int from the repository's add call. The PartyId is passed first, ahead of
        /// the link fields.
        /// </summary>
        public int AddWebLink(string linkGroup, string linkName, string linkURL, string linkDescription)
        {
            return BaseBussinessHelper.Execute(_linkRep, x => x.AddWebLink(User.PartyId, linkGroup, linkName, linkURL, linkDescription));
        }

        public bool EditWebLink(int linkId, string linkGroup, string linkName, string linkURL, string linkDescription)
        {
            return BaseBussinessHelper.Execute(_linkRep, x => x.EditWebLink(linkId, linkGroup, linkName, linkURL, linkDescription, User.PartyId));
        }

        /// <summary>
        /// Only the link id is passed here, with no PartyId, unlike add and edit.
        /// </summary>
        public bool RemoveWebLink(int linkId)
        {
            return BaseBussinessHelper.Execute(_linkRep, x => x.RemoveWebLink(linkId));
        }

        /// <summary>
        /// Lists links with no user or filter argument.
        /// </summary>
        public WebLinks WebLinks()
        {
            return BaseBussinessHelper.Execute(_linkRep, x => x.GetWebLinks());
        }
    }
}
