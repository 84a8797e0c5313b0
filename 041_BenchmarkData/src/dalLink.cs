/*
 * Stores and reads web links, one class per concern: each write either forwards to a remote data
 * service client or runs a stored procedure against the database. The choice is made per call by
 * DataServiceSettings.ShouldUseBenchmarkDataService(), so a setting change takes effect on the
 * next call with no restart. Reads always go to the database and map rows through Utl into core
 * collection types.
 */
using System;
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
    /// <summary>
    /// Connection, user and cache are handed to baseDal; the only state this class reads itself is
    /// the inherited _user, passed to each remote client.
    /// </summary>
    public class dalLink : baseDal, ILink, IdalLinkDataService
    {
        #region Constructors

        public dalLink(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        { }

        #endregion

        #region Public Methods

        /// <summary>
        /// When the data service is enabled, a new client is built for this call with the current
        /// _user and the database is never touched; otherwise the insert procedure runs.
        /// </summary>
        [DataService]
        public int AddWebLink(int partyId, string linkGroup, string linkName, string linkUrl, string linkDescription)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return dataService.AddWebLink(partyId, linkGroup, linkName, linkUrl, linkDescription);
            }

            // The command is disposed by the using block even when a parameter or the execute call
            // throws.
            using(dalCommand cmd = this.NewCommand("Web_InsertWebLink"))
            {
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                cmd.NewParameter.StringParameter("@LinkGroup", linkGroup);
                cmd.NewParameter.StringParameter("@Name", linkName);
                cmd.NewParameter.StringParameter("@URL", linkUrl);
                cmd.NewParameter.StringParameter("@Description", linkDescription);

                // The result is whatever int the procedure selects as its first scalar, not a row
                // count.
                return cmd.ExecuteScalarInt();
            }
        }

        /// <summary>
        /// Same remote-or-database split as AddWebLink; the modifying user id is passed through
        /// exactly as the caller gives it.
        /// </summary>
        [DataService]
        public bool EditWebLink(int linkId, string linkGroup, string linkName, string linkURL, string linkDescription, int modifyByUserId)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return dataService.EditWebLink(linkId, linkGroup, linkName, linkURL, linkDescription, modifyByUserId);
            }

            using(dalCommand cmd = this.NewCommand("Web_UpdateWebLink"))
            {
                cmd.NewParameter.Int32Parameter("@WebLinkID", linkId);
                cmd.NewParameter.StringParameter("@LinkGroup", linkGroup);
                cmd.NewParameter.StringParameter("@Name", linkName);
                cmd.NewParameter.StringParameter("@URL", linkURL);
                cmd.NewParameter.StringParameter("@Description", linkDescription);
                cmd.NewParameter.Int32Parameter("@ModifyByUserID", modifyByUserId);

                // True when at least one row was affected, so an id that matches nothing yields
                // false rather than an exception.
                return cmd.ExecuteNonQuery() > 0;
            }
        }

        /// <summary>
        /// Has no data service branch, so it reads the database even when the remote service is
        /// enabled.
        /// </summary>
        public WebLinks GetWebLinks()
        {
            WebLinks links = new WebLinks();
            using(dalCommand cmd = this.NewCommand("Web_GetWebLinks"))
            using(var reader = cmd.ExecuteReader())
            {
                // Replaces the empty collection made above; that one is returned only if the
                // mapping call returns it unchanged.
                links = Utl.ReaderToCoreObjectCollection<WebLinks, WebLink>(reader);
            }

            return links;
        }

        /// <summary>
        /// Returns true only when the delete procedure reports one or more affected rows.
        /// </summary>
        [DataService]
        public bool RemoveWebLink(int linkId)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return dataService.RemoveWebLink(linkId);
            }

            using(dalCommand cmd = this.NewCommand("Web_RemoveWebLink"))
            {
                cmd.NewParameter.Int32Parameter("@WebLinkID", linkId);

                return cmd.ExecuteNonQuery() > 0;
            }
        }

        #endregion

        #region IDAL Methods

        /// <summary>
        /// Explicit IDAL implementation that exposes the cache held by baseDal, so callers typed as
        /// IDAL reach the same instance.
        /// </summary>
        ICache IDAL.Cache
        {
            get { return base.Cache; }
        }

        #endregion
    }
}
