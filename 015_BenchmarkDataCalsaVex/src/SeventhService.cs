using Benchmark.Core;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// The provider's own services, as one object: the case, party, court-event, search and template
    /// data of this provider, each made on first use (every Seventh* object makes its own SeventhService,
    /// so making them all at once would never end).
    /// </summary>
    internal class SeventhService
    {
        private readonly IUser _user;
        private readonly ConnectionInfo _connection;
        private readonly ICache _cache;
        private readonly ISession _session;
        private readonly ISetting _settings;

        private SeventhCase _case;
        private SeventhParty _party;
        private SeventhCourtEvent _event;
        private SeventhSearch _search;
        private SeventhDocumentTemplateHelper _templateHelper;

        public SeventhService(IUser user, ConnectionInfo connection, ICache cache, ISession session, ISetting settings)
        {
            _user = user;
            _connection = connection;
            _cache = cache;
            _session = session;
            _settings = settings;
        }

        public SeventhCase Case => _case ?? (_case = new SeventhCase(_user, _connection, new dalNotes(_connection, _user, _cache), _cache, _session, _settings));

        public SeventhParty Party => _party ?? (_party = new SeventhParty(_user, _connection, _cache, _session, _settings));

        public SeventhCourtEvent Event => _event ?? (_event = new SeventhCourtEvent(_user, _connection, _cache, _session, _settings));

        public SeventhSearch Search => _search ?? (_search = new SeventhSearch(_user, _connection, _cache, _session, _settings));

        public SeventhDocumentTemplateHelper TemplateHelper => _templateHelper ?? (_templateHelper = new SeventhDocumentTemplateHelper(_user, _connection,
            new dalDocumentTemplateHelper(_connection, new dalDocumentTemplate(_connection, _user, _cache), _user, _cache), _cache, _session, _settings));
    }

    /// <summary>
    /// The local database's data layer (041 Benchmark.Data) for what the outside service does not hold: case
    /// e-mail and e-service lists, formatted case numbers, local case events and parties.
    /// </summary>
    internal class dalService
    {
        private readonly IUser _user;
        private readonly ConnectionInfo _connection;
        private readonly ICache _cache;

        private dalCase _case;
        private dalCourtEvent _event;
        private dalParty _party;

        public dalService(IUser user, ConnectionInfo connection, ICache cache)
        {
            _user = user;
            _connection = connection;
            _cache = cache;
        }

        public dalCase Case => _case ?? (_case = new dalCase(_connection, _user, _cache));

        public dalCourtEvent Event => _event ?? (_event = new dalCourtEvent(_connection, _user, _cache));

        public dalParty Party => _party ?? (_party = new dalParty(_connection, _user, _cache));
    }
}
